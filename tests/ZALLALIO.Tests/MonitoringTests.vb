' Monitoring in the main window: the list, bar graphs, unit detail, polling, alarm
' history, mail on alarms, unit names, user units and the about box, each run from Sub Main
' against the Shinkocomm stand-in with the registers given here.
Public Class MonitoringTests
    Inherits FirstRun

    Private Shared ReadOnly Property Main() As MainDisp
        Get
            Return Forms.MainDisp
        End Get
    End Property

    ' Register lines for unit u with both channels of input type 30 scaled 0..1000 (PV shown
    ' from -10 to 1100), then the given pairs of register and value.
    Private Shared Function Regs(ByVal u As Integer, ByVal ParamArray pairs() As Integer) As String
        Dim s As String = String.Format("{0} 0010 001E{1}{0} 0011 03E8{1}{0} 0060 001E{1}{0} 0061 03E8{1}", u, vbLf)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            s &= String.Format("{0} {1:X4} {2:X4}{3}", u, pairs(i), pairs(i + 1) And &HFFFF, vbLf)
        Next
        Return s
    End Function

    ' The colour drawn on the screen inside a cell of the list, off its text.
    Private Shared Function Drawn(ByVal row As Integer, ByVal col As Integer) As Integer
        Dim r As Rectangle = Main.DataGridView1.RectangleToScreen(Main.DataGridView1.GetCellDisplayRectangle(col, row, False))
        Using b As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(b)
            g.CopyFromScreen(r.Left + 3, r.Top + 3, 0, 0, New Size(1, 1))
            Return b.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    <Fact>
    Public Sub OverviewListShowsEachUnitByChannelAndPage()
        ' Unit 0: outputs OUT1/OUT2 (CNTBLK1 1), input block 4 (state msg399, msg390), CH2 output
        ' on (status bit 1: the OUT2 lamp).
        Controllers("0 1 25", Regs(0, &H80, 200, &H82, 300, &H90, 400, &H92, 450, &HC0, 4, &HC2, 1, &H93, 1) & Regs(1, &H80, 100) & Regs(25, &H80, 50))
        Start(Sub()
                  ' Both channels: two rows a unit, ten units a page.
                  RunUntil(Function() Cell(0, 2) = "200" AndAlso Cell(1, 2) = "400")
                  Assert.Equal(New String() {Hedar.Chname(0), Res("msg399") & ", " & Res("msg390"), "300", "450", Hedar.Chname(1)},
                               New String() {Cell(0, 0), Cell(0, 1), Cell(0, 3), Cell(1, 3), Cell(2, 0)})
                  Main.RBtnChannel2.PerformClick()
                  RunUntil(Function() Cell(0, 2) = "400" AndAlso Cell(0, 3) = "450")
                  Assert.Equal(Hedar.co8, Main.DataGridView1.Rows(0).Cells(MainDisp.OUT2).Style.BackColor)
                  ' One channel: one row a unit, twenty units a page; unit 25 is row 5 of page 1.
                  Main.RBtnChannel1.PerformClick()
                  RunUntil(Function() Cell(1, 0) = Hedar.Chname(1) AndAlso Cell(1, 2) = "100")
                  ' A lamp that a poll lights is drawn lit, the one beside it unlit; on the next page
                  ' the row of an absent unit draws no lamp.
                  SetRegister(1, &H83, &H2000)
                  RunUntil(Function() Drawn(1, MainDisp.AT) = Hedar.co6.ToArgb() AndAlso Drawn(1, MainDisp.HB1) = Color.White.ToArgb())
                  Main.TabCHNo.SelectedIndex = 1
                  RunUntil(Function() Cell(5, 0) = Hedar.Chname(25) AndAlso Cell(5, 2) = "50" AndAlso Cell(0, 0) = "" AndAlso Drawn(1, MainDisp.AT) = Color.White.ToArgb())
              End Sub)
    End Sub

    <Fact>
    Public Sub BarGraphsShowScaleValueAndBarHeight()
        Controllers("0 1 2", Regs(0, &H80, 200, &H90, 400) & Regs(1, &H80, 100) & Regs(2, &H13, 3, &H80, 400))
        Start(Sub()
                  Main.RBtnBargraph.PerformClick()
                  ' Pairs: the bars are 130 high, so 200 and 400 of 0..1000 are 26 and 52.
                  RunUntil(Function() Main.BGraph2(0).CH1LCrtVal.Text = "200" AndAlso Main.BGraph2(0).CH2LCrtVal.Text = "400")
                  With Main.BGraph2(0)
                      Assert.Equal(New Object() {"00", "1000", "0", "1000", "0", 26, 52},
                                   New Object() {.GroupBox1.Text, .LMax.Text, .LMin.Text, .LMax2.Text, .LMin2.Text, .LBar.Height, .LBar2.Height})
                  End With
                  ' One channel: the bar is 150 high, so 100 is 15, standing on the bottom (164).
                  Main.RBtnChannel1.PerformClick()
                  RunUntil(Function() Main.BGraph(1).Visible AndAlso Main.BGraph(1).LCrtVal.Text = "100")
                  With Main.BGraph(1)
                      Assert.Equal(New Object() {"01", "1000", "0", 15, 164},
                                   New Object() {.GroupBox1.Text, .LMax.Text, .LMin.Text, .LBar.Height, .LBar.Bottom})
                  End With
                  ' Three decimals: 0.400 of 0.000..1.000 is 60.
                  RunUntil(Function() Main.BGraph(2).LCrtVal.Text = "0.400")
                  Assert.Equal(New Object() {"1.000", "0.000", 60}, New Object() {Main.BGraph(2).LMax.Text, Main.BGraph(2).LMin.Text, Main.BGraph(2).LBar.Height})
              End Sub)
    End Sub

    <Fact>
    Public Sub UnitDetailShowsTheUnitPickedByName()
        ' Unit 25 is the third name in the combo: it is found by its name, not its position.
        Controllers("0 1 25", Regs(0) & Regs(1) & Regs(25, &H80, 50, &H81, 500, &H82, 75, &H90, 60, &H92, 80, &H93, &H100, &H11, 800))
        Start(Sub()
                  Main.TabControl1.SelectedIndex = 1
                  Main.CmbCH.SelectedIndex = 2
                  RunUntil(Function() Main.LblCH1PV.Text = "50" AndAlso Main.Lbl_LOOP2.BackColor = Color.Red)
                  Assert.Equal(25, Hedar.SelCh)
                  Assert.Equal(New Object() {"75", "60", "80", 55, "800"},
                               New Object() {Main.LblCH1SV.Text, Main.LblCH2PV.Text, Main.LblCH2SV.Text, Main.ProgressBar1.Value, Main.Lbls(17).Text})
              End Sub)
    End Sub

    <Fact>
    Public Sub PollingShowsRegisterChangesAndMarksAUnitThatStopsAnswering()
        Controllers("0 1", Regs(0, &H80, 200) & Regs(1, &H80, 100))
        Start(Sub()
                  Main.RBtnChannel1.PerformClick()
                  RunUntil(Function() Cell(0, 2) = "200")
                  SetRegister(0, &H80, 321)
                  SetRegister(1, &H83, 1)
                  RunUntil(Function() Cell(0, 2) = "321" AndAlso Main.DataGridView1.Rows(1).Cells(MainDisp.OUT1).Style.BackColor = Hedar.co7)
                  ' A unit that failed 10 s ago is past its 5 s warm-up; one that failed 1 s ago is
                  ' not. The stamps are Integer tick counts, wrapped from Integer.MaxValue to
                  ' Integer.MinValue as the counter wraps.
                  Hedar.Timer1_Com_count(0) = BitConverter.ToInt32(BitConverter.GetBytes(Environment.TickCount - 10000L), 0)
                  Hedar.Timer1_Com_count(1) = BitConverter.ToInt32(BitConverter.GetBytes(Environment.TickCount - 1000L), 0)
                  Hedar.TracePowerAcessflg(0) = -1
                  Hedar.TracePowerAcessflg(1) = -1
                  RunUntil(Function() Hedar.TracePowerAcessflg(0) = 1)
                  Assert.Equal(-1S, Hedar.TracePowerAcessflg(1))
                  ' The line goes silent: each unit is marked -1, shown as not answering and logged.
                  Hedar.STDCom.PortClose()
                  RunUntil(Function() Cell(0, 1) = Res("Errmsg001") AndAlso Cell(1, 1) = Res("Errmsg001"))
                  Assert.Equal(New Object() {-1S, -1S, Hedar.co9, "NG"},
                               New Object() {Hedar.Devicechk(0), Hedar.Devicechk(1), Main.DataGridView1.Rows(1).Cells(0).Style.BackColor, Main.ToolStripStatusLabel1.Text})
                  Assert.Equal(2, File.ReadAllLines(Hedar.historyname).Count(Function(l) l.EndsWith("""" & Res("Mailmsg041") & """")))
              End Sub)
    End Sub

    <Fact>
    Public Sub AlarmHistoryListsRaisedAndClearedAlarmsUntilCleared()
        Controllers("0", Regs(0))
        Start(Sub()
                  ' CH1 over range raised (history code 1), then cleared (code 16).
                  SetRegister(0, &H83, &H200)
                  RunUntil(Function() Hedar.ALMCnt = 1)
                  SetRegister(0, &H83, 0)
                  RunUntil(Function() Hedar.ALMCnt = 2)
                  Main.AlarmHistoryToolStripMenuItem.PerformClick()
                  Dim history As SubDisp_History = Forms.SubDisp_History
                  Dim row As Func(Of Integer, String()) = Function(r) Enumerable.Range(0, 4).Select(Function(c) CStr(history.DataGridView1.Rows(r).Cells(c).Value)).ToArray()
                  Assert.True(history.Visible)
                  Assert.Equal(New String() {Hedar.Chname(0), Res("Mailmsg016"), Hedar.Chname(0), Res("Mailmsg001")}, {row(0)(2), row(0)(3), row(1)(2), row(1)(3)})
                  ' The file holds the entries oldest first, as quoted fields.
                  Assert.Equal({row(1), row(0)}.Select(Function(f) """" & String.Join(""",""", f) & """"), File.ReadAllLines(Hedar.historyname))
                  history.Button1.PerformClick()
                  Assert.Equal(New Object() {0, "", ""}, New Object() {Hedar.ALMCnt, row(0)(3), row(1)(3)})
              End Sub)
    End Sub

    <Fact>
    Public Sub MailGoesToTheServerOfMailUserWithTheSelectedAlarms()
        Using smtp As New SmtpListener()
            Controllers("0", Regs(0))
            Start(Sub()
                      Main.MailaddressToolStripMenuItem.PerformClick()
                      With Forms.SubDisp_MailUser
                          .TxtHost.Text = "127.0.0.1"
                          .TxtFrom.Text = "wcl@example.com"
                          .TxtTo.Text = "ops@example.com"
                          .TxtSubject.Text = "Alarm"
                          .TxtText.Text = "Hall 3"
                          .TxtLogin.Text = "wcl"
                          .TxtPass.Text = "secret"
                          .BtnOK.PerformClick()
                      End With
                      Main.MailsendingToolStripMenuItem.PerformClick()
                      With Forms.SubDisp_MailSelect
                          .ChkAlarms.SetItemChecked(Hedar.MAILCH1UNDER, True)
                          .BtnOK.PerformClick()
                      End With
                      ' Over and under range raised; only under is selected for mail.
                      SetRegister(0, &H83, &H600)
                      Dim mail As String = Nothing
                      RunUntil(Function() smtp.Messages.TryTake(mail))
                      Assert.Contains("From: wcl@example.com" & vbCrLf, mail)
                      Assert.Contains("To: ops@example.com" & vbCrLf, mail)
                      Assert.Contains("Subject: Alarm" & vbCrLf, mail)
                      Dim body As String() = Decoded(mail).Split(New String() {vbCrLf & vbCrLf}, 2, StringSplitOptions.None)(1).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                      Assert.Equal(New String() {Res("Mailmsg031") & Hedar.Chname(0), Res("Mailmsg033") & Res("Mailmsg002"), "Hall 3"},
                                   {body(0), body(2), body(3)})
                  End Sub)
        End Using
        ' The next start reads the mail settings back.
        Start(Sub() Assert.Equal(New Object() {"127.0.0.1", "wcl", "secret", 1S, 0S},
                                 New Object() {Hedar.MailUser(0), Hedar.MailUser(5), Hedar.MailPass, Hedar.MailSelect(Hedar.MAILCH1UNDER), Hedar.MailSelect(Hedar.MAILCH1OVER)}))
    End Sub

    <Fact>
    Public Sub UnitNamesAreSavedAndRefillTheUnitCombos()
        Controllers("0 1", Regs(0) & Regs(1))
        Start(Sub()
                  Main.CmbCH.SelectedIndex = 1
                  Main.ParametersToolStripMenuItem.PerformClick()
                  Main.ChannelNameCToolStripMenuItem.PerformClick()
                  With Forms.SubDisp_Chname
                      .DataGridView1.Rows(1).Cells(1).Value = "Oven B"
                      .BtnOK.PerformClick()
                  End With
                  Assert.Equal(New String() {Hedar.Chname(0), "Oven B"}, Main.CmbCH.Items.Cast(Of String)())
                  Assert.Equal(New Object() {"Oven B", 1, "Oven B"}, New Object() {Main.CmbCH.Text, Hedar.SelCh, Forms.SubDisp_Set.CmbCH.Items(1)})
              End Sub)
        ' The next start reads the names back and lists them.
        Start(Sub() RunUntil(Function() Cell(2, 0) = "Oven B"))
    End Sub

    <Fact>
    Public Sub UserUnitsAreEditedPerChannelAndShownInTheDetail()
        Controllers("0", Regs(0))
        Start(Sub()
                  Main.TabControl1.SelectedIndex = 1
                  Main.Channel11ToolStripMenuItem.PerformClick()
                  Dim form As SubDisp_Temperature = Forms.SubDisp_Temperature
                  Assert.Equal("%", form.DataGridView1.Rows(0).Cells(2).Value)
                  ' CH2 chosen while the CH1 units are open: they give way to CH2's.
                  Main.Channel22ToolStripMenuItem.PerformClick()
                  WaitFor(Function() form.Text.EndsWith("CH2"))
                  form.DataGridView1.Rows(0).Cells(2).Value = "kPa"
                  form.BtnOK.PerformClick()
                  ' Input type 30 shows the user unit beside the unit's values.
                  RunUntil(Function() Main.LblTani2.Text = "kPa")
                  Assert.Equal("%", Main.LblTani.Text)
              End Sub)
        Start(Sub() Assert.Equal(New String() {"%", "kPa"}, {Hedar.ChTemp(0), Hedar.ChTemp2(0)}))
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramNameAndVersionUntilOK()
        Controllers("0", Regs(0))
        Start(Sub()
                  Dim shown As String = Nothing
                  Using Watch(Function(f As Form)
                                  Dim about As SubDisp_About = TryCast(f, SubDisp_About)
                                  If about Is Nothing Then Return False
                                  shown = about.LblName.Text & " " & about.LblVersion.Text
                                  about.BtnOK.PerformClick()
                                  Return True
                              End Function)
                      Main.Menu_Version.PerformClick()
                  End Using
                  With ZALLALIO.My.MyProject.Application.Info
                      Assert.Equal(.Title & " Version " & .Version.ToString(), shown)
                  End With
              End Sub)
    End Sub

    ' The rules the jobs rest on.

    <Fact>
    Public Sub EachAlarmBitWritesItsHistoryCodeAndIsMailedOnlyWhenSelected()
        ' (status word, bit, mail selection index, history code; cleared: + 15, or + 10 from 50)
        Dim cases As Object()() = {
            New Object() {Hedar.MonCH1STATUS, &H200, Hedar.MAILCH1OVER, 1},
            New Object() {Hedar.MonCH1STATUS, &H2000, Hedar.MAILCH1AT, 6},
            New Object() {Hedar.MonCH1STATUS2, &H2, Hedar.MAILCH1A12, 51},
            New Object() {Hedar.MonCH2STATUS, &H80, Hedar.MAILCH2HB, 11},
            New Object() {Hedar.MonCH2STATUS2, &H8, Hedar.MAILCH2A24, 57},
            New Object() {Hedar.MonCH2STATUS, &H1, Hedar.MAILCH2OUT1, 15}}
        Using smtp As New SmtpListener()
            Controllers("0", Regs(0))
            Start(Sub()
                      Main.Timer1.Enabled = False
                      Hedar.MailUser(0) = "127.0.0.1"
                      Hedar.MailUser(1) = "wcl@example.com"
                      Hedar.MailUser(2) = "ops@example.com"
                      For Each c As Object() In cases
                          Dim status As Short() = CType(c(0), Short())
                          Dim code As Integer = CInt(c(3))
                          Array.Clear(Hedar.MailSelect, 0, Hedar.MailSelect.Length)
                          Hedar.MailSelect(CInt(c(2))) = 1
                          status(0) = CShort(c(1))
                          Main.MailHistory()
                          Dim mail As String = Nothing
                          Assert.True(smtp.Messages.TryTake(mail), "no mail for code " & code)
                          Assert.Contains(Res("Mailmsg033") & Res("Mailmsg" & Format(code, "000")) & vbCrLf, Decoded(mail))
                          Assert.Equal(Res("Mailmsg" & Format(code, "000")), Hedar.AlarmHistory(3, Hedar.ALMCnt - 1))
                          status(0) = 0
                          Main.MailHistory()
                          Assert.Equal(Res("Mailmsg" & Format(code + If(code < 50, 15, 10), "000")), Hedar.AlarmHistory(3, Hedar.ALMCnt - 1))
                          ' Raised again with another alarm selected: logged, not mailed.
                          Hedar.MailSelect(CInt(c(2))) = 0
                          Hedar.MailSelect(Hedar.MAILCH1YOBI1) = 1
                          status(0) = CShort(c(1))
                          Main.MailHistory()
                          status(0) = 0
                          Main.MailHistory()
                          Assert.Equal(0, smtp.Messages.Count)
                      Next
                      Assert.Equal(cases.Length * 4, Hedar.ALMCnt)
                      ' In the OUT1/OUT2 layout the same CH2 bit is CH1's OUT2 alone.
                      Hedar.MonCNTBLK1(0) = 1
                      Hedar.MonCH2STATUS(0) = 1
                      Main.MailHistory()
                      Assert.Equal(New Object() {cases.Length * 4 + 1, Res("Mailmsg008")}, {Hedar.ALMCnt, Hedar.AlarmHistory(3, Hedar.ALMCnt - 1)})
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub OverAndUnderRangeShowDashesAndAFullOrEmptyBar()
        ' Unit 0 status over, unit 1 status 2 under, unit 2 PV 1200 above its 1100, unit 3 PV -20
        ' below its -10, unit 4 PV 950 above the 900 of input type 13.
        Controllers("0 1 2 3 4", Regs(0, &H80, 500, &H83, &H200) & Regs(1, &H80, 500, &H87, &H20) & Regs(2, &H80, 1200) & Regs(3, &H80, -20) & Regs(4, &H10, 13, &H80, 950))
        Start(Sub()
                  Main.RBtnChannel1.PerformClick()
                  RunUntil(Function() Enumerable.Range(0, 5).All(Function(r) Cell(r, 2) = "-----") AndAlso
                                   Main.DataGridView1.Rows(0).Cells(MainDisp.UP).Style.BackColor = Hedar.co1 AndAlso
                                   Main.DataGridView1.Rows(1).Cells(MainDisp.DOWN).Style.BackColor = Hedar.co2)
                  Main.RBtnBargraph.PerformClick()
                  RunUntil(Function() Main.BGraph(3).Visible)
                  Assert.Equal(New Object() {"----", "----", "----", "----", 149, 0, 149, 0},
                               Enumerable.Range(0, 4).Select(Function(u) CObj(Main.BGraph(u).LCrtVal.Text)).Concat(Enumerable.Range(0, 4).Select(Function(u) CObj(Main.BGraph(u).LBar.Height))))
                  Main.TabControl1.SelectedIndex = 1
                  RunUntil(Function() Main.LblCH1PV.Text = "----" AndAlso Main.Lbl_UP1.BackColor = Color.Red)
              End Sub)
    End Sub

    ' The text of a mail with its quoted-printable encoding undone.
    Private Shared Function Decoded(ByVal mail As String) As String
        Return Text.RegularExpressions.Regex.Replace(mail.Replace("=" & vbCrLf, ""), "=([0-9A-F]{2})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16)))
    End Function

    ' A mail server on 127.0.0.1 port 25 that speaks enough SMTP to take messages: the text of
    ' each one lands in Messages.
    Private NotInheritable Class SmtpListener
        Implements IDisposable

        Private ReadOnly listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 25)
        Public ReadOnly Messages As New Concurrent.BlockingCollection(Of String)

        Public Sub New()
            ' The program mails to port 25 only; another test run on this machine may hold it a while.
            Dim limit As Date = Date.Now.AddMinutes(1)
            Do
                Try
                    listener.Start()
                    Exit Do
                Catch ex As Net.Sockets.SocketException When Date.Now < limit
                    Thread.Sleep(500)
                End Try
            Loop
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), r As New StreamReader(client.GetStream()), w As New StreamWriter(client.GetStream())
                        w.AutoFlush = True
                        w.NewLine = vbCrLf
                        w.WriteLine("220 localhost")
                        Dim line As String = r.ReadLine()
                        Do Until line Is Nothing OrElse line.StartsWith("QUIT")
                            If line.StartsWith("DATA") Then
                                w.WriteLine("354 go on")
                                Dim data As New Text.StringBuilder
                                line = r.ReadLine()
                                Do Until line = "."
                                    data.Append(line).Append(vbCrLf)
                                    line = r.ReadLine()
                                Loop
                                Messages.Add(data.ToString())
                            End If
                            w.WriteLine("250 ok")
                            line = r.ReadLine()
                        Loop
                        w.WriteLine("221 bye")
                    End Using
                Loop
            Catch ex As Exception
                ' Dispose stopped the listener.
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub

    End Class

End Class
