' Trend chart, logging, CSV export of the parameters and printing, each run from the
' program's start with the Shinkocomm stand-in or in demo mode.
Public Class TrendTests
    Inherits FirstRun

    ' Series of ChartSelect 1..7, as the names of their Hedar arrays and files begin.
    Private Shared ReadOnly Series() As String = {"CH1PV", "CH1SV", "CH1MV", "CH1MV2", "CH2PV", "CH2SV", "CH2MV"}
    ' What the colour dialog picks and what the scale dialog is given (Nothing: Cancel).
    Private Shared pick As Color
    Private Shared ReadOnly entries As New Queue(Of String)
    Private Shared ReadOnly refused As New List(Of String)

    Private Shared Function Arrays(ByVal n As Integer, ByVal kind As String) As Array
        Return CType(GetType(Hedar).GetField(Series(n - 1) & kind).GetValue(Nothing), Array)
    End Function

    ' Opens the series dialog with the Trace tab's button of series n.
    Private Shared Function OpenSeries(ByVal m As MainDisp, ByVal n As Integer) As SubDisp_ChartSelect
        m.TabControl1.SelectedIndex = 2
        CType(m.Controls.Find("Cmd_Color" & n, True)(0), Button).PerformClick()
        Dim cs As SubDisp_ChartSelect = Forms.SubDisp_ChartSelect
        WaitFor(Function() cs.Visible)
        Return cs
    End Function

    Private Shared Function Unit(ByVal cs As SubDisp_ChartSelect, ByVal i As Integer) As CheckBox
        Return CType(cs.Controls.Find("ChkUnit" & i, False)(0), CheckBox)
    End Function

    Private Shared Function Swatch(ByVal cs As SubDisp_ChartSelect, ByVal i As Integer) As Button
        Return CType(cs.Controls.Find("BtnColor" & i, False)(0), Button)
    End Function

    ' Answers a colour dialog with pick, and OK.
    Private Shared Function PickColour(ByVal f As Form) As Boolean
        If f.GetType().Name <> "DialogForm" Then Return False
        Forms.SubDisp_ChartSelect.ColorDialog1.Color = pick
        Return PressOK(f)
    End Function

    ' Answers the scale dialog with the queued entries until one is taken (or Nothing cancels);
    ' the entries it refuses go to refused, with whether it said so.
    Private Shared Function EnterScale(ByVal f As Form) As Boolean
        Dim d As SettingDisp1 = TryCast(f, SettingDisp1)
        If d Is Nothing Then Return False
        Do While entries.Count > 0
            Dim entry As String = entries.Dequeue()
            If entry Is Nothing Then
                d.Button2.PerformClick()
                Exit Do
            End If
            d.DispSetdata.Text = entry
            d.Button1.PerformClick()
            If Not d.Visible Then Exit Do
            refused.Add(entry & If(d.ChangeData.Text = "", " silently", ""))
        Loop
        Return True
    End Function

    <Fact>
    Sub SeriesDialogSetsTheUnitsAndColoursOfTheSeriesItIsShownFor()
        pick = Color.FromArgb(10, 20, 30)
        Start(Sub(m)
                  Dim cs As SubDisp_ChartSelect = OpenSeries(m, 2)
                  Unit(cs, 1).Checked = True
                  ' Shown again for CH2 PV while open: it shows that series.
                  m.Cmd_Color5.PerformClick()
                  Assert.False(Unit(cs, 1).Checked)
                  Assert.Equal(Color.FromArgb(255, 20, 147).ToArgb(), Swatch(cs, 1).BackColor.ToArgb())
                  Assert.False(Unit(cs, 2).Enabled)
                  Unit(cs, 0).Checked = True
                  Swatch(cs, 0).PerformClick()
                  cs.BtnOK.PerformClick()
              End Sub, answer:=AddressOf PickColour)
        Assert.Equal({1S, 0S}, {Hedar.CH2PVCheck(0), Hedar.CH1SVCheck(1)})
        Assert.Equal(RGB(10, 20, 30), Hedar.CH2PVColor(0))
        Assert.Equal(pick.ToArgb(), Hedar.CH2PVco(0).ToArgb())
        Dim file As String = IO.Path.Combine(AppDir, Hedar.ChartCH2PVFile)
        Dim fields() As String = IO.File.ReadAllText(file).Trim().TrimEnd(","c).Split(","c)
        Assert.Equal(190, fields.Length)
        Assert.Equal({"1", "1971210", "0", "9639167"}, fields.Take(4))
        Assert.True(IO.File.GetAttributes(file).HasFlag(FileAttributes.ReadOnly))
    End Sub

    <Fact>
    Sub ChartFilesAreReadBackAtTheStartAndNotWrittenInDemoMode()
        ' CH1 MV2 counts only on units with the second output (00C2 = 1).
        Controllers("0 1", "0 00C2 0001", "1 00C2 0001")
        Start(Sub(m)
                  For n As Integer = 1 To 7
                      Dim cs As SubDisp_ChartSelect = OpenSeries(m, n)
                      pick = Color.FromArgb(n, 2 * n, 3 * n)
                      Unit(cs, n Mod 2).Checked = True
                      Swatch(cs, n Mod 2).PerformClick()
                      cs.BtnOK.PerformClick()
                  Next
              End Sub, answer:=AddressOf PickColour)
        For n As Integer = 1 To 7
            Array.Clear(Arrays(n, "Check"), 0, 95)
            Array.Clear(Arrays(n, "Color"), 0, 95)
        Next
        ' A new start that keeps the files (and, with no unit list saved, sets the units up anew).
        Start(Sub()
              End Sub)
        For n As Integer = 1 To 7
            Assert.Equal({If(n Mod 2 = 0, 1S, 0S), If(n Mod 2 = 1, 1S, 0S)}, Arrays(n, "Check").Cast(Of Short).Take(2))
            Assert.Equal(RGB(n, 2 * n, 3 * n), Arrays(n, "Color")(n Mod 2))
            Assert.Equal(Color.FromArgb(n, 2 * n, 3 * n).ToArgb(), CType(Arrays(n, "co")(n Mod 2), Color).ToArgb())
        Next
        Reset()
        Start(Sub(m)
                  Dim cs As SubDisp_ChartSelect = OpenSeries(m, 1)
                  Unit(cs, 3).Checked = True
                  cs.BtnOK.PerformClick()
              End Sub, demo:=True)
        Assert.Equal(1S, Hedar.CH1PVCheck(3))
        Assert.False(IO.File.Exists(IO.Path.Combine(AppDir, Hedar.ChartCH1PVFile)))
    End Sub

    <Fact>
    Sub ScaleButtonsTakeTheNewValueRedrawTheScalesAndSaveThem()
        Start(Sub(m)
                  m.TabControl1.SelectedIndex = 2
                  entries.Enqueue("300")
                  m.Cmd_SH.PerformClick()
                  entries.Enqueue("2")
                  m.Cmd_Time.PerformClick()
                  m.Opt_03.PerformClick()
                  Assert.Equal({"300", "300", "150", "0"}, {m.Lbl_High1.Text, m.LblYS3.Text, m.LblYS2.Text, m.LblYS1.Text})
                  ' Long mode: 600 steps of 2 s a column of 27000/10.
                  Assert.Equal({"2", "0", "90", "900"}, {m.Lbl_T2.Text, m.LblXS1.Text, m.LblXS2.Text, m.LblXS11.Text})
              End Sub, answer:=AddressOf EnterScale)
        Dim saved() As String = IO.File.ReadAllText(IO.Path.Combine(AppDir, Hedar.DataFile1)).Split(","c).Select(Function(s) s.Trim()).ToArray()
        Assert.Equal({"2", "2", "300", "0", "4", "0", "0"}, saved.Take(7))
    End Sub

    <Fact>
    Sub ScaleDialogTakesOnlyWholeNumbersInItsRangeAndCancelKeepsTheValue()
        refused.Clear()
        Start(Sub(m)
                  m.TabControl1.SelectedIndex = 2
                  For Each entry As String In {"0", "10000", "abc", "5.5", "9999", "-2000", "9999", "-1999", "0", "61", "60", "1", "11", "10", Nothing}
                      entries.Enqueue(entry)
                  Next
                  For Each b As Button In {m.Cmd_SH, m.Cmd_SL, m.Cmd_Time, m.Cmd_Division, m.Cmd_SH}
                      b.PerformClick()
                  Next
                  Assert.Equal({"9999", "-1999", "60", "10"}, {m.Lbl_High1.Text, m.Lbl_Low1.Text, m.Lbl_T2.Text, m.Lbl_Division1.Text})
                  Assert.Equal({9999S, -1999S, 60S, 10S}, {Hedar.Chart_YSH, Hedar.Chart_YSL, Hedar.Chart_Xtime, Hedar.Chart_Y})
              End Sub, answer:=AddressOf EnterScale)
        Assert.Equal({"0", "10000", "abc", "5.5", "-2000", "9999", "0", "61", "1", "11"}, refused)
    End Sub

    ' The rows of the logging file now, or none before it exists.
    Private Shared Function Rows(ByVal file As String) As String()
        If file = "" OrElse Not IO.File.Exists(file) Then Return New String() {}
        Return IO.File.ReadAllLines(file)
    End Function

    ' The Trace tab with a step every second (set through the Interval button) and the series of
    ' the units given selected, e.g. "CH1PV 0".
    Private Shared Sub EverySecond(ByVal m As MainDisp, ByVal ParamArray selected() As String)
        m.TabControl1.SelectedIndex = 2
        entries.Enqueue("1")
        m.Cmd_Time.PerformClick()
        For Each s As String In selected
            Arrays(Array.IndexOf(Series, s.Split(" "c)(0)) + 1, "Check").SetValue(1S, CInt(s.Split(" "c)(1)))
        Next
    End Sub

    <Fact>
    Sub TraceDrawsTheSelectedSeriesFromThePolledValues()
        ' Unit 0: CH1 PV 200 and SV 150; unit 1: CH1 PV 300.
        Controllers("0 1", "0 0080 00C8", "0 0082 0096", "1 0080 012C")
        Start(Sub(m)
                  EverySecond(m, "CH1PV 0", "CH1PV 1", "CH1SV 0")
                  m.CmdTrace.PerformClick()
                  Assert.Equal({Res("msg495"), Res("Tracemsg001")}, {m.CmdTrace.Text, m.LblTraceMsg.Text})
                  Assert.False(m.GroupChart.Enabled)
                  RunUntil(Function() Hedar.Dotcount >= 5)
                  ' Scale 0..400 on 250 px: a value v is drawn (400 - v) / 1.6 from the top.
                  Assert.Equal({125.0F, 62.5F, 156.25F}, {Hedar.CH1PVY2(0, 4), Hedar.CH1PVY2(1, 4), Hedar.CH1SVY2(0, 4)})
                  Assert.Equal({False, False, False}, {Hedar.Dotcount_flg1(0, 4), Hedar.Dotcount_flg1(1, 4), Hedar.Dotcount_flg2(0, 4)})
                  ' A target wrapped past midnight whose second the timer missed after midnight: the
                  ' next tick takes the step.
                  Dim steps As Integer = Hedar.Dotcount
                  Hedar.addtim = Now.Hour * 3600 + Now.Minute * 60 + Now.Second - 2
                  Hedar.timeflg2 = True
                  RunUntil(Function() Hedar.Dotcount > steps)
                  m.CmdTrace.PerformClick()
                  Assert.Equal({Res("msg494"), Res("Tracemsg004")}, {m.CmdTrace.Text, m.LblTraceMsg.Text})
                  Assert.False(m.TimerChart.Enabled)
                  Assert.True(m.GroupChart.Enabled)
              End Sub, answer:=AddressOf EnterScale)
    End Sub

    <Fact>
    Sub LoggingWritesAHeaderAndARowPerStepUnderLogging()
        ' Unit 0: CH1 PV 200 and SV 150; unit 1: CH1 MV 5.0 %.
        Controllers("0 1", "0 0080 00C8", "0 0082 0096", "1 0081 0032")
        Dim file As String = ""
        Start(Sub(m)
                  EverySecond(m, "CH1PV 0", "CH1SV 0", "CH1MV 1")
                  m.CmdLogging.PerformClick()
                  Assert.Equal({Res("msg497"), Res("Tracemsg002")}, {m.CmdLogging.Text, m.LblLogMsg.Text})
                  RunUntil(Function() Rows(m.LblLogging.Text).Length >= 4 AndAlso Rows(m.LblLogging.Text).Last().EndsWith(",""200"",""150"",""5.0"""))
                  file = m.LblLogging.Text
                  m.CmdLogging.PerformClick()
                  Assert.Equal({Res("msg496"), Res("Tracemsg005")}, {m.CmdLogging.Text, m.LblLogMsg.Text})
                  Assert.False(m.TimerChart.Enabled)
              End Sub, answer:=AddressOf EnterScale)
        Dim lines() As String = Rows(file)
        Assert.Equal(IO.Path.Combine(AppDir, "Logging"), IO.Path.GetDirectoryName(file.Replace("\", "/")))
        Assert.Equal("""" & Res("Tracemsg006") & """", lines(0))
        Assert.Equal(String.Format("""{0}"",""{1}"",""{2}00_CH1PV"",""{2}00_CH1SV"",""{2}01_CH1MV""", Res("Tracemsg007"), Res("Tracemsg008"), Res("msg044")), lines(1))
        ' Date, time and one value per column in each row.
        Assert.All(lines.Skip(2), Sub(row) Assert.Equal(5, row.Split(","c).Length))
    End Sub

    <Fact>
    Sub LoggingMarksUnderAndOverRangeAndLeavesMissingValuesEmpty()
        ' Unit 0: CH1 over range (0083 bit 200, marked U), CH2 under range (0093 bit 400, marked D);
        ' unit 1: CH1 PV 300.
        Controllers("0 1", "0 0080 00C8", "0 0083 0200", "0 0093 0400", "1 0080 012C")
        Dim file As String = ""
        Start(Sub(m)
                  EverySecond(m, "CH1PV 0", "CH2PV 0", "CH1PV 1")
                  m.CmdLogging.PerformClick()
                  RunUntil(Function() Rows(m.LblLogging.Text).Length > 2 AndAlso Rows(m.LblLogging.Text).Last().EndsWith(",""'-----U"",""'-----D"",""300"""))
                  file = m.LblLogging.Text
                  ' The line goes dead: no unit answers any more.
                  Hedar.STDCom.PortClose()
                  RunUntil(Function() Rows(file).Last().EndsWith(","""","""","""""))
                  m.CmdLogging.PerformClick()
              End Sub, answer:=AddressOf EnterScale)
    End Sub

    <Fact>
    Sub SaveAsCsvReadsTheSettingsOfEveryListedUnitIntoTheFile()
        ' CH1 SV (item 1, register 0001) of unit 0 is 200, of unit 1 300.
        Controllers("0 1", "0 0001 00C8", "1 0001 012C")
        Dim target As String = IO.Path.Combine(AppDir, "Setpara", "parameters.csv")
        Dim saved As Boolean
        IO.File.Delete(target)
        Dim typed As Func(Of Form, Boolean) = FileName(target)
        Start(Sub(m) m.SaveAsACsvFormatToolStripMenuItem.PerformClick(),
              answer:=Function(f)
                          If MessageText(f) <> Res("msg033") Then Return typed(f)
                          saved = True
                          f.DialogResult = DialogResult.OK
                          Return True
                      End Function)
        Dim lines() As String = IO.File.ReadAllLines(target)
        Assert.True(saved)
        Assert.Equal("""" & Res("csvmsg001") & """", lines(0))
        Assert.StartsWith("""" & Res("csvmsg002") & """,""", lines(1))
        Assert.Equal(String.Format("""{0}"",""{1}00"",""{1}01"",", Res("csvmsg003"), Res("msg044")), lines(3))
        Assert.Equal(String.Format("""CH1 {0}"",""200"",""300"",", Res("btn001")), lines(4))
    End Sub

    ' Sends the next print of form's PrintForm1 to file (a PostScript page) as well.
    Private Shared Sub PrintTo(ByVal pf As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm, ByVal file As String)
        pf.PrinterSettings.PrintToFile = True
        pf.PrinterSettings.PrintFileName = file
    End Sub

    ' Answers a print (or colour) dialog with OK.
    Private Shared Function PressOK(ByVal f As Form) As Boolean
        If f.GetType().Name <> "DialogForm" Then Return False
        f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        Return True
    End Function

    <Fact>
    Sub PrintCommandsPrintTheMainWindowTheAlarmHistoryAndTheParameters()
        Dim files() As String = {"main.ps", "history.ps", "parameters.ps"}.Select(Function(n) IO.Path.Combine(AppDir, n)).ToArray()
        Start(Sub(m)
                  PrintTo(m.PrintForm1, files(0))
                  m.Menu_Print.PerformClick()
                  m.AlarmHistoryToolStripMenuItem.PerformClick()
                  Dim h As SubDisp_History = Forms.SubDisp_History
                  PrintTo(h.PrintForm1, files(1))
                  h.PrintPToolStripMenuItem.PerformClick()
                  m.ParametersToolStripMenuItem.PerformClick()
                  Dim s As SubDisp_Set = Forms.SubDisp_Set
                  WaitFor(Function() s.Visible)
                  PrintTo(s.PrintForm1, files(2))
                  s.PrintPToolStripMenuItem.PerformClick()
              End Sub, answer:=AddressOf PressOK)
        ' One landscape page with the window's picture on it.
        For Each file As String In files
            Dim ps As String = IO.File.ReadAllText(file)
            Dim media As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(ps, "%%DocumentMedia: \S+ (\d+) (\d+)")
            Assert.Contains("%%Pages: 1", ps)
            Assert.True(CInt(media.Groups(1).Value) > CInt(media.Groups(2).Value), file)
            Assert.Contains("image", ps)
        Next
    End Sub

End Class
