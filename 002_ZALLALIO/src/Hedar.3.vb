' Runs the startup conversation with up to 95 controllers on a serial line and loads their data
' into the module's arrays. communicate is a state machine: it waits for startup, loads command
' numbers and addresses from ComFile, then opens and probes the port through SetSpeed, which can
' fall back to setup dialogs. It then polls each address to build the Devicechk registry, reads
' full settings for the first registered device and reads start data for each one. Acknowledged
' replies (first character Chr(6)) are handed to ReadDataSet, and progress is counted in WaitData
' and shown on ReadDisp.WaitBar. In demo mode communication is skipped and fixed sample values are
' written instead.
Imports System.Threading.Thread
Imports Shinkocomm
Imports VB = Microsoft.VisualBasic

Partial Module Hedar

    '=========================================================
    '   コントローラーとの交信処理
    '=========================================================
    Sub communicate()

        Dim i As Integer
        Dim ndata As Short
        Dim setcnt As Integer
        Dim ReadFile As Integer
        Dim rtc As String
        Dim cntNo As Integer
        Dim chk As String

        ' Demo mode jumps past the whole state machine, so the port is never opened and Devicechk
        ' is used as it already stands.
        If Demoflg = True Then
            datachangeflg = True
            GoTo Demo
        End If
        'デモフラグが立っている場合進まない
        Dev1Flg = False

        Do

            ' CommState moves 0 → 1 → 2 → 4. State 1 repeats until SetSpeed returns "OK" or the
            ' program ends, and the loop leaves once state 4 is set.
            Select Case CommState

                Case 0

                    '起動確認ロード
                    Do
                        ' DoEvents keeps the UI responsive while another part of the program sets
                        ' StepEnd.
                        Application.DoEvents()
                    Loop Until StepEnd = True

                    CommState = 1

                    ReadFile = FreeFile()
                    FileOpen(ReadFile, ComFile, OpenMode.Input)
                    ' ComFile must hold AdrNo+1 pairs of command number and address, read in that
                    ' order; CommandAdr is later turned into the 4-digit hex command for each
                    ' read.
                    For i = 0 To AdrNo
                        Input(ReadFile, CommandNo(i))
                        Input(ReadFile, CommandAdr(i))
                    Next
                    i = 0
                    FileClose(ReadFile)


                Case 1
                    StepEnd = False
                    STDCom.EventsCheck = True

                    ' SetSpeed returns "" after either setup dialog. That falls to the Else
                    ' branch, so state 1 probes again with the new settings, DevFlg or AutoFlg.
                    rtc = SetSpeed()

                    If Demoflg Then GoTo Demo


                    If rtc = "OK" Then
                        CommState = 2
                    ElseIf rtc = "OpenNG" Then
                        MsgBox(My.Resources.msg041, MsgBoxStyle.Critical, My.Resources.msg007)
                        End
                    ElseIf rtc = "ElseNG" Then
                        MsgBox(My.Resources.msg045, MsgBoxStyle.Exclamation, My.Resources.msg007)
                        MsgBox(My.Resources.msg041, MsgBoxStyle.Critical, My.Resources.msg007)
                        End
                    Else
                        CommState = 1
                    End If

                Case 2
                    ReadState = 0
                    ReadDisp.Show()
                    ReadDisp.Refresh()
                    MainDisp.Enabled = False
                    SubDisp_Set.Enabled = False

                    datachangeflg = True

                    setcnt = 1   '全データ読込
                    cntNo = 0   'CPU内ENO
                    DevCnt = 0
                    i = 0

                    ReadDisp.WaitBar.Minimum = 0
                    ' With setcnt = 1 the maximum is 190 + AdrNo: 95 ticks from polling the
                    ' addresses, AdrNo from Setdata_read for the first device, and 95 from the
                    ' per-device start-data pass.
                    ReadDisp.WaitBar.Maximum = 95 + setcnt * AdrNo + 95

                    'メイングリッドバー初期化
                    For ndata = 0 To 20 Step 1
                        MainDispGrid(ndata) = True 'すべてonにする
                    Next ndata

                    'ALM2以降掃除
                    MainDispGrid(ALM2) = False
                    MainDispGrid(ALM3) = False
                    MainDispGrid(ALM4) = False

                    Do
                        '台帳立上がり時のコメント等
                        If DevFlg = True Then
                            ' When the device dialog was used, unregistered addresses are skipped
                            ' without polling but still advance the progress bar. Exit Do leaves
                            ' the whole polling loop, not just this While.
                            While Devicechk(i) = 0
                                If i = 95 Then Exit Do
                                i += 1
                                WaitData += 1
                                ReadDisp.WaitBar.Value = WaitData
                            End While
                        End If

                        ' Addresses map to characters 32 + i, so addresses 0–94 become the
                        ' printable characters 32–126. The reply's first data field is parsed as
                        ' hex.
                        rtc = STDCom.RWcomm(VB.Chr(32 + i), " ", " ", "0000", "", 3) '①

                        ' A parsed value of 1526 accepts the device, 0 is treated as no reply, and
                        ' any other value drops the address from the registry with a message.
                        RD_PRS_number = Val("&H" & STDCom.GetNData(rtc, 1))
                        If RD_PRS_number = 1526 Then
                            rtc = STDCom.RWcomm(VB.Chr(32 + i), " ", " ", "00A0", "", 3) '①'④
                            ' The first two hex digits of the 00A0 reply are the version and the
                            ' next two are the revision. For example, "0302" gives version 3,
                            ' revision 2.
                            RD_VER_number(i) = Val("&H" & Mid(STDCom.GetNData(rtc, 1), 1, 2))  '②バージョンの読込
                            RD_RVER_number(i) = Val("&H" & Mid(STDCom.GetNData(rtc, 1), 3, 2))  '②リビジョンの読込
                            ' Only versions 1, 2 and 3 are accepted; any other version gets a beep
                            ' and message and is marked 0.
                            If RD_VER_number(i) = 1 Or RD_VER_number(i) = 2 Or RD_VER_number(i) = 3 Then
                                chk = Dir(DataFile)

                                If RD_VER_number(i) >= 3 Then
                                    rtc = STDCom.RWcomm(VB.Chr(32 + i), " ", " ", "00A1", "", 3) '①
                                    MonOPUSE(i) = Val("&H" & STDCom.GetNData(rtc, 1))

                                    ' If only the 4096 bit is set, ALM2 is shown. If only the 2048
                                    ' bit is set, ALM2–ALM4 are shown. If both or neither are set,
                                    ' nothing changes.
                                    If (MonOPUSE(i) And 2048) <> 2048 And (MonOPUSE(i) And 4096) = 4096 Then
                                        MainDispGrid(ALM2) = True
                                    ElseIf (MonOPUSE(i) And 2048) = 2048 And (MonOPUSE(i) And 4096) <> 4096 Then
                                        MainDispGrid(ALM2) = True
                                        MainDispGrid(ALM3) = True
                                        MainDispGrid(ALM4) = True
                                    End If
                                End If


                                Devicechk(i) = 1
                                i += 1
                                Dev1Flg = True
                            Else
                                Beep()
                                Beep()
                                chk = MsgBox(My.Resources.msg016 _
                                             & Str(i) & My.Resources.msg013, MsgBoxStyle.OkOnly, My.Resources.msg007)
                                Devicechk(i) = 0
                                i += 1
                            End If
                        ElseIf RD_PRS_number = 0 Then '応答なし
                            ' A silent address is marked -1 only when the device dialog was used
                            ' and the user didn't choose automatic setup. Setdata_read uses -1 to
                            ' give up early on that device.
                            If DevFlg = True Then
                                If AutoFlg = True Then
                                    Devicechk(i) = 0
                                Else
                                    Devicechk(i) = -1
                                End If
                            Else
                                Devicechk(i) = 0
                            End If
                            i += 1
                        Else '異常データは台帳から外す
                            Beep()
                            Beep()
                            chk = MsgBox(My.Resources.msg016 _
                                         & Str(i) & My.Resources.msg014, MsgBoxStyle.OkOnly, My.Resources.msg007)
                            Devicechk(i) = 0
                            i += 1
                        End If
                        WaitData += 1
                        ReadDisp.WaitBar.Value = WaitData
                        Application.DoEvents()
                    Loop Until (i > 94)


                    CommState = 4
                Case Else
                    Application.DoEvents()

            End Select
        Loop Until CommState = 4
Demo:

        '有効台帳台数カウント
        i = 0
        ' Any nonzero Devicechk value (1, 2 or -1) counts as a registered device.
        Do
            If Devicechk(i) <> 0 Then
                DevCnt += 1
            End If
            i += 1
        Loop Until i > 94

        i = 0
        'データ読込　1台目のCH1SVを初期値とする
        Do
            If Devicechk(i) <> 0 Then
                '1台目の初期設定部（重要）
                Setdata_read(i, setcnt, cntNo, True)
                SelCh = i
                Exit Do
            End If
            i += 1
        Loop Until i > 94

        i = 0
        '台帳設定後
        Do
            If Demoflg = True Then
                'デモモードの場合
                MonCH1PV(i) = 30 + i
                MonMV(i) = 1000
                MonCH1SV(i) = 100 + i
                MonCH2PV(i) = 130 + i
                MonMV2(i) = 1000
                MonCH2SV(i) = 200 + i

                ' Slots 1 and 66 of setdata hold the CH1 and CH2 set values, matching what
                ' Setdata_read copies in demo mode.
                setdata(i, 1) = MonCH1SV(i)
                setdata(i, 66) = MonCH2SV(i)
            Else

                If Devicechk(i) <> 0 Then
                    '台帳あり
                    StartdataRead(i)
                Else
                    WaitData += 1
                    ReadDisp.WaitBar.Value = WaitData
                End If
            End If
            i += 1
        Loop Until i > 94

        MainDisp.Enabled = True
        SubDisp_Set.Enabled = True
        ReadDisp.Close()

        Opning.Close()

    End Sub

    Private Function SetSpeed() As String
        '通信設定

        On Error GoTo Errl

        Dim retf As String

        Dim i As Integer
        Dim rtc, MsgBuf, Res As String

        SetSpeed = ""

        ' The port is closed and reopened with the current settings on each attempt, so changes
        ' made in the communication dialog apply on the next probe.
        Call STDCom.RecvBufClear()
        Call STDCom.SendBufClear()
        Call STDCom.PortClose()
        STDCom.Sendwait = CShort(Send)
        STDCom.TimeOut = CInt(Timeout)

        STDCom.Port = CommPort
        STDCom.BaudRate = Speed
        STDCom.SelectProtocol = 0                     'プロトコル設定
        STDCom.Pality = Parity
        STDCom.DataBit = Databit
        STDCom.StopBit = Stopbit

        ' Right("0000" & Hex(...), 4) pads to four hex digits. For example, 26 becomes "001A", and
        ' a value above &HFFFF keeps only its last four digits.
        rtc = Right("0000" & Hex(CommandAdr(1)), 4)

        '指定されたポートをオープン
        If STDCom.PortOpen() = False Then
            SetSpeed = "OpenNG"
            Exit Function
        End If


        ' The probe succeeds as soon as any registered address answers with ACK (Chr(6)). If no
        ' address is registered, the dialogs are shown without any request being sent.
        For i = 0 To 94
            If Devicechk(i) <> 0 Then
                retf = Sendcomm(CStr(Chr(32 + i)), " ", " ", rtc, "", 3)
                Select Case Mid(retf, 1, 1)
                    Case Chr(6)
                        SetSpeed = "OK"
                        Exit Function
                    Case Else
                End Select
            End If
        Next

        '返事が無い場合は、通信設定が誤っているかもしれないので訊ねます。
        SubDisp_Com.Show()
        Do
            Application.DoEvents()
        Loop Until StepEnd = True
        StepEnd = False
        MsgBuf = My.Resources.msg017


        Res = MsgBox(MsgBuf, MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        '通信設定を行う
        If Res = vbYes Then
            SubDisp_Device.Show()
            Do
                Application.DoEvents()
            Loop Until StepEnd = True
            StepEnd = False
            DevFlg = True
            Exit Function

        Else
            ' Choosing No registers all 95 addresses (as 2 in demo mode, otherwise 1), so the next
            ' probe tries every address.
            AutoFlg = True

            For i = 0 To 94
                If Demoflg = True Then
                    Devicechk(i) = 2
                Else
                    Devicechk(i) = 1
                End If
            Next

            Exit Function

        End If

        Exit Function

Errl:
        ' Any runtime error while setting up or probing makes communicate show two messages and
        ' end the program.
        SetSpeed = "ElseNG"

    End Function


    Sub DeviceConectcreat()

        Dim i, j As Short

        ' DeviceConect ends up holding the addresses of registered devices in ascending order.
        ' When none are registered, j stays 0 and ReDim to -1 leaves a zero-length array.
        ReDim Preserve DeviceConect(94)

        j = 0
        For i = 0 To 94
            If Devicechk(i) Then 'ActivateTimimg
                DeviceConect(j) = i
                j += 1
            End If
        Next i
        ReDim Preserve DeviceConect(j - 1)
    End Sub

    Private Function Comcheck(ByVal DevNo As Short) As Boolean
        Dim istr As String
        Dim comSts As Boolean

        On Error GoTo ErrS

        ' Comcheck uses the same probe command as SetSpeed, CommandAdr(1), on a single address.
        istr = Right("0000" & Hex(CommandAdr(1)), 4)

        comSts = False

        If Demoflg = True Then
            Return True
        End If

        Dim rtc As String

        rtc = Sendcomm(CStr(Chr(32 + DevNo)), " ", " ", istr, "", 3)
        Select Case Mid(rtc, 1, 1)
            Case Chr(6)
                comSts = True
                Return comSts

            Case Else

        End Select
' A reply without ACK falls through to this label as well as errors, so both return False.
ErrS:
        Return False

    End Function

    Private Function StartCheck() As Integer

        Dim str As String
        Dim res As Integer
        res = 0
        ' サブキー名、サブキーの値ともに空のとき
        str = GetSetting(REGNAME1, REGNAME2, "Port", "")

        '一度も実行していないとき

        Try
            ' GetSetting returns the "" default when the key is absent, and in VB "" = Nothing is
            ' True, so both an empty and a missing Port value give 1.
            If str = Nothing Then

                res = 1
            End If
        Catch ex As Exception
            res = 1
        End Try

        StartCheck = res

    End Function

    ' Closing a start dialog without choosing asks whether to exit, as SubDisp_Device's FormClosing
    ' does: Yes ends the program, No keeps the dialog open.
    Sub AskExit(ByVal e As FormClosingEventArgs)
        Beep()
        If MsgBox(My.Resources.msg042, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg043) = vbYes Then
            End
        Else
            e.Cancel = True
        End If
    End Sub


    Function Sendcomm(ByVal stAdr As String, ByVal Subadr As String, ByVal Commod As String, _
                ByVal CommNo As String, ByVal Commdata As String, ByVal retn As Integer) As String

        '送信処理
        On Error GoTo errl

        Dim retf As String

        Call STDCom.RecvBufClear()
        Call STDCom.SendBufClear()

        retf = Nothing

        ' Protocol 0 is set before every request because other code may change SelectProtocol
        ' between calls.
        STDCom.SelectProtocol = 0
        retf = STDCom.RWcomm(stAdr, Subadr, Commod, CommNo, Commdata, retn)

        Sendcomm = retf

        Exit Function

' Resume Next continues at the line after the failing one. If RWcomm throws, retf stays Nothing
' and is returned, and callers treat a reply not starting with ACK as no data.
errl:
        'タイムアウト について
        Resume Next

    End Function


    Sub StartdataRead(ByVal DevNo As Integer)
        Dim j As Short
        Dim istr, Rdata As String
        ' These 21 command indices are read as start data for each registered device. Only replies
        ' with ACK are stored, and each one sets FirstData.
        Dim RNo() As Short = {16, 17, 18, 19, 44, 45, 81, 82, 83, 84, 109, 110, 126, 127, 128, 130, 131, _
                              132, 133, 134, 135} '①'④

        For j = 0 To UBound(RNo)
            istr = Right("0000" & Hex(CommandAdr(RNo(j))), 4)
            Rdata = Sendcomm(CStr(Chr(32 + DevNo)), " ", " ", istr, "", 3)
            Select Case Left(Rdata, 1)
                Case Chr(6)
                    '読み込んだデータをローカル変数に退避
                    ReadDataSet(DevNo, Rdata, RNo(j))
                    FirstData(DevNo) = 1
                Case Else
            End Select
        Next j
        If MonCNTBLK1(DevNo) = 1 Then   'ブロック立ち上がり確認用

            MainDisp.Cmd_Color4.Visible = True
        End If
        ' Each device adds one progress tick here, whatever the number of reads.
        WaitData += 1
        ReadDisp.WaitBar.Value = WaitData

    End Sub


    Sub Setdata_read(ByVal DevNo As Integer, _
                     Optional ByVal DevMax As Integer = 1, _
                     Optional ByVal DevCount As Integer = 0, _
                     Optional ByVal Devreset As Boolean = True)
        Dim i As Short
        Dim androute As Short
        Dim istr, Rdata As String
        Dim retn As Short

        ' Controllers below version 3 have settings up to command index 135; later versions have
        ' settings up to 165.
        If RD_VER_number(DevNo) < 3 Then
            androute = 135
        Else
            androute = 165

        End If


        If Demoflg = True Then
            For i = 0 To 94
                For SetRead = 1 To androute
                    setdata(i, SetRead) = inifile_data(SetRead)
                Next
            Next

            'ch1,ch2設定初期値読込み
            setdata(DevNo, 1) = MonCH1SV(DevNo)
            setdata(DevNo, 66) = MonCH2SV(DevNo)


        Else

            ' While the main timer runs, the bar is rescaled for this read alone (DevMax devices
            ' of AdrNo steps each), unless Devreset is False.
            If MainDisp.Timer1.Enabled Then
                '通常運転中
                If Devreset = True Then
                    ReadDisp.WaitBar.Maximum = DevMax * AdrNo
                End If

            End If

            retn = 3 'ディスプレストンアイコン表示なし
            SetReadFlg = True
            CommState = 7

            For SetRead = 1 To androute
                Application.DoEvents()
                STDCom.EventsCheck = True
                ' Changing the loop variable skips command indices. 64 becomes 65 and then 66
                ' through the next check, and 91 chains through to 96, so 64, 65, 69, 75, 91–95
                ' and 111 are never read.
                If SetRead = 64 Then
                    SetRead += 1
                End If
                If SetRead = 65 Then
                    SetRead += 1
                End If
                If SetRead = 69 Then
                    SetRead += 1
                End If
                If SetRead = 75 Then
                    SetRead += 1
                End If
                If SetRead = 91 Then
                    SetRead += 1
                End If
                If SetRead = 92 Then
                    SetRead += 1
                End If
                If SetRead = 93 Then
                    SetRead += 1
                End If
                If SetRead = 94 Then
                    SetRead += 1
                End If
                If SetRead = 95 Then
                    SetRead += 1
                End If
                If SetRead = 111 Then
                    SetRead += 1
                End If


                istr = Right("0000" & Hex(CommandAdr(SetRead)), 4)
                Rdata = Sendcomm(CStr(Chr(32 + DevNo)), " ", " ", istr, "", retn)
                Select Case Left(Rdata, 1)
                    Case Chr(6)
                        '読み込んだデータをローカル変数に退避
                        ReadDataSet(DevNo, Rdata, SetRead)
                    Case Else
                        ' A device marked -1 (silent during setup) stops reading at its first
                        ' failure, and the ticks it would have used are added to WaitData at once.
                        If Devicechk(DevNo) = -1 Then
                            For i = 1 To androute
                                WaitData += 1

                            Next
                            Exit For

                        Else
                            ' After the first failed read, the remaining reads pass 1 instead of 3
                            ' to Sendcomm.
                            retn = 1 '１回のみ
                        End If

                End Select

                ' During normal operation the bar position is set directly from the device count
                ' and the current command index, not counted up.
                If MainDisp.Timer1.Enabled Then
                    '運転中
                    WaitData = DevCount * AdrNo + SetRead
                Else
                    WaitData += 1
                End If

                ReadDisp.WaitBar.Value = WaitData
            Next SetRead
            SetReadFlg = False
            ' SetDataRead marks that this device's settings were read from the controller; demo
            ' mode doesn't set it.
            SetDataRead(DevNo) = 1
        End If

        'iniファイル読込み用
        DispMax(DevNo)

        ' DispMax and tabNo2Flg run in both demo and live mode, after setdata has been filled.
        tabNo2Flg(DevNo) = True

    End Sub


    Sub Setdata_read1Com(ByVal DevNo As Integer, ByVal com As Short)

        STDCom.EventsCheck = True

        Dim istr, Rdata As String

        istr = Right("0000" & Hex(CommandAdr(com)), 4)

        ' A single-command read with the retry value 2, used to refresh one setting; a reply
        ' without ACK is ignored and the stored value stays unchanged.
        Rdata = Sendcomm(CStr(Chr(32 + DevNo)), " ", " ", istr, "", 2) '再送無し

        Select Case Left(Rdata, 1)
            Case Chr(6)
                '読み込んだデータをローカル変数に退避
                ReadDataSet(DevNo, Rdata, com)

            Case Else
        End Select

    End Sub

End Module
