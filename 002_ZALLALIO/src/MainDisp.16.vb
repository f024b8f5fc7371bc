' Runs the form's timer-driven communication cycle with up to 95 units addressed 0 to 94, starts
' and stops trace and logging on the shared chart, and edits the chart's high scale. Timer1_Timer
' moves CommState through a fixed order: 3 identifies a unit and goes to 4, 4 saves the Devicechk
' table to Devicechk.dat and goes to 7, 5 and 6 write settings or read PID values and go on to 3
' or 7, and 7 polls one unit per tick in round robin. Devicechk is the shared state that the other
' methods read. In it, 1 marks a verified unit, 0 marks none, and -1 marks a failed check.
' TraceSet and LoggingSet both use TimerChart and the PictureBox1 grid, so each one stops the
' timer only when the other mode is idle.
Option Strict Off
Option Explicit On

Imports Shinkocomm
Imports BarGraphLibrary

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

#Region "タイマー処理"
    ''' <summary>
    ''' Each tick handles only the step that CommState names, so one unit exchange happens per tick
    ''' and the form stays responsive between exchanges. ReDevNo is the unit being polled and ReadNo
    ''' selects which READPARACOM entry ReadPara uses. Both are advanced only in state 7.
    ''' </summary>
    Private Sub Timer1_Timer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ReadFN As String
        Dim TYdata As String 'Ver.2.4.0.0
        Dim K As Integer
        Dim NP As Integer
        Dim Filenumber As Integer
        Dim attr As FileAttribute 'Ver2.2.2.4
        Dim attrNew As FileAttribute
        Select Case CommState
            Case 3
                ReadState = 0
                Dim SCh As String
                ' The settings block is skipped while the error group box on SubDisp_Set is
                ' visible. The identity check below still runs in that case.
                If SubDisp_Set.GrbErr.Visible = False Then
                    ' The unit address is sent as one character, offset by 32, so addresses 0 to
                    ' 94 map to characters 32 to 126. For example, unit 5 is sent as Chr(37).
                    SCh = Chr(32 + ReDevNo)
                    TYdata = STDCom.RWcomm(SCh, " ", "P", "007F", "0001", CShort(3))

                    ReadDisp.Show()
                    ReadDisp.Refresh() 'Ver2.2.2
                    SubDisp_Set.Enabled = False
                    datachangeflg = True
                    NP = 1
                    K = 0
                    ' Only a unit already marked 1 gets its full settings re-read. The progress
                    ' form stays shown and SubDisp_Set stays disabled until every display refresh
                    ' below has finished.
                    If Devicechk(SetDevNo) = 1 Then
                        Setdata_read(SetDevNo, NP, K, True)
                    End If
                    ' The scale and range check on the sub form are refreshed only when that form
                    ' is loaded and is showing the same unit.
                    If Subdisp_SetFormLoad = True Then
                        If SetDevNo = SelCh3 Then
                            SubDisp_Set.ScaleDisp()
                            RangesChkTest(SelCh3)
                        End If
                    End If
                    ScaleDisp()
                    'Ver2.8.0.1
                    TaneiN(SelCh, LblTs, 1, LblTani, LblTani2)
                    CH1Display()
                    CH2Display()
                    OtherDisplay()
                    SubDisp_Set.Enabled = True
                    ReadDisp.Close()
                End If
                ' Reads address 0000 from ReDevNo and parses its first data field as hexadecimal
                ' into RD_PRS_number. This value decides the Devicechk entry.
                SCh = Chr(32 + ReDevNo)
                TYdata = STDCom.RWcomm(SCh, " ", " ", "0000", "", CShort(3))
                RD_PRS_number = Val("&H" & STDCom.GetNData(TYdata, 1))
                ' Only the value 1526 leads on to the version read. Zero means no reply, and that
                ' becomes 0, or -1 when DevFlg is set. Any other value is reported and marked -1.
                If RD_PRS_number = 1526 Then
                    SCh = Chr(32 + ReDevNo)
                    TYdata = STDCom.RWcomm(SCh, " ", " ", "00A0", "", CShort(3))
                    'Ver2.2.2.0
                    RD_VER_number(ReDevNo) = Val("&H" & Mid(STDCom.GetNData(TYdata, 1), 1, 2))
                    RD_RVER_number(ReDevNo) = Val("&H" & Mid(STDCom.GetNData(TYdata, 1), 3, 2))
                    ' Versions 1, 2 and 3 are accepted as verified. Any other version beeps twice,
                    ' shows a message containing the address, and marks the unit -1 so that
                    ' polling does not treat it as verified.
                    If RD_VER_number(ReDevNo) = 1 Or RD_VER_number(ReDevNo) = 2 Or RD_VER_number(ReDevNo) = 3 Then
                        ReadFN = Dir("Devicechk.dat", vbNormal) 'Ver252
                        Devicechk(ReDevNo) = 1
                    Else
                        Beep()
                        Beep()
                        'Ver2.5.1.4
                        ReadFN = CStr(MsgBox(My.Resources.msg016 & Str(ReDevNo) + My.Resources.msg013, , My.Resources.msg007))
                        Devicechk(ReDevNo) = -1
                    End If
                    'Ver2.2.2
                Else
                    If RD_PRS_number = 0 Then
                        If DevFlg = True Then
                            Devicechk(ReDevNo) = -1
                        Else
                            Devicechk(ReDevNo) = 0
                        End If
                    Else
                        Beep()
                        Beep()
                        'Ver2.5.1.4
                        ReadFN = CStr(MsgBox(My.Resources.msg016 & Str(ReDevNo) + My.Resources.msg014, , My.Resources.msg007))
                        'Overrange
                        Devicechk(ReDevNo) = -1
                    End If
                End If
                ' Every outcome of the identity check goes to state 4, so the result is saved to
                ' disk before normal polling resumes.
                CommState = 4
            Case 4
                ' attr is never assigned, so attrNew is zero. SetAttributes therefore clears every
                ' attribute, including read-only, so that FileOpen can overwrite the file.
                If System.IO.File.Exists("Devicechk.dat") = True Then
                    attrNew = attr And Not vbReadOnly 'Ver2.2.2.4
                    System.IO.File.SetAttributes("Devicechk.dat", attrNew) 'Ver2.2.2.4-----------------
                End If
                Filenumber = FreeFile()
                FileOpen(Filenumber, "Devicechk.dat", OpenMode.Output)
                ' Writes exactly 95 lines, one Devicechk value per address from 0 to 94, in
                ' address order. Any reader of Devicechk.dat must expect this layout.
                For K = 0 To 94
                    WriteLine(Filenumber, Devicechk(K)) '不揮発性メモリーに記録します。
                Next K
                FileClose(Filenumber)
                ' The file is set back to read-only after each save. The next save has to clear
                ' that attribute first, as done above.
                System.IO.File.SetAttributes("Devicechk.dat", IO.FileAttributes.ReadOnly) 'Ver2.2.2.4-----------------
                CommState = 7
            ' After SetPara writes the setting, SetNo 16 or 81 starts a fresh identity and
            ' settings read through state 3. If SetReadFlg is still set for those numbers,
            ' CommState stays 5 and SetPara runs again on the next tick.
            Case 5
                'Ver2.5.2.0
                SetPara(SetDevNo, -1, 0)
                'Ver2.5.3.1
                If SetNo = 16 Or SetNo = 81 Then
                    ' Any other setting goes straight back to polling. It marks the data changed
                    ' and rechecks the ranges of the unit that was written.
                    If SetReadFlg = False Then
                        CommState = 3
                    End If
                Else
                    CommState = 7
                    datachangeflg = True
                    RangesChkTest(SetDevNo)
                End If
            ' Reads PID values for SelchPIDREAD once, then returns to polling.
            Case 6
                ReadPID(SelchPIDREAD)
                CommState = 7
            ' Polls the current unit. A verified unit whose first data has not yet been taken gets
            ' a full settings read first. Any nonzero unit, including one marked -1, then gets the
            ' ReadPara call.
            Case 7
                WaitData = 0 'Ver2.0.0.2 Show()のタイミングが少し遅くなったため
                ToolStripStatusLabel1.BackColor = Color.Orange 'Ver2.0.0.5
                ' First reading of a verified unit, unless a read of settings is already running. If
                ' the combo box shows this unit or is empty, its settings are read in full behind
                ' the progress form; otherwise StartdataRead is used.
                If Devicechk(ReDevNo) = 1 And FirstData(ReDevNo) = 0 And SetReadFlg = False Then 'Ver2.1.1 ==>1
                    If CmbCH.Text = Chname(ReDevNo) Or CmbCH.Text = Nothing Then
                        ReadState = 0
                        ReadDisp.Show()
                        ReadDisp.Refresh() 'Ver2.2.2
                        SubDisp_Set.Enabled = False
                        NP = 1
                        K = 0
                        Setdata_read(ReDevNo, NP, K, True)
                        ScaleDisp()
                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()
                        datachangeflg = True
                    Else
                        StartdataRead(ReDevNo)
                    End If
                    ReadPara(ReDevNo, ReadNo)	'データ取り込み
                Else
                    ' A unit marked 0 is never read. Only the round-robin step below moves past
                    ' it.
                    If Devicechk(ReDevNo) <> 0 Then
                        ReadPara(ReDevNo, ReadNo)	'データ取り込み
                    End If
                End If
                'ver2.6.0.0 =========>
                If TracePowerAcessflg(ReDevNo) = 1 And Power_warmup_go_rflg(ReDevNo) = True Then
                    ' The six extra reads happen only while trace or logging is running. The
                    ' pending flag is cleared either way, so the reads happen at most once per
                    ' request.
                    If TraceStartflg = True Or LogStartflg = True Then
                        Setdata_read1Com(ReDevNo, 112) 'ver2.6.0.0
                        Setdata_read1Com(ReDevNo, 119) 'ver2.6.0.0
                        Setdata_read1Com(ReDevNo, 114) 'ver2.6.0.0
                        Setdata_read1Com(ReDevNo, 121) 'ver2.6.0.0
                        Setdata_read1Com(ReDevNo, 113) 'ver2.6.0.0
                        Setdata_read1Com(ReDevNo, 120) 'ver2.6.0.0
                    End If
                    Power_warmup_go_rflg(ReDevNo) = False
                End If
                ' Elapsed milliseconds since Timer1_Com_count are found with 32-bit wraparound.
                ' For example, now=100 and count=4294967000 give (100-4294967000+4294967296) Mod
                ' 4294967296 = 396. Only a gap above 5000 ms on a present unit requests the extra
                ' reads.
                If Devicechk(ReDevNo) > 0 And (timeGetTime() - Timer1_Com_count(ReDevNo) + 4294967296.0#) Mod 4294967296.0# > 5000 Then
                    TracePowerAcessflg(ReDevNo) = 1
                Else
                    ' Otherwise the cached extra trace values for this unit are reset to zero.
                    TraceExPV1(ReDevNo) = 0
                    TraceExSV1(ReDevNo) = 0
                    TraceExMV1(ReDevNo) = 0
                    TraceExPV2(ReDevNo) = 0
                    TraceExSV2(ReDevNo) = 0
                    TraceExMV2(ReDevNo) = 0
                End If
                'ver2.6.0.0<=========ここまで
                If CommState <> 3 Then
                    ' Moves to the next address whose Devicechk entry is nonzero. For example,
                    ' with units only at 3 and 7, the poll goes from 3 to 7, and from 7 it runs
                    ' past 94.
                    Do
                        ReDevNo = ReDevNo + 1
                    Loop Until (Devicechk(ReDevNo) <> 0) Or ReDevNo > 94
                    ' After the wrap, address 0 is visited next whether or not it is present.
                    ' ReadNo then moves to the next parameter group and wraps to 0 after
                    ' READPARACOM's last index.
                    If ReDevNo > 94 Then
                        ReDevNo = 0
                        ReadNo = ReadNo + 1
                        If ReadNo > READPARACOM.GetUpperBound(0) Then ReadNo = 0
                    End If
                End If
        End Select
    End Sub
#End Region
#Region "トレース・ロギング共通ルーチン"
    ''' <summary>
    ''' Sets addtim to the time of day, in seconds since midnight, when the next sample is due: now
    ''' plus the Lbl_T2 interval, wrapped once at 86400. At 23:59:50 (86390) with a 30 s interval,
    ''' addtim becomes 20, and timeflg2 records the wrap.
    ''' </summary>
    Public Sub Next_time_make() '毎秒できる処理
        Nextadd = CInt(Val(Lbl_T2.Text))
        nowtim_H = DateTime.Now.Hour
        nowtim_H = nowtim_H * 3600
        nowtim_M = DateTime.Now.Minute
        nowtim_M = nowtim_M * 60
        nowtim_S = DateTime.Now.Second
        nowtime = nowtim_H + nowtim_M + nowtim_S ''秒に変換
        addtim = nowtime + Nextadd
        ' The wrap flag must be taken before the subtraction, because afterwards addtim is always
        ' below 86400.
        timeflg2 = addtim > 86399
        If addtim > 86399 Then addtim = addtim - 86400 '86400
    End Sub
#End Region
#Region "トレース"
    ''' <summary>
    ''' Toggles trace. Start is allowed only when the button shows the start text and at least one
    ''' present unit has a channel selected. Otherwise it acts as stop when the button or the second
    ''' synchro setting asks for it.
    ''' </summary>
    Private Sub TraceSet()
        Dim PG As System.Drawing.Graphics = PictureBox1.CreateGraphics()
        Dim K As Integer
        Dim StartFlg As Boolean
        K = 0
        StartFlg = False
        If (TraceBtnflg = True Or Chart_Synchro = 1) And CmdTrace.Text = My.Resources.msg494 Then 'Ver2.4.0.0 "START"
            ' Scans the addresses in order and stops at the first present unit that has any
            ' selection. Units after that one are not visited by this loop.
            Do
                If Devicechk(K) = 1 Or Devicechk(K) = 2 Then 'Ver2.4.0.0 
                    If CH1PVCheck(K) = 1 Then
                        StartFlg = True
                    ElseIf CH1SVCheck(K) = 1 Then
                        StartFlg = True
                    ElseIf CH1MVCheck(K) = 1 Then
                        StartFlg = True
                    End If
                    ' The second CH1 MV selection counts only when MonCNTBLK1 equals 1. Otherwise
                    ' it is cleared, so a stale tick cannot start a trace.
                    If MonCNTBLK1(K) = 1 Then
                        '===================変更無効チェック 追記 2013.6.11 ==========================
                        If CH1MV2Check(K) = 1 Then
                            StartFlg = True
                        End If
                        '===================変更無効チェック 追記 2013.6.11 End ==========================
                    Else
                        CH1MV2Check(K) = 0
                    End If
                    '----1ch表示 2ch表示----
                    If (MonINBLK2(K) And &H4) = &H0 And (MonCNTBLK1(K) And &H1) = &H0 And (MonOUTBLK2(K) And &H1) = &H0 And (MonOPUSE(K) And -32768) <> -32768 And (MonOUTBLK2(K) And &H1) = &H0 _
                        Or (MonINBLK1(K) And &H1) = &H0 And (MonINBLK1(K) And &H2) = &H0 And (MonINBLK1(K) And &H4) = &H4 Then 'Ver2.1.4.2
                        ' The bit test is either all of the MonINBLK2, MonCNTBLK1, MonOUTBLK2 and
                        ' MonOPUSE conditions, or all three MonINBLK1 conditions. VB's And binds
                        ' tighter than Or. Only when it holds do the CH2 selections count toward
                        ' starting.
                        If CH2PVCheck(K) = 1 Then
                            StartFlg = True
                        ElseIf CH2SVCheck(K) = 1 Then
                            StartFlg = True
                        ElseIf CH2MVCheck(K) = 1 Then
                            StartFlg = True
                        End If
                    Else
                        ' When the bit test fails, the CH2 selections of this unit are cleared.
                        CH2PVCheck(K) = 0
                        CH2SVCheck(K) = 0
                        CH2MVCheck(K) = 0
                    End If
                    '-------------------------
                End If
                K = K + 1
            Loop Until StartFlg = True Or K > 94
            If StartFlg = True Then
                TraceStartflg = True
                Xcount = 0
                Dotcount = 0
                GroupYScal.Enabled = False
                GroupXScal.Enabled = False
                GroupChart.Enabled = False
                GroupChart2.Enabled = False
                CkbSynchro.Enabled = False '追記  プログラマ 2013/11/22
                CkbSynchro2.Enabled = False '追記  プログラマ 2013/11/22
                CmdTrace.Text = My.Resources.msg495 'Ver2.4.0.0 "STOP"
                LblTraceMsg.Text = My.Resources.Tracemsg001 'Ver2.4.0.0 追記  プログラマ 2013/11/22
                ToolStripStatusLabel3.Text = My.Resources.Tracemsg001 'Ver2.4.0.0 追記  プログラマ 2013/11/22
                ' The seven restart flags are raised so that the chart drawing starts fresh lines
                ' instead of joining to old points.
                restartflg1 = True '追記  プログラマ 2013/11/22
                restartflg2 = True '追記  プログラマ 2013/11/22
                restartflg3 = True '追記  プログラマ 2013/11/22
                restartflg4 = True '追記  プログラマ 2013/11/22
                restartflg5 = True '追記  プログラマ 2013/11/22
                restartflg6 = True '追記  プログラマ 2013/11/22
                restartflg7 = True '追記  プログラマ 2013/11/22
                ' Redraws the grid on a white chart. Horizontal lines are placed every 250/Chart_Y
                ' pixels, and nine vertical lines every 70 pixels.
                PG.Clear(System.Drawing.Color.White)
                Dim L As Integer = CInt(Val(Chart_Y))
                ' For example, Chart_Y=5 runs L from 50 to 200 in steps of 50, which draws 4 lines
                ' at 50, 100, 150 and 200 pixels above the bottom.
                For L = CInt(250 / Val(Chart_Y)) To CInt(Int(250 / Val(Chart_Y) * (Val(Chart_Y) - 1))) Step CInt(Int(250 / Val(Chart_Y))) '20件 Step250/件数
                    PG.DrawLine(System.Drawing.Pens.Silver, 0, PictureBox1.Size.Height - L, 700, PictureBox1.Size.Height - L)
                Next
                For L = 1 To 9
                    PG.DrawLine(System.Drawing.Pens.Silver, L * 70, 0, L * 70, 250)
                Next
                Xcount = 0
                Dotcount = 0
                ' The first sample time is set just before TimerChart is enabled, so it is counted
                ' from the moment the trace starts.
                Next_time_make()
                TimerChart.Enabled = True
            Else
                MsgBox(My.Resources.Tracemsg003)
            End If
        ElseIf TraceBtnflg = True Or Chart_Synchro2 = 1 Then
            TraceStartflg = False
            CmdTrace.Text = My.Resources.msg494 'Ver2.4.0.0 "START"
            LblTraceMsg.Text = My.Resources.Tracemsg004 'Ver2.4.0.0 追記  プログラマ 2013/11/22
            ToolStripStatusLabel3.Text = My.Resources.Tracemsg004 'Ver2.4.0.0 追記  プログラマ 2013/11/22
            If LogStartflg = False Then
                GroupYScal.Enabled = True
                GroupXScal.Enabled = True
                GroupChart.Enabled = True
                GroupChart2.Enabled = True
                CkbSynchro.Enabled = True '追記  プログラマ 2013/11/22
                CkbSynchro2.Enabled = True '追記  プログラマ 2013/11/22
                If TimerChart.Enabled = True Then TimerChart.Enabled = False
            End If
        End If
        PG.Dispose()
        '---2chタンクが空いている場合はOFFとする----
        For K = 0 To 94
            ' Every unit not marked 1 or 2 has all of its channel selections cleared, whether
            ' trace was started or not.
            If Devicechk(K) = 1 Or Devicechk(K) = 2 Then
            Else
                CH1PVCheck(K) = 0
                CH1SVCheck(K) = 0
                CH1MVCheck(K) = 0
                '========================================================================== 変更無効チェック 追記 2013.6.11 
                CH1MV2Check(K) = 0
                '========================================================================== 変更無効チェック 追記 2013.6.11 
                CH2PVCheck(K) = 0
                CH2SVCheck(K) = 0
                CH2MVCheck(K) = 0
            End If
        Next
    End Sub
#End Region
#Region "ロギング"
    ''' <summary>
    ''' Toggles logging in the same way as TraceSet. Here the second CH1 MV selection depends on bit
    ''' &amp;H100 of MonOPUSE, and the chart is shared with a running trace.
    ''' </summary>
    Private Sub LoggingSet()
        Dim PG As System.Drawing.Graphics = PictureBox1.CreateGraphics()
        Dim K As Integer
        Dim StartFlg As Boolean
        K = 0
        StartFlg = False
        ' Nextadd is set here as well, because Next_time_make is skipped when TimerChart is
        ' already running or synchro is off.
        Nextadd = CInt(Val(Lbl_T2.Text))
        If (LogBtnflg = True Or Chart_Synchro = 1) And CmdLogging.Text = My.Resources.msg496 Then '追記  プログラマ 2013/11/22 'Ver2.4.0.0 "START"
            Do
                If Devicechk(K) = 1 Or Devicechk(K) = 2 Then 'Ver2.4.0.0 
                    If CH1PVCheck(K) = 1 Then
                        StartFlg = True
                    ElseIf CH1SVCheck(K) = 1 Then
                        StartFlg = True
                    ElseIf CH1MVCheck(K) = 1 Then
                        StartFlg = True
                    End If
                    ' The second CH1 MV selection counts only when MonOPUSE has bit &H100 set.
                    ' Otherwise it is cleared.
                    If (MonOPUSE(K) And &H100) = &H100 Then
                        '===================変更無効チェック 追記 2013.6.11 ==========================
                        If CH1MV2Check(K) = 1 Then
                            StartFlg = True
                        End If
                        '===================変更無効チェック 追記 2013.6.11 End ==========================
                    Else
                        CH1MV2Check(K) = 0
                    End If
                    '----1ch表示 2ch表示----
                    If (MonINBLK2(K) And &H4) = &H0 And (MonCNTBLK1(K) And &H1) = &H0 And (MonOUTBLK2(K) And &H1) = &H0 And (MonOPUSE(K) And -32768) <> -32768 And (MonOUTBLK2(K) And &H1) = &H0 _
                        Or (MonINBLK1(K) And &H1) = &H0 And (MonINBLK1(K) And &H2) = &H0 And (MonINBLK1(K) And &H4) = &H4 Then 'Ver2.1.4.2
                        If CH2PVCheck(K) = 1 Then
                            StartFlg = True
                        ElseIf CH2SVCheck(K) = 1 Then
                            StartFlg = True
                        ElseIf CH2MVCheck(K) = 1 Then
                            StartFlg = True
                        End If
                    Else
                        CH2PVCheck(K) = 0
                        CH2SVCheck(K) = 0
                        CH2MVCheck(K) = 0
                    End If
                    '-------------------------
                End If
                K = K + 1
            Loop Until StartFlg = True Or K > 94
            If StartFlg = True Then
                LogStartflg = True
                ' LogFileflg is reset on each start.
                LogFileflg = False
                GroupYScal.Enabled = False
                GroupXScal.Enabled = False
                GroupChart.Enabled = False
                GroupChart2.Enabled = False
                CkbSynchro.Enabled = False '追記  プログラマ 2013/11/22
                CkbSynchro2.Enabled = False '追記  プログラマ 2013/11/22
                CmdLogging.Text = My.Resources.msg497 'Ver2.4.0.0 "STOP"
                LblLogMsg.Text = My.Resources.Tracemsg002 'Ver2.4.0.0 追記  プログラマ 2013/11/22
                ToolStripStatusLabel4.Text = My.Resources.Tracemsg002 'Ver2.4.0.0 追記  プログラマ 2013/11/22
                ' If trace already has TimerChart running, logging joins it without redrawing the
                ' grid or resetting the counters.
                If TimerChart.Enabled = True Then
                Else
                    ' The chart is cleared and the timing restarted only when a synchro box is
                    ' checked. Otherwise logging just enables TimerChart.
                    If CkbSynchro.Checked = True Or CkbSynchro2.Checked = True Then
                        PG.Clear(System.Drawing.Color.White)
                        Dim L As Integer = CInt(Val(Chart_Y))
                        For L = CInt(250 / Val(Chart_Y)) To CInt(Int(250 / Val(Chart_Y) * (Val(Chart_Y) - 1))) Step CInt(Int(250 / Val(Chart_Y))) '20件 Step250/件数
                            PG.DrawLine(System.Drawing.Pens.Silver, 0, PictureBox1.Size.Height - L, 700, PictureBox1.Size.Height - L)
                        Next
                        For L = 1 To 9
                            PG.DrawLine(System.Drawing.Pens.Silver, L * 70, 0, L * 70, 250)
                        Next
                        Xcount = 0
                        Dotcount = 0
                        restartflg1 = True '追記  プログラマ 2013/11/22
                        restartflg2 = True '追記  プログラマ 2013/11/22
                        restartflg3 = True '追記  プログラマ 2013/11/22
                        restartflg4 = True '追記  プログラマ 2013/11/22
                        restartflg5 = True '追記  プログラマ 2013/11/22
                        restartflg6 = True '追記  プログラマ 2013/11/22
                        restartflg7 = True '追記  プログラマ 2013/11/22
                        Next_time_make() '追記  プログラマ 2013/11/22
                    End If
                    TimerChart.Enabled = True
                End If
            Else
                MsgBox(My.Resources.Tracemsg012)
            End If
        ElseIf LogBtnflg = True Or Chart_Synchro2 = 1 Then
            LogStartflg = False
            CmdLogging.Text = My.Resources.msg496 'Ver2.4.0.0 "START"
            LblLogMsg.Text = My.Resources.Tracemsg005 'Ver2.4.0.0 追記  プログラマ 2013/11/22
            ToolStripStatusLabel4.Text = My.Resources.Tracemsg005 'Ver2.4.0.0 追記  プログラマ 2013/11/22
            If TraceStartflg = False Then
                GroupYScal.Enabled = True
                GroupXScal.Enabled = True
                GroupChart.Enabled = True
                GroupChart2.Enabled = True
                CkbSynchro.Enabled = True '追記  プログラマ 2013/11/22
                CkbSynchro2.Enabled = True '追記  プログラマ 2013/11/22
                If TimerChart.Enabled = True Then TimerChart.Enabled = False
            End If
        End If
        PG.Dispose()
        '---2chタンクが空いている場合はOFFとする----
        For K = 0 To 94
            ' Unit selections are cleared for every address not marked 1 or 2, just as TraceSet
            ' does.
            If Devicechk(K) = 1 Or Devicechk(K) = 2 Then
            Else
                CH1PVCheck(K) = 0
                CH1SVCheck(K) = 0
                CH1MVCheck(K) = 0
                '========================================================================== 変更無効チェック 追記 2013.6.11 
                CH1MV2Check(K) = 0
                '========================================================================== 変更無効チェック 追記 2013.6.11 
                CH2PVCheck(K) = 0
                CH2SVCheck(K) = 0
                CH2MVCheck(K) = 0
            End If
        Next
    End Sub
#End Region
#Region "スケール設定"
    ''' <summary>
    ''' Edits the chart's high scale through SettingDisp1, applies it, and saves all seven chart
    ''' settings unless the program is in demo mode.
    ''' </summary>
    Private Sub Cmd_SH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_SH.Click
        Dim U As Integer
        Dim intLowLimit As Integer
        Dim attr As FileAttribute
        Dim attrNew As FileAttribute
        Beep()
        ' The old high and low values are kept before the dialog opens, so other code can compare
        ' them or restore them.
        OldChtSH = CShort(Val(Lbl_High1.Text))
        OldChtSL = CShort(Val(Lbl_Low1.Text))
        setflgSH = 0
        SettingDisp1.DispSetdata.Text = ""
        SettingDisp1.ChangeData.Text = ""
        SettingDisp1.Label2.Text = Lbl_High1.Text 'Ver2.3.0.4
        ' The allowed range starts one above the current low scale. For example, a low of 0 gives
        ' a range of 1 to 9999, so the high always stays above the low.
        intLowLimit = CInt(Val(Lbl_Low1.Text) + 1)
        SettingDisp1.Label4.Text = Format(intLowLimit, "") + " to 9999"
        High_lim = 9999
        Low_lim = CShort(intLowLimit)
        Try
            SettingDisp1.ShowDialog()
        Finally
            ' The default form instance is disposed after each use, so the next access to
            ' My.Forms.SettingDisp1 creates a fresh dialog.
            If My.Forms.SettingDisp1 IsNot Nothing Then
                My.Forms.SettingDisp1.Dispose()
            End If
        End Try
        ' The new high is read back from Lbl_High1 after the dialog closes. Dotcount is reset so
        ' the chart redraws on the new scale.
        Chart_YSH = CShort(Val(Lbl_High1.Text))
        Dotcount = 0
        ScaleSet()
        If Demoflg = False Then
            If System.IO.File.Exists("WCLChart.dat") = True Then
                ' attr is never assigned, so this clears every attribute, including read-only,
                ' before the file is rewritten.
                attrNew = attr And Not vbReadOnly 'Ver2.2.2.4
                System.IO.File.SetAttributes("WCLChart.dat", attrNew) 'Ver2.2.2.4-----------------
            End If
            U = FreeFile()
            FileOpen(U, "WCLChart.dat", OpenMode.Output)
            ' The seven values are written in a fixed order, and that order is the layout of
            ' WCLChart.dat. Any reader must take them in the same order.
            Write(U, Chart_Xmode)
            Write(U, Chart_Xtime)
            Write(U, Chart_YSH)
            Write(U, Chart_YSL)
            Write(U, Chart_Y)
            Write(U, Chart_Synchro) 'Ver2.2.2.2 
            Write(U, Chart_Synchro2) 'Ver2.2.2.2 
            FileClose(U)
            System.IO.File.SetAttributes("WCLChart.dat", IO.FileAttributes.ReadOnly) 'Ver2.2.2.4-----------------
        End If

    End Sub
#End Region

End Class
