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
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then
            t.Abort()
            Throw New TimeoutException("UI thread did not finish")
        End If
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Calls answer for each form that is visible, from a timer on the calling thread, so it also
    ' runs inside modal dialogs and the program's DoEvents loops. answer returns True once it has
    ' dealt with the form; the form is then not offered again.
    Function Watch(ByVal answer As Func(Of Form, Boolean)) As IDisposable
        Dim done As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Visible AndAlso Not done.Contains(f) AndAlso answer(f) Then done.Add(f)
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ' The text of a message box form, or Nothing for any other form.
    Function MessageText(ByVal f As Form) As String
        If f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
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

    ' Runs Sub Main as the program starts, calls check once the main window is shown and polled
    ' for a while, then ends the main loop. Sub Main ends by itself when monitorEnd is set.
    Sub RunMain(ByVal check As Action)
        Dim watcher As New System.Windows.Forms.Timer With {.Interval = 100}
        Dim failure As Exception = Nothing
        AddHandler watcher.Tick, Sub()
                                     If Not ZALLALIO.My.MyProject.Forms.MainDisp.Visible OrElse Hedar.CommState = 1 OrElse Hedar.CommState = 2 Then Return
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

    ' Starts from a first run: no saved settings and no data files but the shipped ones.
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
        Environment.SetEnvironmentVariable("SHINKOCOMM_UNITS", Nothing)
        Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", Nothing)
        Hedar.Demoflg = False
        Hedar.monitorEnd = False
        Hedar.StepEnd = False
        Array.Clear(Hedar.Devicechk, 0, Hedar.Devicechk.Length)
        Hedar.AutoFlg = False
        Hedar.WaitData = 0
    End Sub

End Module
