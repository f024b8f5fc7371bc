' The parameter-setting jobs run from Sub Main against the Shinkocomm stand-in and in
' demo mode, then the rules they rest on: the dialogs' range and decimals, Makeranges and
' RangesChkTest, the .wdf header checks on load, and the handling of a write's reply.
Public Class SettingsTests
    Inherits FirstRun

    ' Unit 0 as the stand-in starts it: input type 0 with scale and range -200 to 1370 on both
    ' channels (as inifile.wdf has for demo mode) and both channels in manual mode (status &H4000),
    ' so that items 42 and 107 are shown.
    Private Shared ReadOnly Unit0() As String = {"0 0011 055A", "0 0012 FF38", "0 002C 055A", "0 002D FF38",
        "0 0061 055A", "0 0062 FF38", "0 007C 055A", "0 007D FF38", "0 0083 4000", "0 0093 4000"}

    ' Answers every message box, Yes or OK, or No where its text is one of no, and keeps its text in
    ' shown; a file dialog gets path (FileName).
    Private Shared Function Answer(ByVal shown As List(Of String), ByVal path As String, ByVal ParamArray no() As String) As IDisposable
        Dim file As Func(Of Form, Boolean) = FileName(path)
        Return Watch(Function(f As Form)
                         If MessageText(f) Is Nothing Then Return file(f)
                         shown.Add(MessageText(f))
                         f.DialogResult = If(f.Controls.Count = 1, DialogResult.OK, If(no.Contains(MessageText(f)), DialogResult.No, DialogResult.Yes))
                         Return True
                     End Function)
    End Function

    ' Saves with save, runs between, loads with load (the file dialogs answered with path, the
    ' questions with Yes) and checks the messages: saved, load?, loaded. The file holds the model
    ' last read (RD_PRS_number), so the load may also ask whether the model matches (msg702).
    Private Shared Sub SaveAndLoad(ByVal path As String, ByVal save As Button, ByVal between As Action, ByVal load As Button)
        Dim shown As New List(Of String)
        Using Answer(shown, path)
            save.PerformClick()
            between()
            load.PerformClick()
        End Using
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg033, ZALLALIO.My.Resources.Resources.msg030, ZALLALIO.My.Resources.Resources.msg031}, shown.Where(Function(m) Not m.EndsWith(ZALLALIO.My.Resources.Resources.msg702)))
    End Sub

    ' A path in the temporary folder where no file is.
    Private Shared Function TempFile(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        If File.Exists(path) Then File.Delete(path)
        Return path
    End Function

    ' Opens Setting > Parameters (no password set) and waits for the window.
    Private Shared Function OpenSet() As SubDisp_Set
        Forms.MainDisp.ParametersToolStripMenuItem.PerformClick()
        WaitFor(Function() Hedar.Subdisp_SetFormLoad)
        Return Forms.SubDisp_Set
    End Function

    ' Clicks item n in the Parameters window, answers the dialog it opens with answer and waits
    ' until timer state 5 has written the value.
    Private Shared Sub SetItem(ByVal n As Integer, ByVal answer As Func(Of Form, Boolean))
        Dim s As SubDisp_Set = Forms.SubDisp_Set
        s.TabControl1.SelectedTab = CType(s.BtnSets(n).Parent, TabPage)
        Assert.True(s.BtnSets(n).Visible, "item " & n & " shown")
        Using Watch(answer)
            s.BtnSets(n).PerformClick()
        End Using
        RunUntil(Function() Hedar.CommState <> 5)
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
        SaveSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Password", "abc")
        Dim shown As New List(Of String)
        Start(Sub()
                  Forms.MainDisp.ParametersToolStripMenuItem.PerformClick()
                  Dim p As SubDisp_Pass = Forms.SubDisp_Pass
                  Using Answer(shown, Nothing)
                      p.TextBox1.Text = "abd"
                      p.Button1.PerformClick()
                  End Using
                  Assert.Equal({ZALLALIO.My.Resources.Resources.msg148}, shown)
                  Assert.False(Hedar.Subdisp_SetFormLoad)
                  p.TextBox1.Text = "abc"
                  p.Button1.PerformClick()
                  Assert.True(Hedar.Subdisp_SetFormLoad)
                  Assert.False(p.Visible)
                  Forms.SubDisp_Set.Close()

                  Forms.MainDisp.PasswordToolStripMenuItem.PerformClick()
                  Forms.SubDisp_PassChg.TextBox1.Text = ""
                  Forms.SubDisp_PassChg.Button1.PerformClick()
                  OpenSet()
              End Sub)
        Assert.Equal("", GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Password", "unset"))
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Sub EachDialogKindSetsAValueThatReachesTheUnitAndReadsBack(ByVal demo As Boolean)
        Refusals.Clear()
        Controllers("0 1", Unit0)
        Start(Sub()
                  Dim s As SubDisp_Set = OpenSet()
                  ' The unit's values (in demo mode inifile.wdf's) all lie in their ranges.
                  Assert.DoesNotContain(Color.Khaki, s.Lbls.Where(Function(l) l IsNot Nothing).Select(Function(l) l.BackColor))
                  ' Manual mode on both channels (in demo mode it shows items 42 and 107).
                  SetItem(41, Choose(1))
                  SetItem(106, Choose(1))
                  RunUntil(Function() Hedar.VisibleSet(42) And Hedar.VisibleSet(107))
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
                  RunUntil(Function() s.Lbls(62).Text = "12:34")
                  Assert.Equal({"55.5", "7.5", "253", "-125", ZALLALIO.My.Resources.Resources.msg227, ZALLALIO.My.Resources.Resources.msg227},
                               {s.Lbls(42).Text, s.Lbls(107).Text, s.Lbls(1).Text, s.Lbls(66).Text, s.Lbls(40).Text, s.Lbls(105).Text})
              End Sub, demo:=demo)
        Assert.Equal(5, Refusals.Count)
        Assert.All(Refusals, Sub(r) Assert.StartsWith("Out of range: ", r))
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Sub OneUnitIsSavedToAFileAndLoadedIntoAnother(ByVal demo As Boolean)
        Dim path As String = TempFile("settings-unit.wdf")
        Controllers("0 1", Unit0.Concat({"0 0001 0064", "1 0001 0065", "0 0003 0032", "0 0017 005F", "0 0053 0033"}).ToArray())
        Start(Sub()
                  OpenSet().UnitToolStripMenuItem.PerformClick()
                  Dim ls As SubDisp_LoadSave = Forms.SubDisp_LoadSave
                  SaveAndLoad(path, ls.BtnSave, Sub() ls.CmbCH.SelectedIndex = 1, ls.BtnLoad)
                  For Each n As Integer In {1, 3, 17, 18, 23, 68, 82}
                      Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                  Next
              End Sub, demo:=demo)
        Dim lines() As String = File.ReadAllLines(path)
        Assert.Equal(172, lines.Length)
        Assert.Equal({"2801", CStr(Hedar.RD_PRS_number), CStr(Hedar.RD_VER_number(0)), "0", "0", "0", "0", "100"}, lines.Take(8))
        File.Delete(path)
    End Sub

    <Fact>
    Sub AllUnitsAreSavedToOneFileAndLoadedBack()
        Dim path As String = TempFile("settings-all.wdf")
        Controllers("0 1", "0 0003 0032", "1 0003 0033")
        Start(Sub()
                  OpenSet().UnitsToolStripMenuItem.PerformClick()
                  Dim al As SubDisp_AllLoadSave = Forms.SubDisp_AllLoadSave
                  ' The units change after the save; the load puts them back.
                  SaveAndLoad(path, al.BtnSave, Sub()
                                                    SetRegister(0, 3, 7)
                                                    SetRegister(1, 3, 8)
                                                End Sub, al.BtnLoad)
                  Assert.Equal({CShort(50), CShort(51)}, {Reg(0, 3), Reg(1, 3)})
                  Assert.Equal(CShort(50), Hedar.setdata(0, 3))
              End Sub)
        Assert.Equal(95 * 172, File.ReadAllLines(path).Length)
        File.Delete(path)
    End Sub

    ' Unit 0, the source, is in the state (status &H1000) that only forbids writing to it.
    <Theory, InlineData(False), InlineData(True)>
    Sub ParametersAreCopiedFromOneUnitToAnother(ByVal demo As Boolean)
        Dim shown As New List(Of String)
        Controllers("0 1", "0 0001 0064", "1 0001 0065", "0 0005 00F0", "0 0011 055A", "0 0012 FF38", "0 0061 0320", "0 0083 1000")
        Start(Sub()
                  OpenSet()
                  SetItem(3, Enter("99999", "50"))
                  Forms.SubDisp_Set.SetToolStripMenuItem.PerformClick()
                  Dim c As SubDisp_Copy = Forms.SubDisp_Copy
                  c.CmbCH.SelectedIndex = 0
                  c.CmbCH2.SelectedIndex = 1
                  Using Answer(shown, Nothing)
                      c.BtnExe.PerformClick()
                  End Using
                  For Each n As Integer In {1, 3, 5, 17, 18, 82}
                      Assert.Equal(Hedar.setdata(0, n), Unit1(n))
                  Next
                  Assert.Equal(CShort(50), Unit1(3))
              End Sub, demo:=demo)
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg027, ZALLALIO.My.Resources.Resources.msg028}, shown)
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

    ' What the dialog of item n reads when BtnSets_Click shows it: the timer with no write pending
    ' (state 7), the item's range and the decimals of its channels.
    Private Shared Sub Item(ByVal n As Short, ByVal high As Short, ByVal low As Short, ByVal decimals As Short, ByVal decimals2 As Short)
        Hedar.CommState = 7
        Hedar.High_lim = high
        Hedar.Low_lim = low
        Hedar.DecimalPoint = decimals
        Hedar.DecimalPoint2 = decimals2
        Hedar.SetNo = n
    End Sub

    <Fact>
    Sub ValueDialogsScaleByTheirChannelsDecimalsAndKeepToTheRange()
        Dim no As String = "Out of range: "
        RunSta(Sub()
                   Hedar.SelCh3 = 0
                   Item(66, 5000, -100, 0, 2)
                   Forms.SettingDisp2.Label2.Text = "now"
                   Forms.SettingDisp2.Label4.Text = "-1.00 to 50.00"
                   Assert.Equal({"now|-1.00 to 50.00", no & "-1.00 to 50.00", no & "-1.00 to 50.00", "closed"}, Entries(Forms.SettingDisp2, "50.01", "x", "12.345"))
                   Assert.Equal({CShort(1235), CShort(5), CShort(0)}, {Hedar.setdata(0, 66), Hedar.CommState, Hedar.SetDevNo})

                   Hedar.Demoflg = True
                   Item(42, 1050, -50, 1, 0)
                   Assert.Equal({"|", no, "closed"}, Entries(Forms.ManualSetting, "105.1", "-5"))
                   Assert.Equal({CShort(-50), CShort(7)}, {Hedar.setdata(0, 42), Hedar.CommState})

                   Item(62, 5999, 0, 1, 0)
                   Hedar.setdata(0, 62) = 125
                   Assert.Equal({"02:05|00:00 to 99:59", no & "00:00 to 99:59", no & "00:00 to 99:59", "closed"}, Entries(Forms.SettingTime, "1:60", "100:0", "99:59"))
                   Assert.Equal(CShort(5999), Hedar.setdata(0, 62))
               End Sub)
    End Sub

    <Fact>
    Sub MakerangesBoundsSensorValuesAndRangesChkTestMarksTheValuesOutside()
        Controllers("0 1", "0 0001 0FA0", "0 0010 0001", "0 0011 0BB8", "0 0012 FF9C")
        Start(Sub()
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
              End Sub)
    End Sub

    <Fact>
    Sub LoadRefusesFilesOfOtherVersionsAndAsksAboutOtherModelsOrBlocks()
        Dim path As String = TempFile("settings-check.wdf")
        Dim shown As New List(Of String)
        Start(Sub()
                  OpenSet()
                  Forms.SubDisp_Set.UnitToolStripMenuItem.PerformClick()
                  Dim ls As SubDisp_LoadSave = Forms.SubDisp_LoadSave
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
        Dim shown As New List(Of String)
        Dim nak As String = "CH1 " & ZALLALIO.My.Resources.Resources.btn016 & " : " & ZALLALIO.My.Resources.Resources.msg704 & vbCrLf & ZALLALIO.My.Resources.Resources.msg711
        Start(Sub()
                  Dim s As SubDisp_Set = OpenSet()
                  Dim comm As New TestComm(Hedar.STDCom)
                  Hedar.STDCom = comm
                  For Each n As Integer In {16, 81}
                      SetItem(n, Choose(1))
                      RunUntil(Function() Hedar.CommState = 7)
                  Next
                  Assert.Equal({"0010 2500", "0060 2500"}, comm.Writes.Where(Function(w) w.StartsWith("0010") Or w.StartsWith("0060")))

                  comm.Nak = True
                  SetItem(3, Enter("99999", "50"))
                  Assert.Equal({CShort(0), CShort(0)}, {Hedar.setdata(0, 3), Reg(0, 3)})
                  Assert.True(s.GrbErr.Visible And s.Label2.Text = ZALLALIO.My.Resources.Resources.msg077)

                  s.SetToolStripMenuItem.PerformClick()
                  Forms.SubDisp_Copy.CmbCH2.SelectedIndex = 1
                  Using Answer(shown, Nothing, nak)
                      Forms.SubDisp_Copy.BtnExe.PerformClick()
                  End Using

                  ' A load, of one unit or of all, sends nothing more once item 16's refusal is declined.
                  s.UnitToolStripMenuItem.PerformClick()
                  s.UnitsToolStripMenuItem.PerformClick()
                  For Each buttons() As Button In {({Forms.SubDisp_LoadSave.BtnSave, Forms.SubDisp_LoadSave.BtnLoad}), ({Forms.SubDisp_AllLoadSave.BtnSave, Forms.SubDisp_AllLoadSave.BtnLoad})}
                      Using Answer(New List(Of String), TempFile("settings-nak.wdf"), nak, Hedar.Chname(0) & ": " & nak)
                          buttons(0).PerformClick()
                          comm.Writes.Clear()
                          buttons(1).PerformClick()
                      End Using
                      Assert.Equal({"0010 2500"}, comm.Writes)
                  Next
              End Sub)
        Assert.Equal({ZALLALIO.My.Resources.Resources.msg027, nak, ZALLALIO.My.Resources.Resources.msg703}, shown)
    End Sub

End Class
