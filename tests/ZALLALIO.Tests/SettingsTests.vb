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
    ' (choose the units?) with No; the splash by StepEnd, which the placeholder never sets.
    Private Shared Sub StartMain(ByVal demo As Boolean, ByVal check As Action, ByVal ParamArray registers() As String)
        Dim regfile As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-registers.txt")
        File.WriteAllLines(regfile, registers)
        Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", regfile)
        ' What an earlier run leaves and a start does not reset: a settings window disposed
        ' without closing still counts as open, and the start-up read's progress goes on from the
        ' last count (past its bar's end, which stops the start-up read).
        Hedar.Subdisp_SetFormLoad = False
        Hedar.WaitData = 0
        RunSta(Sub()
                   ' Mono ties a timer to the thread's message queue only if the queue exists
                   ' when the timer starts; on a UI thread but the first, DoEvents makes it.
                   Application.DoEvents()
                   Using Watch(Function(f As Form) StartUp(f, demo))
                       RunMain(check)
                   End Using
               End Sub)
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
            Hedar.StepEnd = True
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg017 Then
            f.DialogResult = DialogResult.No
        Else
            Return False
        End If
        Return True
    End Function

    ' Answers every message box with answer and keeps its text in shown; a file dialog (Mono's form
    ' for it) gets the path typed into its file-name box and is accepted.
    ' The file dialog is left a second to list its folder: Mono's folder reader fails on a
    ' dialog closed before it is done.
    Private Shared Function Answer(ByVal shown As List(Of String), ByVal path As String, ByVal Optional reply As DialogResult = DialogResult.Yes) As IDisposable
        Dim seen As Date = Date.MaxValue
        Return Watch(Function(f As Form)
                         If MessageText(f) IsNot Nothing Then
                             shown.Add(MessageText(f))
                             f.DialogResult = If(f.Controls.Count = 1, DialogResult.OK, reply)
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

    ' Clicks a button of the load, save and copy windows. They move ReadDisp's bar up to 165 or
    ' 330 but set its Maximum only on the ReadDisp their Load found; a ReadDisp shown and closed
    ' since is a new one, whose ProgressBar (today's ReadDisp) stops at 100 and throws above.
    Private Shared Sub Click(ByVal b As Button)
        F.ReadDisp.WaitBar.Maximum = 20000
        b.PerformClick()
    End Sub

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
                   If d Is Nothing Then Return False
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
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-unit.wdf")
        If File.Exists(path) Then File.Delete(path)
        Dim shown As New List(Of String)
        StartMain(demo, Sub()
                            OpenSet()
                            F.SubDisp_Set.UnitToolStripMenuItem.PerformClick()
                            Dim ls As SubDisp_LoadSave = F.SubDisp_LoadSave
                            Using Answer(shown, path)
                                Click(ls.BtnSave)
                                ls.CmbCH.SelectedIndex = 1
                                Click(ls.BtnLoad)
                            End Using
                            For Each n As Integer In {1, 3, 17, 18, 23, 68, 82}
                                Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                            Next
                        End Sub, Unit0.Concat({"0 0001 0064", "1 0001 0065", "0 0003 0032", "0 0017 005F", "0 0053 0033"}).ToArray())
        Dim lines() As String = File.ReadAllLines(path)
        Assert.Equal(172, lines.Length)
        Assert.Equal({"2801", "1526", CStr(Hedar.RD_VER_number(0)), "0", "0", "0", "0", "100"}, lines.Take(8))
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg033, ZALLALIO.My.Resources.Resources.msg030, ZALLALIO.My.Resources.Resources.msg031}, shown)
        File.Delete(path)
        Reset()
    End Sub

    <Fact>
    Sub AllUnitsAreSavedToOneFileAndLoadedBack()
        Reset()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-all.wdf")
        If File.Exists(path) Then File.Delete(path)
        Dim shown As New List(Of String)
        StartMain(False, Sub()
                             OpenSet()
                             F.SubDisp_Set.UnitsToolStripMenuItem.PerformClick()
                             Dim al As SubDisp_AllLoadSave = F.SubDisp_AllLoadSave
                             Using Answer(shown, path)
                                 Click(al.BtnSave)
                                 ' The units change after the save; the load puts them back.
                                 Hedar.STDCom.RWcomm(" ", " ", "P", "0003", "0007", 3)
                                 Hedar.STDCom.RWcomm("!", " ", "P", "0003", "0008", 3)
                                 Click(al.BtnLoad)
                             End Using
                             Assert.Equal({CShort(50), CShort(51)}, {Reg(0, 3), Reg(1, 3)})
                             Assert.Equal(CShort(50), Hedar.setdata(0, 3))
                         End Sub, "0 0003 0032", "1 0003 0033")
        Assert.Equal(95 * 172, File.ReadAllLines(path).Length)
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg033, ZALLALIO.My.Resources.Resources.msg030, ZALLALIO.My.Resources.Resources.msg031}, shown)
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
                                Click(c.BtnExe)
                            End Using
                            For Each n As Integer In {1, 3, 5, 17, 18, 82}
                                Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                            Next
                            Assert.Equal(CShort(50), Unit1(3))
                        End Sub, "0 0001 0064", "1 0001 0065", "0 0005 00F0", "0 0011 055A", "0 0012 FF38", "0 0061 0320", "0 0083 1000")
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg027, ZALLALIO.My.Resources.Resources.msg028}, shown)
        Reset()
    End Sub

End Class
