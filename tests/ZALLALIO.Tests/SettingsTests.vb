' The parameter-setting jobs (issue 6) run from Sub Main against the Shinkocomm stand-in and in
' demo mode, then the rules they rest on: the dialogs' range and decimals, Makeranges and
' RangesChkTest, the .wdf header checks on load, and the handling of a write's reply.
Public Class SettingsTests

    Private Shared ReadOnly Property F As ZALLALIO.My.MyProject.MyForms
        Get
            Return ZALLALIO.My.MyProject.Forms
        End Get
    End Property

    ' Unit 0 as the stand-in starts it: input type 0 with scale and range -200 to 1370 on both
    ' channels (as inifile.wdf has for demo mode) and both channels in manual mode (status &H4000),
    ' so that items 42 and 107 are shown.
    Private Shared ReadOnly Unit0() As String = {"0 0011 055A", "0 0012 FF38", "0 002C 055A", "0 002D FF38",
        "0 0061 055A", "0 0062 FF38", "0 007C 055A", "0 007D FF38", "0 0083 4000", "0 0093 4000"}

    ' Starts the program from Sub Main (in demo mode or on the stand-in with the given registers)
    ' and runs check on the main window. The start-up forms are answered as a user would: the
    ' communication dialog, the placeholder or the real one, by setting its globals here; msg017
    ' (choose the units?) with No; the splash by StepEnd while communicate waits for it (the
    ' placeholder never sets it).
    Private Shared Sub StartMain(ByVal demo As Boolean, ByVal check As Action, ByVal ParamArray registers() As String)
        Dim regfile As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-registers.txt")
        File.WriteAllLines(regfile, registers)
        Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", regfile)
        ' What an earlier run leaves and a start does not reset: a settings window disposed
        ' without closing still counts as open, and the start-up read's progress goes on from the
        ' last count (past its bar's end, which stops the start-up read).
        Hedar.Subdisp_SetFormLoad = False
        Hedar.WaitData = 0
        Try
            RunSta(Sub()
                       Using Watch(Function(f As Form) StartUp(f, demo))
                           RunMain(check)
                       End Using
                   End Sub)
        Finally
            File.Delete(regfile)
        End Try
    End Sub

    Private Shared Function StartUp(ByVal f As Form, ByVal demo As Boolean) As Boolean
        If TypeOf f Is SubDisp_Com OrElse TypeOf f Is StartSelect Then
            f.Hide()
            Hedar.Demoflg = demo
            Hedar.StartSelectflg = False
            Hedar.CommPort = "COM1"
            Hedar.Speed = "9600"
            Hedar.Databit = "7"
            Hedar.Parity = "EVEN"
            Hedar.Stopbit = "1"
            Hedar.Send = "0"
            Hedar.StepEnd = True
        ElseIf TypeOf f Is Opning Then
            If Hedar.CommState = 0 Then Hedar.StepEnd = True
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg017 Then
            f.DialogResult = DialogResult.No
        Else
            Return False
        End If
        Return True
    End Function

    ' Answers every message box, Yes or OK, or No where its text is one of no, and keeps its text in
    ' shown; a file dialog (Mono's form for it) gets path typed into its file-name box and is
    ' accepted. The file dialog is left a second to list its folder: Mono's folder reader fails on
    ' a dialog closed before it is done.
    Private Shared Function Answer(ByVal shown As List(Of String), ByVal path As String, ByVal ParamArray no() As String) As IDisposable
        Dim seen As Date = Date.MaxValue
        Return Watch(Function(f As Form)
                         If MessageText(f) IsNot Nothing Then
                             shown.Add(MessageText(f))
                             f.DialogResult = If(f.Controls.Count = 1, DialogResult.OK, If(no.Contains(MessageText(f)), DialogResult.No, DialogResult.Yes))
                         ElseIf f.GetType().Name = "DialogForm" Then
                             If seen = Date.MaxValue Then seen = Date.Now
                             If Date.Now < seen.AddSeconds(1) Then Return False
                             seen = Date.MaxValue
                             f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                             CType(f.AcceptButton, Button).PerformClick()
                         Else
                             Return False
                         End If
                         Return True
                     End Function)
    End Function

    ' Waits for cond while doing what Sub Main's loop does between events (check runs inside it).
    Private Shared Sub Settle(ByVal cond As Func(Of Boolean))
        WaitFor(Function()
                    F.MainDisp.MainDisplay()
                    Return cond()
                End Function)
    End Sub

    ' Saves with save, runs between, loads with load (the file dialogs answered with path, the
    ' questions with Yes) and returns the messages shown.
    Private Shared Function SaveAndLoad(ByVal path As String, ByVal save As Button, ByVal between As Action, ByVal load As Button) As List(Of String)
        Dim shown As New List(Of String)
        Using Answer(shown, path)
            save.PerformClick()
            between()
            load.PerformClick()
        End Using
        Return shown
    End Function

    ' A path in the temporary folder where no file is.
    Private Shared Function TempFile(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        If File.Exists(path) Then File.Delete(path)
        Return path
    End Function

    ' Opens Setting > Parameters (no password set) and waits for the window.
    Private Shared Function OpenSet() As SubDisp_Set
        F.MainDisp.ParametersToolStripMenuItem.PerformClick()
        WaitFor(Function() Hedar.Subdisp_SetFormLoad)
        Return F.SubDisp_Set
    End Function

    ' Clicks item n in the Parameters window, answers the dialog it opens with answer and waits
    ' until timer state 5 has written the value.
    Private Shared Sub SetItem(ByVal n As Integer, ByVal answer As Func(Of Form, Boolean))
        Dim s As SubDisp_Set = F.SubDisp_Set
        s.TabControl1.SelectedTab = CType(s.BtnSets(n).Parent, TabPage)
        Assert.True(s.BtnSets(n).Visible, "item " & n & " shown")
        Using Watch(answer)
            s.BtnSets(n).PerformClick()
        End Using
        Settle(Function() Hedar.CommState <> 5)
    End Sub

    ' What the value dialogs said to the entries they refused (their ChangeData), or "taken".
    Private Shared ReadOnly Refusals As New List(Of String)

    ' A SettingDisp answer: bad is entered first (it should be refused, the dialog staying open),
    ' then good.
    Private Shared Function Enter(ByVal bad As String, ByVal good As String) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   Dim d As SettingDisp = TryCast(f, SettingDisp)
                   If d Is Nothing OrElse TypeOf d Is SettingTime Then Return False
                   d.DispSetdata.Text = bad
                   d.Button1.PerformClick()
                   Refusals.Add(If(d.Visible, d.ChangeData.Text, "taken"))
                   d.DispSetdata.Text = good
                   d.Button1.PerformClick()
                   Return True
               End Function
    End Function

    ' A SelectDisp or SelectDisp2 answer: choice i.
    Private Shared Function Choose(ByVal i As Integer) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If TypeOf f Is SelectDisp Then
                       CType(f, SelectDisp).MyRadioButtones(i).Checked = True
                       CType(f, SelectDisp).Button1.PerformClick()
                   ElseIf TypeOf f Is SelectDisp2 Then
                       CType(f, SelectDisp2).MyRadioButtones(i).Checked = True
                       CType(f, SelectDisp2).Button1.PerformClick()
                   Else
                       Return False
                   End If
                   Return True
               End Function
    End Function

    ' The value of item n in the stand-in unit's register, read as the program reads it.
    Private Shared Function Reg(ByVal unit As Integer, ByVal n As Integer) As Short
        Dim reply As String = Hedar.STDCom.RWcomm(ChrW(32 + unit), " ", " ", Hex(Hedar.CommandAdr(n)).PadLeft(4, "0"c), "", 3)
        Return CShort(Val("&H" & Hedar.STDCom.GetNData(reply, 1)))
    End Function

    ' The value of item n of unit 1, from the stand-in's register or, in demo mode, from setdata.
    Private Shared Function Unit1(ByVal n As Integer) As Short
        Return If(Hedar.Demoflg, Hedar.setdata(1, n), Reg(1, n))
    End Function

    <Fact>
    Sub ParametersWindowIsBehindThePasswordAndThePasswordChanges()
        Reset()
        SaveSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Password", "abc")
        Dim shown As New List(Of String)
        StartMain(False, Sub()
                             F.MainDisp.ParametersToolStripMenuItem.PerformClick()
                             Dim p As SubDisp_Pass = F.SubDisp_Pass
                             Using Answer(shown, Nothing)
                                 p.TextBox1.Text = "abd"
                                 p.Button1.PerformClick()
                             End Using
                             Assert.Equal(1, shown.Count)
                             Assert.False(Hedar.Subdisp_SetFormLoad)
                             p.TextBox1.Text = "abc"
                             p.Button1.PerformClick()
                             Assert.True(Hedar.Subdisp_SetFormLoad)
                             Assert.False(p.Visible)
                             F.SubDisp_Set.Close()

                             F.MainDisp.PasswordToolStripMenuItem.PerformClick()
                             F.SubDisp_PassChg.TextBox1.Text = ""
                             F.SubDisp_PassChg.Button1.PerformClick()
                             OpenSet()
                         End Sub)
        Assert.Equal("", GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Password", "unset"))
        Reset()
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Sub EachDialogKindSetsAValueThatReachesTheUnitAndReadsBack(ByVal demo As Boolean)
        Reset()
        Refusals.Clear()
        StartMain(demo, Sub()
                            Dim s As SubDisp_Set = OpenSet()
                            ' The unit's values (in demo mode inifile.wdf's) all lie in their ranges.
                            Assert.DoesNotContain(Color.Khaki, s.Lbls.Where(Function(l) l IsNot Nothing).Select(Function(l) l.BackColor))
                            ' Manual mode on both channels (in demo mode it shows items 42 and 107).
                            SetItem(41, Choose(1))
                            SetItem(106, Choose(1))
                            Settle(Function() Hedar.VisibleSet(42) And Hedar.VisibleSet(107))
                            SetItem(42, Enter("110", "55.5"))
                            SetItem(107, Enter("-6", "7.5"))
                            SetItem(1, Enter("1500", "253"))
                            SetItem(66, Enter("-300", "-125"))
                            SetItem(62, Function(f As Form)
                                            Dim t As SettingTime = TryCast(f, SettingTime)
                                            If t Is Nothing Then Return False
                                            t.Text_Time1.Text = "1"
                                            t.Text_Time2.Text = "60"
                                            t.Button1.PerformClick()
                                            Refusals.Add(If(t.Visible, t.ChangeData.Text, "taken"))
                                            t.Text_Time1.Text = "12"
                                            t.Text_Time2.Text = "34"
                                            t.Button1.PerformClick()
                                            Return True
                                        End Function)
                            SetItem(40, Choose(1))
                            SetItem(105, Choose(1))
                            Dim expect As New Dictionary(Of Integer, Short) From {{41, 1}, {106, 1}, {42, 555}, {107, 75}, {1, 253}, {66, -125}, {62, 754}, {40, 1}, {105, 1}}
                            For Each e As KeyValuePair(Of Integer, Short) In expect
                                Assert.Equal(e.Value, If(demo, Hedar.setdata(0, e.Key), Reg(0, e.Key)))
                            Next
                            Settle(Function() s.Lbls(62).Text = "12:34")
                            Assert.Equal({"55.5", "7.5", "253", "-125", ZALLALIO.My.Resources.Resources.msg227, ZALLALIO.My.Resources.Resources.msg227},
                                         {s.Lbls(42).Text, s.Lbls(107).Text, s.Lbls(1).Text, s.Lbls(66).Text, s.Lbls(40).Text, s.Lbls(105).Text})
                        End Sub, Unit0)
        Assert.Equal(Enumerable.Repeat(ZALLALIO.My.Resources.Resources.msg077, 5), Refusals)
        Reset()
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Sub OneUnitIsSavedToAFileAndLoadedIntoAnother(ByVal demo As Boolean)
        Reset()
        Dim path As String = TempFile("settings-unit.wdf")
        StartMain(demo, Sub()
                            OpenSet()
                            F.SubDisp_Set.UnitToolStripMenuItem.PerformClick()
                            Dim ls As SubDisp_LoadSave = F.SubDisp_LoadSave
                            Dim shown As List(Of String) = SaveAndLoad(path, ls.BtnSave, Sub() ls.CmbCH.SelectedIndex = 1, ls.BtnLoad)
                            Assert.Equal({ZALLALIO.My.Resources.Resources.msg033, ZALLALIO.My.Resources.Resources.msg030, ZALLALIO.My.Resources.Resources.msg031}, shown)
                            For Each n As Integer In {1, 3, 17, 18, 23, 68, 82}
                                Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                            Next
                        End Sub, Unit0.Concat({"0 0001 0064", "1 0001 0065", "0 0003 0032", "0 0017 005F", "0 0053 0033"}).ToArray())
        Dim lines() As String = File.ReadAllLines(path)
        Assert.Equal(172, lines.Length)
        Assert.Equal({"2801", "1526", CStr(Hedar.RD_VER_number(0)), "0", "0", "0", "0", "100"}, lines.Take(8))
        File.Delete(path)
        Reset()
    End Sub

    <Fact>
    Sub AllUnitsAreSavedToOneFileAndLoadedBack()
        Reset()
        Dim path As String = TempFile("settings-all.wdf")
        StartMain(False, Sub()
                             OpenSet()
                             F.SubDisp_Set.UnitsToolStripMenuItem.PerformClick()
                             Dim al As SubDisp_AllLoadSave = F.SubDisp_AllLoadSave
                             ' The units change after the save; the load puts them back.
                             Dim shown As List(Of String) = SaveAndLoad(path, al.BtnSave, Sub()
                                                                                             Hedar.STDCom.RWcomm(" ", " ", "P", "0003", "0007", 3)
                                                                                             Hedar.STDCom.RWcomm("!", " ", "P", "0003", "0008", 3)
                                                                                         End Sub, al.BtnLoad)
                             Assert.Equal({ZALLALIO.My.Resources.Resources.msg033, ZALLALIO.My.Resources.Resources.msg030, ZALLALIO.My.Resources.Resources.msg031}, shown)
                             Assert.Equal({CShort(50), CShort(51)}, {Reg(0, 3), Reg(1, 3)})
                             Assert.Equal(CShort(50), Hedar.setdata(0, 3))
                         End Sub, "0 0003 0032", "1 0003 0033")
        Assert.Equal(95 * 172, File.ReadAllLines(path).Length)
        File.Delete(path)
        Reset()
    End Sub

    ' Unit 0, the source, is in the state (status &H1000) that only forbids writing to it.
    <Theory, InlineData(False), InlineData(True)>
    Sub ParametersAreCopiedFromOneUnitToAnother(ByVal demo As Boolean)
        Reset()
        Dim shown As New List(Of String)
        StartMain(demo, Sub()
                            OpenSet()
                            SetItem(3, Enter("99999", "50"))
                            F.SubDisp_Set.SetToolStripMenuItem.PerformClick()
                            Dim c As SubDisp_Copy = F.SubDisp_Copy
                            c.CmbCH.SelectedIndex = 0
                            c.CmbCH2.SelectedIndex = 1
                            Using Answer(shown, Nothing)
                                c.BtnExe.PerformClick()
                            End Using
                            For Each n As Integer In {1, 3, 5, 17, 18, 82}
                                Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                            Next
                            Assert.Equal(CShort(50), Unit1(3))
                        End Sub, "0 0001 0064", "1 0001 0065", "0 0005 00F0", "0 0011 055A", "0 0012 FF38", "0 0061 0320", "0 0083 1000")
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg027, ZALLALIO.My.Resources.Resources.msg028}, shown)
        Reset()
    End Sub

    ' Shows dialog d as BtnSets_Click does, enters each of entries in turn (minutes:seconds for
    ' SettingTime) and clicks OK; returns what it showed each time: its message, or "closed".
    Private Shared Function Entries(ByVal d As Form, ByVal ParamArray typed() As String) As List(Of String)
        Dim said As New List(Of String)
        Using Watch(Function(f As Form)
                        If f IsNot d Then Return False
                        said.Add(d.Controls("Label2").Text & "|" & If(TypeOf d Is SettingDisp, d.Controls("Label4").Text, ""))
                        For Each e As String In typed
                            If TypeOf d Is SettingTime Then
                                CType(d, SettingTime).Text_Time1.Text = e.Split(":"c)(0)
                                CType(d, SettingTime).Text_Time2.Text = e.Split(":"c)(1)
                            Else
                                CType(d, SettingDisp).DispSetdata.Text = e
                            End If
                            CType(d.AcceptButton, Button).PerformClick()
                            said.Add(If(d.Visible, d.Controls("ChangeData").Text, "closed"))
                        Next
                        Return True
                    End Function)
            d.ShowDialog()
        End Using
        d.Dispose()
        Return said
    End Function

    <Fact>
    Sub ValueDialogsScaleByTheirChannelsDecimalsAndKeepToTheRange()
        Reset()
        Dim no As String = ZALLALIO.My.Resources.Resources.msg077
        RunSta(Sub()
                   Application.DoEvents()
                   Hedar.SelCh3 = 0
                   Hedar.CommState = 7
                   Hedar.High_lim = 5000
                   Hedar.Low_lim = -100
                   Hedar.DecimalPoint = 0
                   Hedar.DecimalPoint2 = 2
                   Hedar.SetNo = 66
                   F.SettingDisp2.Label2.Text = "now"
                   F.SettingDisp2.Label4.Text = "-1.00 to 50.00"
                   Assert.Equal({"now|-1.00 to 50.00", no, no, "closed"}, Entries(F.SettingDisp2, "50.01", "x", "12.345"))
                   Assert.Equal({CShort(1235), CShort(5), CShort(0)}, {Hedar.setdata(0, 66), Hedar.CommState, Hedar.SetDevNo})

                   Hedar.Demoflg = True
                   Hedar.CommState = 7
                   Hedar.High_lim = 1050
                   Hedar.Low_lim = -50
                   Hedar.DecimalPoint = 1
                   Hedar.DecimalPoint2 = 0
                   Hedar.SetNo = 42
                   Assert.Equal({"|", no, "closed"}, Entries(F.ManualSetting, "105.1", "-5"))
                   Assert.Equal({CShort(-50), CShort(7)}, {Hedar.setdata(0, 42), Hedar.CommState})

                   Hedar.High_lim = 5999
                   Hedar.Low_lim = 0
                   Hedar.SetNo = 62
                   Hedar.setdata(0, 62) = 125
                   Assert.Equal({"02:05|", no, no, "closed"}, Entries(F.SettingTime, "1:60", "100:0", "99:59"))
                   Assert.Equal(CShort(5999), Hedar.setdata(0, 62))
               End Sub)
        Reset()
    End Sub

    <Fact>
    Sub MakerangesBoundsSensorValuesAndRangesChkTestMarksTheValuesOutside()
        Reset()
        StartMain(False, Sub()
                             Dim s As SubDisp_Set = OpenSet()
                             Assert.Equal({Color.Khaki, Color.White}, {s.Lbls(1).BackColor, s.Lbls(3).BackColor})
                             Dim ranges As New List(Of Short)
                             For Each n As Short In {1, 17, 23}
                                 Hedar.Makeranges(0, n)
                                 ranges.AddRange({Hedar.High_lim, Hedar.Low_lim})
                             Next
                             ' SV: the sensor's span (type 1: -199.9 to 400.0) within the scale.
                             Assert.Equal(New Short() {3000, -100, 4000, -100, 105, -5}, ranges)
                             Hedar.High_lim = 11
                             Hedar.Low_lim = -11
                             Hedar.DecimalPoint = 2
                             Hedar.DecimalPoint2 = 3
                             Hedar.RangesChkTest(0)
                             Assert.Equal(New Short() {11, -11, 2, 3}, {Hedar.High_lim, Hedar.Low_lim, Hedar.DecimalPoint, Hedar.DecimalPoint2})
                         End Sub, "0 0001 0FA0", "0 0010 0001", "0 0011 0BB8", "0 0012 FF9C")
        Reset()
    End Sub

    <Fact>
    Sub LoadRefusesFilesOfOtherVersionsAndAsksAboutOtherModelsOrBlocks()
        Reset()
        Dim path As String = TempFile("settings-check.wdf")
        Dim shown As New List(Of String)
        StartMain(False, Sub()
                             OpenSet()
                             F.SubDisp_Set.UnitToolStripMenuItem.PerformClick()
                             Dim ls As SubDisp_LoadSave = F.SubDisp_LoadSave
                             ls.CmbCH.SelectedIndex = 1
                             ' Header: app version, model, unit version, revision; item 3 is 77; the
                             ' last file has item 130 (input block 1) 1 where the unit has 0.
                             For Each header As String In {"1001 1526", "9999 1526", "2801 1234", "2801 1526"}
                                 Dim values() As String = Enumerable.Repeat("0", 165).ToArray()
                                 values(2) = "77"
                                 If header = "2801 1526" Then values(129) = "1"
                                 File.WriteAllLines(path, header.Split(" "c).Concat({"3", "0", "0", "0", "0"}).Concat(values))
                                 Using Answer(shown, path, ZALLALIO.My.Resources.Resources.msg702, ZALLALIO.My.Resources.Resources.msg708)
                                     ls.BtnLoad.PerformClick()
                                 End Using
                             Next
                             Assert.Equal(CShort(0), Reg(1, 3))
                         End Sub)
        With ZALLALIO.My.Resources.Resources.ResourceManager
            Assert.Equal({"msg030", "msg701", "msg030", "msg723", "msg030", "msg702", "msg030", "msg708"}.Select(Function(m) .GetString(m)),
                         shown.Select(Function(t) t.Split(ChrW(13))(0)))
        End With
        Assert.EndsWith(ZALLALIO.My.Resources.Resources.msg724 & "9.9.9.9" & ZALLALIO.My.Resources.Resources.msg725 & ZALLALIO.My.Resources.Resources.msg726, shown(3))
        File.Delete(path)
        Reset()
    End Sub

    ' A comm line put into the running program: reads, and writes unless Nak is set, go on to the
    ' stand-in; each write's register is kept with the timeout it went out with; while Nak is set
    ' a write is answered NAK with error 5 (register limit).
    Private Class TestComm
        Implements Shinkocomm.STDComm
        Private ReadOnly Stand As Shinkocomm.STDComm
        Public Nak As Boolean
        Public ReadOnly Writes As New List(Of String)

        Public Sub New(ByVal stand As Shinkocomm.STDComm)
            Me.Stand = stand
        End Sub

        Public Property EventsCheck() As Boolean Implements Shinkocomm._STDComm.EventsCheck
        Public Property ComMsgCheck() As Boolean Implements Shinkocomm._STDComm.ComMsgCheck
        Public Property Sendwait() As Short Implements Shinkocomm._STDComm.Sendwait
        Public Property TimeOut() As Integer Implements Shinkocomm._STDComm.TimeOut
        Public Property Port() As String Implements Shinkocomm._STDComm.Port
        Public Property BaudRate() As String Implements Shinkocomm._STDComm.BaudRate
        Public Property SelectProtocol() As Short Implements Shinkocomm._STDComm.SelectProtocol
        Public Property Pality() As String Implements Shinkocomm._STDComm.Pality
        Public Property DataBit() As String Implements Shinkocomm._STDComm.DataBit
        Public Property StopBit() As String Implements Shinkocomm._STDComm.StopBit
        Public Sub RecvBufClear() Implements Shinkocomm._STDComm.RecvBufClear
        End Sub
        Public Sub SendBufClear() Implements Shinkocomm._STDComm.SendBufClear
        End Sub
        Public Sub PortClose() Implements Shinkocomm._STDComm.PortClose
        End Sub
        Public Function PortOpen() As Boolean Implements Shinkocomm._STDComm.PortOpen
            Return True
        End Function

        Public Function RWcomm(ByVal adr As String, ByVal subadr As String, ByVal cmdType As String, ByVal item As String, ByVal data As String, Optional ByVal retn As Short = 3) As String Implements Shinkocomm._STDComm.RWcomm
            If cmdType <> "P" Then Return Stand.RWcomm(adr, subadr, cmdType, item, data, retn)
            Writes.Add(item & " " & TimeOut)
            Return If(Nak, ChrW(21) & "05", Stand.RWcomm(adr, subadr, cmdType, item, data, retn))
        End Function

        Public Function GetNData(ByVal reply As String, Optional ByVal n As Short = 1) As String Implements Shinkocomm._STDComm.GetNData
            Return Stand.GetNData(reply, n)
        End Function
    End Class

    <Fact>
    Sub InputTypesGoOutWithTheLongTimeoutAndANakKeepsTheOldValueOrAsks()
        Reset()
        Dim shown As New List(Of String)
        Dim nak As String = "CH1 " & ZALLALIO.My.Resources.Resources.btn016 & " : " & ZALLALIO.My.Resources.Resources.msg704 & vbCrLf & ZALLALIO.My.Resources.Resources.msg711
        StartMain(False, Sub()
                             Dim s As SubDisp_Set = OpenSet()
                             Dim comm As New TestComm(Hedar.STDCom)
                             Hedar.STDCom = comm
                             For Each n As Integer In {16, 81}
                                 SetItem(n, Choose(1))
                                 Settle(Function() Hedar.CommState = 7)
                             Next
                             Assert.Equal({"0010 2500", "0060 2500"}, comm.Writes.Where(Function(w) w.StartsWith("0010") Or w.StartsWith("0060")))

                             comm.Nak = True
                             SetItem(3, Enter("99999", "50"))
                             Assert.Equal({CShort(0), CShort(0)}, {Hedar.setdata(0, 3), Reg(0, 3)})
                             Assert.True(s.GrbErr.Visible And s.Label2.Text = ZALLALIO.My.Resources.Resources.msg077)

                             s.SetToolStripMenuItem.PerformClick()
                             F.SubDisp_Copy.CmbCH2.SelectedIndex = 1
                             Using Answer(shown, Nothing, nak)
                                 F.SubDisp_Copy.BtnExe.PerformClick()
                             End Using
                         End Sub)
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg027, nak, ZALLALIO.My.Resources.Resources.msg703}, shown)
        Reset()
    End Sub

End Class
