' Polls controller status and device presence, then keeps the main form's flags, channel list and
' grid in step with them. statecomchk reads the status words of one device with STDCom event
' checking paused, setting CommState, the per-device AT flags and datachangeflg. MainDisplay
' chooses the display routine from tabNo1 and the radio button, and redraws the sub form only when
' datachangeflg is set. SelectDispItem queries every candidate slot in Devicechk, stores the
' result in Devicechk.dat outside demo mode, and rebuilds the channel list and grid columns when
' the result changed.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' STDCom.EventsCheck is off from entry until just before AUTO_MANUALDisplay1, so COM events
    ''' are not handled while these flags change.
    ''' </summary>
    Public Sub statecomchk(ByVal DevNo As Integer)

        ' COM イベントチェック禁止
        STDCom.EventsCheck = False

        '///// RL1,2,3 And SW1,2,3 Ch1 /////
        '///// ALARM STATUS UNIT STATUS /////
        '///// Operation Unit STATUS /////
        If (MonCH1STATUS(DevNo) And &H8000S) = &H8000S Then

            '書き込み中または、ALM2,3,4機能がＯＮの時
            If SetReadFlg = False Then
                'ストップ画面表示
                If (MonCH1STATUS(DevNo) And &H1000S) = 0 Then

                    ' CommState becomes 3 only when bit &H8000 is set, SetReadFlg is False and bit
                    ' &H1000 is clear; SetDevNo records which device caused it.
                    CommState = 3

                    SetDevNo = DevNo
                End If


                ' ErrSW(DevNo, 23) works as a latch, so history entry 42 is written once while it
                ' stays 1 rather than on every poll.
                If ErrSW(DevNo, 23) = 0 Then

                    HistoryWrite(DevNo, 42)
                    ErrSW(DevNo, 23) = 1
                End If
            End If
            ' datachangeflg is set whenever bit &H8000 is on, even when SetReadFlg is True.
            datachangeflg = True
        End If

        SelchPIDREAD = DevNo

        '----------- AT Monitor Check ----------------
        If (MonCH1STATUS(DevNo) And &H2000S) = &H2000S Then
            If ATflg(DevNo) = False Then
                ATflg(DevNo) = True
            End If

        Else
            ' Only the change from set to clear acts: CommState becomes 6, setdata(DevNo, 2) is
            ' cleared if it was 1, and the data is marked changed. A bit that stays clear does
            ' nothing.
            If ATflg(DevNo) Then
                ATflg(DevNo) = False
                CommState = 6
                If setdata(DevNo, 2) = 1 Then
                    setdata(DevNo, 2) = 0
                End If
                datachangeflg = True
            End If
        End If

        ' Same edge handling for the second channel, using ATflg2 and setdata column 67.
        If (MonCH2STATUS(DevNo) And &H2000S) = &H2000S Then
            If ATflg2(DevNo) = False Then
                ATflg2(DevNo) = True
            End If

        Else
            If ATflg2(DevNo) Then
                ATflg2(DevNo) = False
                CommState = 6
                If setdata(DevNo, 67) = 1 Then
                    setdata(DevNo, 67) = 0
                End If
                datachangeflg = True
            End If
        End If

        'offに書き替わる場合がある。
        If Power_flg(DevNo) And Dummy_flg(DevNo) = False Then Power_flg(DevNo) = False

        ' COM イベントチェック許可
        STDCom.EventsCheck = True
        AUTO_MANUALDisplay1()


    End Sub
    Public Sub MainDisplay()


        ' tabNo1 of 1 runs CHParaSet and 0 runs one of the two main routines; any other value runs
        ' neither, while TraceParaSet always runs.
        If tabNo1 = 1 Then
            'チャンネル情報

            CHParaSet()

        End If

        If tabNo1 = 0 Then

            If RBtnChannel.Checked = True Then
                MainDispSet()
            Else
                MainDispSet2()
            End If

        End If
        'トレンド情報
        TraceParaSet()

        ' The sub form is refreshed only if it is visible and loaded, in the order CHParaSet,
        ' RangesChkTest, ScaleDisp. datachangeflg is not cleared here.
        If datachangeflg And SubDisp_Set.Visible = True And Subdisp_SetFormLoad = True Then
            SubDisp_Set.CHParaSet()
            Call RangesChkTest(SelCh3)
            SubDisp_Set.ScaleDisp()

        End If

    End Sub

    Public Sub SelectDispItem()
        Dim i As Short
        Dim PID1 As String
        ' The copy of slots 0 to 94 is compared after the scan to decide whether the channel list
        ' must be rebuilt.
        Dim BackDevicechk(95) As Short
        Dim UpdateFlg As Boolean = False
        Dim CHExist As Boolean = False


        ' The three columns start hidden on every call, and any matching device can turn them back
        ' on.
        MainDispGrid(ALM2) = False
        MainDispGrid(ALM3) = False
        MainDispGrid(ALM4) = False

        'バックアップを取る
        For i = 0 To 94
            BackDevicechk(i) = Devicechk(i)
        Next

        '存在する計器及び故障該当器を検出
        i = 0

' The GoTo loop walks slots 0 to 94, and each branch adds 1 to i exactly once. Slots holding 0 are
' never queried.
PIDCHK:
        If i = 95 Then GoTo CHKEND

        '故障該当器
        If (Devicechk(i) = 1) Or (Devicechk(i) = -1) Then

            PID1 = STDCom.RWcomm(Chr(32 + i), " ", " ", "0000", "")
            ' Each slot is addressed as Chr(32 + i), so slot 5 is "%". A reply that is not hex
            ' gives Val 0.
            RD_PRS_number = Val("&H" & STDCom.GetNData(PID1))

            If (RD_PRS_number = 1526) Then

                PID1 = STDCom.RWcomm(Chr(32 + i), " ", " ", "00A0", "")

                ' The first two hex characters become the version and the next two become the R
                ' version.
                RD_VER_number(i) = Val("&H" & Mid(STDCom.GetNData(PID1), 1, 2))

                'インターフェース形のバージョン別分離
                RD_RVER_number(i) = Val("&H" & Mid(STDCom.GetNData(PID1), 3, 2))

                '１０／３２又はＳＷＭ－ＷＣＬ以降のコントローラ
                '－－－－－－－－－－－－－－－－－－－－
                'オプションユニット状態モニター
                '－－－－－－－－－－－－－－－－－－－－
                If (RD_VER_number(i) = 1) Or (RD_VER_number(i) = 2) Or (RD_VER_number(i) = 3) Then

                    'キーを解除する。
                    Call STDCom.RWcomm(Chr(32 + i), " ", "P", "0000", "5963")

                    PID1 = Dir("Devicechk.dat")

                    If RD_VER_number(i) >= 3 Then

                        ' Inside the 1 to 3 check, only version 3 reads register 00A1.
                        PID1 = STDCom.RWcomm(Chr(32 + i), " ", " ", "00A1", "")

                        'オプションユニット状態モニタ－の設定 00A1
                        MonOPUSE(i) = Val("&H" & STDCom.GetNData(PID1))

                        'フィードフォワードのいずれかがある時
                        If ((MonOPUSE(i) And &H800S) <> &H800S) And ((MonOPUSE(i) And &H1000S) = &H1000S) Then

                            ' With bit &H1000 set and &H800 clear, only ALM2 shows; with &H800 set
                            ' and &H1000 clear, all three show; with both or neither set, nothing
                            ' changes.
                            MainDispGrid(ALM2) = True

                            'エンハンスフィードバックのいずれかがある時
                        ElseIf ((MonOPUSE(i) And &H800S) = &H800S) And ((MonOPUSE(i) And &H1000S) <> &H1000S) Then

                            MainDispGrid(ALM2) = True
                            MainDispGrid(ALM3) = True
                            MainDispGrid(ALM4) = True
                        End If
                    End If
                    Devicechk(i) = 1
                    i = i + 1

                Else
                    Beep()
                    Beep()
                    ' A version outside 1 to 3 removes the slot and reports its number.
                    Devicechk(i) = 0
                    PID1 = MsgBox(My.Resources.msg016 & Str(i) & My.Resources.msg013, MsgBoxStyle.OkOnly, My.Resources.msg007)
                    i = i + 1
                End If

            Else

                If RD_PRS_number = 0 Then

                    ' A zero reply keeps the slot at -1, so it is queried again on the next scan;
                    ' any other product number removes it.
                    Devicechk(i) = -1
                    i = i + 1

                Else

                    Beep()
                    Beep()
                    Devicechk(i) = 0
                    PID1 = MsgBox(My.Resources.msg016 & Str(i) & My.Resources.msg014, MsgBoxStyle.OkOnly, My.Resources.msg007)
                    i = i + 1

                End If

            End If

        Else

            i = i + 1


        End If

        GoTo PIDCHK


CHKEND:

        'デモで無ければ制御器番号の登録
        If Demoflg = False Then

            Dim FileNo As Integer
            Dim attr As FileAttribute

            If File.Exists("Devicechk.dat") Then
                ' attr starts at 0, so every attribute is cleared, not just ReadOnly. The file can
                ' then be rewritten with one line per slot, 95 lines, and marked read-only again.
                attr = attr And Not FileAttribute.ReadOnly
                File.SetAttributes("Devicechk.dat", attr)
            End If


            FileNo = FreeFile()
            FileOpen(FileNo, "Devicechk.dat", OpenMode.Output)

            For i = 0 To 94

                WriteLine(FileNo, Devicechk(i))
            Next
            FileClose(FileNo)

            'ファイルを読み込み専用に変更
            File.SetAttributes("Devicechk.dat", FileAttributes.ReadOnly)

        End If

        For i = 0 To 94
            If BackDevicechk(i) <> Devicechk(i) Then
                UpdateFlg = True
                Exit For
            End If

        Next
        ' The combo lists Chname for every slot that is not 0, so both 1 and -1 count, and the
        ' panels hide when no slot qualifies.
        If UpdateFlg = True Then
            CmbCH.Items.Clear()
            For i = 0 To 94
                If Devicechk(i) <> 0 Then CmbCH.Items.Add(Chname(i)) : CHExist = True

            Next
            If CHExist = True Then
                GroupBox2.Visible = True
                TabCHNo.Visible = True
            Else
                GroupBox2.Visible = False
                TabCHNo.Visible = False
            End If

        End If


        'メイン画面のグリッドカラム幅設定

        DataGridView1.Columns(ALM2).Visible = MainDispGrid(ALM2)
        DataGridView1.Columns(ALM3).Visible = MainDispGrid(ALM3)
        DataGridView1.Columns(ALM4).Visible = MainDispGrid(ALM4)

        ' GRIDWIDTH2 is used when any ALM column is visible and GRIDWIDTH1 otherwise; each index
        ' gives the width of the column with the same index.
        If MainDispGrid(ALM2) Or MainDispGrid(ALM3) Or MainDispGrid(ALM4) Then
            For i = 0 To UBound(GRIDWIDTH2)
                DataGridView1.Columns(i).Width = GRIDWIDTH2(i)
            Next
        Else
            For i = 0 To UBound(GRIDWIDTH1)
                DataGridView1.Columns(i).Width = GRIDWIDTH1(i)
            Next
        End If


    End Sub


End Class
