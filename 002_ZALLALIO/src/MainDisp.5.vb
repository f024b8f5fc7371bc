' Reads one parameter area from a device and routes the reply into per-device state and the form's
' display. ReadPara turns a read number into a memory area index and narrows it by the device's
' version number and option bits. It then sends the zero-padded hex address through Sendcomm and
' branches on the first reply character. Arrays indexed by DevNo (ErrSW, Devicechk, Dummy_flg and
' the update flags) carry status between calls, so each error is written to history once until a
' good reply clears it. The main error panel and SubDisp_Set change only when DevNo is the channel
' selected there.
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '---<< Comm perameter >>--------------------------------------------------

    Public Sub ReadPara(ByVal DevNo As Integer, ByVal ReNo As Integer)
        Dim comend As String = ""
        Dim chrno As Short = 0
        Dim Comadr As Short  '---<<メモリエリア>>-------------------------
        Dim Revalue As String = Nothing '---<<送られてきたデータ >>--------
        Dim ReadAnswer As String


        '
        STDCom.EventsCheck = True
        ' READPARACOM maps ReNo to an index into CommandAdr, and the Select below may swap that
        ' index for another depending on the device.
        Comadr = READPARACOM(ReNo) '--< ﾒﾓﾘｴﾘｱｾｯﾄ >--
        Select Case Comadr
            '==<< パラメータ制御 >>==============================
            Case 136
                ' Devices whose RD_VER_number is below 3 read area 112 instead of 136, and area
                ' 119 instead of 137.
                If RD_VER_number(DevNo) < 3 Then
                    Comadr = 112
                End If
            Case 137
                If RD_VER_number(DevNo) < 3 Then
                    Comadr = 119
                End If
            Case 116
                ' MonOPUSE bits gate areas. Bit 1 is needed for 116 and bit 8 for 123. 117 needs
                ' both bits 1 and 4, and 124 needs both bits 8 and 32; otherwise they fall back to
                ' 112 or 119.
                If (MonOPUSE(DevNo) And 1) = 0 Then Comadr = 136
            Case 123
                If (MonOPUSE(DevNo) And 8) = 0 Then Comadr = 137
            Case 117
                If ((MonOPUSE(DevNo) And 1) = 0) Or ((MonOPUSE(DevNo) And 4) = 0) Then
                    Comadr = 112
                End If
            Case 124
                If ((MonOPUSE(DevNo) And 8) = 0) Or ((MonOPUSE(DevNo) And 32) = 0) Then
                    Comadr = 119
                End If
            Case 118 '---<<設定偏差１　サブゾーン>>-----------
                If DiffFlg(DevNo, 1) = False Then Comadr = 115
            Case 125 '---<<設定偏差２　サブゾーン>>-----------
                If DiffFlg(DevNo, 2) = False Then Comadr = 122
        End Select
        ' Repeated after the Select because 116 and 123 can be turned into 136 or 137 above. For
        ' example, with area 116, bit 1 clear and version 2, the index goes 116 → 136 → 112.
        If Comadr = 136 And RD_VER_number(DevNo) < 3 Then Comadr = 112
        If Comadr = 137 And RD_VER_number(DevNo) < 3 Then Comadr = 119

        ' Prefixes four zeros and keeps the last four characters, so a CommandAdr of &H83 gives
        ' "0083", which the last check in this method looks for.
        comend = Strings.Right("0000" & Hex(CommandAdr(Comadr)), 4)

        '---< COM開始 CT >---------------------------------------------
        STDCom.EventsCheck = True '--< 2016.11.15 COMメモリ張り付き漏電対策 >--

        '---<< COM送信 CT >>------------------------------------------------------
        Dim comcmd As Integer

        ' Command kind 3 is sent only when the previous read of this device got a good reply;
        ' after a failure, or before any read, kind 1 is sent.
        If Devicechk(DevNo) = 1 Then
            comcmd = 3
        Else
            comcmd = 1
        End If


        ' The address character is Chr(&H20 + DevNo), offset from a space by the device number.
        ReadAnswer = Sendcomm(Chr(&H20 + DevNo), " ", " ", comend, "", comcmd) 'Adr=｢#@ABC...｣の順番
        Commstopflg = False

        '---<< 応答 CT >>--------------------------------------------
        Select Case Mid(ReadAnswer, 1, 1) '--<< 4/7<->1 >>-----
            ' ACK (6) is the only reply that marks the device good.
            Case Chr(6) '---<<正常 CT応答>>---------------
                ' Clears every error latch from DOWN (15, since DOWN + 6 is slot 21) to 23, so a
                ' later fault is logged to history again.
                For chrno = DOWN To 23
                    ErrSW(DevNo, chrno) = 0
                Next chrno
                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BackColor = Color.White
                ToolStripStatusLabel1.Text = "OK"
                ' ReadDataSet gets the final Comadr, the area actually requested, not the one
                ' READPARACOM returned.
                ReadDataSet(DevNo, ReadAnswer, Comadr)
                If SelCh = DevNo Then
                    GrbErr1.Visible = False
                    GroupBox2.Visible = True
                    TabControl3.Visible = True
                End If

                If SelCh3 = DevNo Then
                    SubDisp_Set.GrbErr.Visible = False
                    SubDisp_Set.TabControl1.Visible = True
                End If

                ' Setting 1 makes the next read use command kind 3 and skips the MainDisplay
                ' refresh that the failure branches make when the device is already failed.
                Devicechk(DevNo) = 1
                Dummy_flg(DevNo) = False

            Case Chr(21) '---<<異常 CT応答>>---------------
                ' NAK (21) carries an error code in the third character. Codes 1 to 5 go to
                ' latches 16 to 20 and history entries 36 to 40.
                If Mid(ReadAnswer, 3, 1) = "1" Then
                    If ErrSW(DevNo, 16) = 0 Then
                        HistoryWrite(DevNo, 36)
                        ErrSW(DevNo, 16) = 1
                    End If
                ElseIf Mid(ReadAnswer, 3, 1) = "2" Then
                    If ErrSW(DevNo, 17) = 0 Then
                        HistoryWrite(DevNo, 37)
                        ErrSW(DevNo, 17) = 1
                    End If
                ElseIf Mid(ReadAnswer, 3, 1) = "3" Then
                    If ErrSW(DevNo, 18) = 0 Then
                        HistoryWrite(DevNo, 38)
                        ErrSW(DevNo, 18) = 1
                    End If
                ElseIf Mid(ReadAnswer, 3, 1) = "4" Then
                    If ErrSW(DevNo, 19) = 0 Then
                        HistoryWrite(DevNo, 39)
                        ErrSW(DevNo, 19) = 1
                    End If
                ElseIf Mid(ReadAnswer, 3, 1) = "5" Then
                    If ErrSW(DevNo, 20) = 0 Then
                        HistoryWrite(DevNo, 40)
                        ErrSW(DevNo, 20) = 1
                    End If
                Else
                    ' DOWN + 6 is slot 21, a flag of its own, so this entry and the code "5" entry
                    ' are each written once until a good reply.
                    If ErrSW(DevNo, DOWN + 6) = 0 Then
                        HistoryWrite(DevNo, 41)
                        ErrSW(DevNo, DOWN + 6) = 1
                    End If
                End If

                MainDisplay()

                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BackColor = Color.White
                ToolStripStatusLabel1.Text = "NG"
                ' This check runs before Devicechk is set to -1 below, so it fires only when the
                ' device had already failed on an earlier read.
                If Devicechk(DevNo) = -1 Then MainDisplay()
                If SelCh = DevNo Then
                    GrbErr1.Visible = True
                    LblErr.Text = My.Resources.msg492
                    LblErr.BackColor = Color.Red
                    GroupBox2.Visible = False
                    TabControl3.Visible = False
                End If

                If SelCh3 = DevNo Then
                    SubDisp_Set.GrbErr.Visible = True
                    SubDisp_Set.Label2.Text = My.Resources.msg492
                    SubDisp_Set.Label2.BackColor = Color.Red
                    SubDisp_Set.TabControl1.Visible = False
                End If

                ' Marks the device failed, which also switches the next send to command kind 1.
                Devicechk(DevNo) = -1
                Dummy_flg(DevNo) = False

            ' ESC (27) is handled as no reply and is latched in slot DOWN with history entry 35.
            Case Chr(27) '---<<無応答>>--------------------------
                If ErrSW(DevNo, DOWN) = 0 Then
                    HistoryWrite(DevNo, 35)
                    ErrSW(DevNo, DOWN) = 1
                End If

                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BackColor = Color.White
                ToolStripStatusLabel1.Text = "NG"
                If Devicechk(DevNo) = -1 Then MainDisplay()
                If SelCh = DevNo Then
                    GrbErr1.Visible = True
                    LblErr.Text = My.Resources.msg492
                    LblErr.BackColor = Color.Red
                    GroupBox2.Visible = False
                    TabControl3.Visible = False
                End If

                If SelCh3 = DevNo Then
                    SubDisp_Set.GrbErr.Visible = True
                    SubDisp_Set.Label2.Text = My.Resources.msg492
                    SubDisp_Set.Label2.BackColor = Color.Red
                    SubDisp_Set.TabControl1.Visible = False
                End If

                Devicechk(DevNo) = -1
                Dummy_flg(DevNo) = False

            ' For an empty reply, history entry 41 is latched on slot DOWN + 7, separate from
            ' NAK's slot DOWN + 6, so each path logs it once.
            Case "" '---<< COMステータスNG >>----------------------
                If ErrSW(DevNo, DOWN + 7) = 0 Then
                    HistoryWrite(DevNo, 41)
                    ErrSW(DevNo, DOWN + 7) = 1
                End If

                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BackColor = Color.White
                ToolStripStatusLabel1.Text = "NG"
                If Devicechk(DevNo) = -1 Then MainDisplay()
                If SelCh = DevNo Then
                    GrbErr1.Visible = True
                    LblErr.Text = My.Resources.msg492
                    LblErr.BackColor = Color.Red
                    GroupBox2.Visible = False
                    TabControl3.Visible = False
                End If

                If SelCh3 = DevNo Then
                    SubDisp_Set.GrbErr.Visible = True
                    SubDisp_Set.Label2.Text = My.Resources.msg492
                    SubDisp_Set.Label2.BackColor = Color.Red
                    SubDisp_Set.TabControl1.Visible = False
                End If

                Devicechk(DevNo) = -1
                ' This is the only branch that sets Dummy_flg True. It also raises Power_flg and
                ' stamps Timer1_Com_count with timeGetTime in milliseconds.
                Dummy_flg(DevNo) = True
                Power_flg(DevNo) = True
                Timer1_Com_count(DevNo) = timeGetTime
                TracePowerAcessflg(DevNo) = -1

            ' Any other first character is handled like an empty reply but leaves the power and
            ' timer state untouched.
            Case Else
                If ErrSW(DevNo, DOWN + 7) = 0 Then
                    HistoryWrite(DevNo, 41)
                    ErrSW(DevNo, DOWN + 7) = 1
                End If

                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BackColor = Color.White
                ToolStripStatusLabel1.Text = "NG"
                If Devicechk(DevNo) = -1 Then MainDisplay()
                If SelCh = DevNo Then
                    GrbErr1.Visible = True
                    LblErr.Text = My.Resources.msg492
                    LblErr.BackColor = Color.Red
                    GroupBox2.Visible = False
                    TabControl3.Visible = False
                End If

                If SelCh3 = DevNo Then
                    SubDisp_Set.GrbErr.Visible = True
                    SubDisp_Set.Label2.Text = My.Resources.msg492
                    SubDisp_Set.Label2.BackColor = Color.Red
                    SubDisp_Set.TabControl1.Visible = False
                End If

                Devicechk(DevNo) = -1
                Dummy_flg(DevNo) = False


        End Select

        '---------------------------------------------------------
        If Devicechk(DevNo) = -1 Then '-----<< （－）なら項目ごと表示>>----------
            ' After any failed outcome, the update flags and counters for PV, SV and MV of both
            ' channels are cleared, so those values restart from zero after the device recovers.
            readdataset_updatePV1(DevNo) = False
            readdataset_updateSV1(DevNo) = False
            readdataset_updateMV1(DevNo) = False
            readdataset_updatePV2(DevNo) = False
            readdataset_updateSV2(DevNo) = False
            readdataset_updateMV2(DevNo) = False

            updateNo_PV1(DevNo) = 0
            updateNo_SV1(DevNo) = 0
            updateNo_MV1(DevNo) = 0
            updateNo_PV2(DevNo) = 0
            updateNo_SV2(DevNo) = 0
            updateNo_MV2(DevNo) = 0

        End If

        ' Runs after every outcome, good or failed, whenever the address sent was &H83 or &H93.
        If comend = "0083" Or comend = "0093" Then Call statecomchk(DevNo) '----< CT1-1/1-2動作状態モニタ >----------

    End Sub

End Class
