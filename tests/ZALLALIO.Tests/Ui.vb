' Test helpers: run the program's code on an STA thread, answer the dialogs and message boxes it
' opens, and start each test from the same files and settings.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ui

    ' The program's data folder, where Sub Main changes directory to: the test output folder.
    ReadOnly Property AppDir() As String
        Get
            Return ZALLALIO.My.MyProject.Application.Info.DirectoryPath
        End Get
    End Property

    ' The default form instances of the calling thread.
    ReadOnly Property Forms() As ZALLALIO.My.MyProject.MyForms
        Get
            Return ZALLALIO.My.MyProject.Forms
        End Get
    End Property

    ' The stand-in's file of starting registers.
    ReadOnly Property RegisterFile() As String
        Get
            Return IO.Path.Combine(AppDir, "registers.txt")
        End Get
    End Property

    ' The text of a cell of the main window's list.
    Function Cell(ByVal row As Integer, ByVal col As Integer) As String
        Return CStr(Forms.MainDisp.DataGridView1.Rows(row).Cells(col).Value)
    End Function

    ' The program's resource string of this name.
    Function Res(ByVal name As String) As String
        Return ZALLALIO.My.Resources.Resources.ResourceManager.GetString(name)
    End Function

    ' Runs body on a new STA thread (the forms' default instances belong to it) and rethrows
    ' what it throws. Mono starts a Windows Forms timer only on a thread that already has a
    ' message queue, so the thread pumps once before body.
    Sub RunSta(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Application.DoEvents()
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        ' A thread that hangs is left behind (Mono may not deliver an abort to it) and the test fails.
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' The watches in force on this thread, the latest first, each with the forms it has dealt with.
    <ThreadStatic> Private watches As List(Of Tuple(Of Func(Of Form, Boolean), HashSet(Of Form)))

    ' Calls answer for each form that is visible, from a timer on the calling thread, so it also
    ' runs inside modal dialogs and the program's DoEvents loops. answer returns True once it has
    ' dealt with the form; the form is then offered to no watch while this one lasts. A watch
    ' started while another lasts is offered each form first.
    Function Watch(ByVal answer As Func(Of Form, Boolean)) As IDisposable
        If watches Is Nothing Then watches = New List(Of Tuple(Of Func(Of Form, Boolean), HashSet(Of Form)))
        Dim mine As Tuple(Of Func(Of Form, Boolean), HashSet(Of Form)) = Tuple.Create(answer, New HashSet(Of Form))
        watches.Insert(0, mine)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Only the latest watch's timer offers the forms.
                                   If watches(0) IsNot mine Then Return
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Visible OrElse watches.Any(Function(w) w.Item2.Contains(f)) Then Continue For
                                       Dim taker As Tuple(Of Func(Of Form, Boolean), HashSet(Of Form)) = watches.ToList().FirstOrDefault(Function(w) w.Item1(f))
                                       If taker IsNot Nothing Then taker.Item2.Add(f)
                                   Next
                               End Sub
        AddHandler timer.Disposed, Sub() watches.Remove(mine)
        timer.Start()
        Return timer
    End Function

    ' The text of a message box form, or Nothing for any other form.
    Function MessageText(ByVal f As Form) As String
        If f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

    ' Clicks the message box button with this caption.
    Sub Press(ByVal box As Form, ByVal caption As String)
        box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    ' An answer to Mono's file dialog: path typed into its file-name box, then accepted. The dialog
    ' is left a second to list its folder: Mono's folder reader fails on a dialog closed before it
    ' is done.
    Function FileName(ByVal path As String) As Func(Of Form, Boolean)
        Dim seen As Date = Date.MaxValue
        Return Function(f As Form)
                   If f.GetType().Name <> "DialogForm" Then Return False
                   If seen = Date.MaxValue Then seen = Date.Now
                   If Date.Now < seen.AddSeconds(1) Then Return False
                   seen = Date.MaxValue
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   CType(f.AcceptButton, Button).PerformClick()
                   Return True
               End Function
    End Function

    ' Pumps messages until cond holds; fails after the given seconds.
    Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Do Until cond()
            If Date.Now > limit Then Throw New TimeoutException("condition not reached")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ' Does what Sub Main's loop does (MainDisplay, MailHistory, messages) until cond holds: the
    ' loop itself stands still while a check runs inside it.
    Sub RunUntil(ByVal cond As Func(Of Boolean))
        WaitFor(Function()
                    Forms.MainDisp.MainDisplay()
                    Forms.MainDisp.MailHistory()
                    Return cond()
                End Function)
    End Sub

    ' Runs Sub Main as the program starts, calls check once the main window is shown and polled
    ' for a while, then ends the main loop. Sub Main ends by itself when monitorEnd is set.
    Sub RunMain(ByVal check As Action)
        Dim watcher As New System.Windows.Forms.Timer With {.Interval = 100}
        Dim failure As Exception = Nothing
        AddHandler watcher.Tick, Sub()
                                     If Not Forms.MainDisp.Visible OrElse Hedar.CommState = 1 OrElse Hedar.CommState = 2 Then Return
                                     watcher.Stop()
                                     Try
                                         check()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     Hedar.monitorEnd = True
                                 End Sub
        watcher.Start()
        Hedar.Main()
        watcher.Dispose()
        Hedar.objMutex.ReleaseMutex()
        Hedar.objMutex.Close()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Answers the start as a user would: StartSelect with the saved units if Devicechk.dat lists
    ' them, else anew; OK in SubDisp_Com (demo mode as given); the unit question (msg017) with No
    ' when pick is Nothing, else Yes and exactly the units of pick ticked in SubDisp_Device; the
    ' exit question (msg042) with Yes; and any other message box with OK.
    Function AnswerStart(ByVal f As Form, ByVal demo As Boolean, ByVal pick() As Integer) As Boolean
        If TypeOf f Is StartSelect Then
            Dim s As StartSelect = CType(f, StartSelect)
            If File.Exists(IO.Path.Combine(AppDir, Hedar.DataFile)) Then s.BtnReuse.PerformClick() Else s.BtnNew.PerformClick()
        ElseIf TypeOf f Is SubDisp_Com Then
            CType(f, SubDisp_Com).ChkDemo.Checked = demo
            CType(f, SubDisp_Com).BtnOK.PerformClick()
        ElseIf TypeOf f Is SubDisp_Device Then
            For i As Integer = 0 To 94
                CType(f.Controls("MyCheckBox" & i), CheckBox).Checked = pick.Contains(i)
            Next
            CType(f, SubDisp_Device).BtnOK.PerformClick()
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg017 Then
            Press(f, If(pick Is Nothing, "No", "Yes"))
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg042 Then
            Press(f, "Yes")
        ElseIf MessageText(f) IsNot Nothing Then
            Press(f, "OK")
        Else
            Return False
        End If
        Return True
    End Function

    ' Starts the program as a new process would, from Sub Main on a new UI thread, with the start
    ' answered by AnswerStart (answer, when given, sees each form first), and calls check with the
    ' main window once it polls. Gives the names of the forms and the texts of the message boxes
    ' that its watch was offered.
    Function Start(ByVal check As Action(Of MainDisp), Optional ByVal demo As Boolean = False, Optional ByVal pick() As Integer = Nothing, Optional ByVal answer As Func(Of Form, Boolean) = Nothing) As HashSet(Of String)
        Dim seen As New HashSet(Of String)
        NewProcess()
        RunSta(Sub()
                   Using Watch(Function(f As Form)
                                   seen.Add(If(MessageText(f), f.Name))
                                   Return (answer IsNot Nothing AndAlso answer(f)) OrElse AnswerStart(f, demo, pick)
                               End Function)
                       RunMain(Sub() check(Forms.MainDisp))
                   End Using
               End Sub)
        Return seen
    End Function

    ' The stand-in's answering units and their starting registers (lines "unit item value").
    Sub Controllers(ByVal units As String, ByVal ParamArray registers() As String)
        File.WriteAllLines(RegisterFile, registers)
        Environment.SetEnvironmentVariable("SHINKOCOMM_UNITS", units)
        Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", RegisterFile)
    End Sub

    ' Writes a register of a unit in the stand-in, as a controller's own change would be seen.
    Sub SetRegister(ByVal unit As Integer, ByVal item As Integer, ByVal value As Integer)
        Hedar.STDCom.RWcomm(ChrW(32 + unit), " ", "P", item.ToString("X4"), (value And &HFFFF).ToString("X4"))
    End Sub

    ' The globals as a new process has them: module Hedar keeps its state between starts, and a
    ' start reads these before it sets them (or goes on from them).
    Private Sub NewProcess()
        Hedar.Demoflg = False
        Hedar.monitorEnd = False
        Hedar.StepEnd = False
        Hedar.AutoFlg = False
        Hedar.WaitData = 0
        Hedar.tabNo1 = 0
        Hedar.Subdisp_SetFormLoad = False
        Hedar.ALMCnt = 0
        For Each a As Array In New Array() {Hedar.Devicechk, Hedar.ErrSW, Hedar.MailSelect, Hedar.MailUser, Hedar.MonCH1STATUS, Hedar.MonCH1STATUS2, Hedar.MonCH2STATUS, Hedar.MonCH2STATUS2}
            Array.Clear(a, 0, a.Length)
        Next
    End Sub

    ' Starts from a first run: no saved settings, no data files but the shipped ones, no register
    ' file, and the globals of a new process.
    Sub Reset()
        Try
            DeleteSetting(Hedar.REGNAME1)
        Catch ex As ArgumentException
        End Try
        For Each f As String In Directory.GetFiles(AppDir, "*.dat")
            If IO.Path.GetFileName(f) <> Hedar.ComFile Then
                File.SetAttributes(f, FileAttributes.Normal)
                File.Delete(f)
            End If
        Next
        File.Delete(RegisterFile)
        Environment.SetEnvironmentVariable("SHINKOCOMM_UNITS", Nothing)
        Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", Nothing)
        NewProcess()
    End Sub

End Module

' The test classes' base: each test starts from a first run (Reset) and leaves behind none of the
' files it wrote in the program's folder (logs, history, CSV, printed pages, data files).
Public MustInherit Class FirstRun
    Implements IDisposable

    Private ReadOnly filesBefore As String()

    Protected Sub New()
        Reset()
        filesBefore = Written()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In Written().Except(filesBefore)
            File.SetAttributes(f, FileAttributes.Normal)
            File.Delete(f)
        Next
        Reset()
    End Sub

    ' The files in the program's folder but the data files, which Reset deals with.
    Private Shared Function Written() As String()
        Return Directory.GetFiles(AppDir, "*", SearchOption.AllDirectories).Where(Function(f) Not f.EndsWith(".dat")).ToArray()
    End Function

End Class
