' Copies a whole set of device parameters between a .wdf text file and the device slots 0 to 94
' that Devicechk marks as present. Saving queries each present device for parameters 1 to 165
' through Sendcomm, fills in values that older device versions lack, and writes 172 values per
' device. Loading identifies one of three file layouts by counting values, checks the newest
' layout's header values against the live devices, and then sends each parameter back through
' CopyPara. CopyPara reports failure only by clearing BLoadok. Both paths use SetDevPara as a
' shared staging table, drive the ReadDisp progress window and SubDisp_Set's enabled state, and
' re-enable the three buttons on each exit.
Imports System.Windows.Forms.Form
Imports System
Imports System.Text
Public Class SubDisp_AllLoadSave
    ''' <summary>
    ''' Staging table indexed by device (0 to 94) and parameter number (1 to 165); the loops never
    ''' touch row 95 or column 0. Load fills it from the file and CopyPara sends from it, while save
    ''' fills it from the devices and writes it out; values persist between clicks.
    ''' </summary>
    Private SetDevPara(95, 165) As Short
    ''' <summary>
    ''' Per-device header values from the newest file layout, filled only when verpt is 1002 and
    ''' checked before any sending for that device.
    ''' </summary>
    Dim RD_VBver(94) As Short
    Dim RD_Prs(94) As Short
    Dim RD_Ver(94) As Short
    Dim Rd_RVer(94) As Short
    ''' <summary>
    ''' Keeps only the third of the three type values in each device record; the first two are read
    ''' and discarded.
    ''' </summary>
    Dim Stemp1(94) As Short

    ''' <summary>
    ''' CopyPara clears this on a busy device, a refused NAK or a missing reply; the load loops test
    ''' it after each send and abort the load as soon as it is False.
    ''' </summary>
    Dim BLoadok As Boolean
    ''' <summary>
    ''' Reset to True per device during save; only an empty query reply sets it False, which aborts
    ''' the save before any file is written.
    ''' </summary>
    Dim BSaveok As Boolean
    '---all Data Load
    Private Sub BtnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoad.Click
        ' Order of work: refuse if any device is busy, confirm, identify the file layout, fill
        ' SetDevPara, check each present device's header, then send 16, 81, 51, the wdata list and
        ' the remaining parameters per device, and finally reset SetDataRead and call Setdata_read
        ' for the selected channels.
        Dim Fno As Integer
        Dim Readdata As String
        Dim wdata(15) As Short
        Dim i As Integer
        Dim j As Integer
        Dim Sqno As String
        Dim msg As String
        Dim r As Integer
        Dim appver As Short
        Dim ketaver As Integer
        Dim LoadCancelFlg As Boolean
        Dim fno3 As Long
        Dim FilessLen As Long
        Dim verstr As String
        Dim verstr2 As String
        Dim verpt As Short
        Dim files, filessello As Boolean
        Dim sdk As Integer

        ' Commands sent ahead of the general pass, in this order, right after 16, 81 and 51; the
        ' first Case in the later 1-to-165 loop lists these same numbers so none is sent twice.
        wdata(0) = 17 'BTN017 = 11H
        wdata(1) = 18 'BTN018 = 12H
        wdata(2) = 44 'BTN044 = 2CH
        wdata(3) = 45 'BTN045 = 2DH
        wdata(4) = 33 'BTN033 = 21H

        wdata(5) = 141 'BTN141 = 8DH
        wdata(6) = 142 'BTN142 = 8EH
        wdata(7) = 143 'BTN143 = 8FH

        wdata(8) = 82 'BTN082 = 52H
        wdata(9) = 83 'BTN083 = 53H
        wdata(10) = 109 'BTN109 = 6DH
        wdata(11) = 110 'BTN110 = 6EH

        wdata(12) = 98 'BTN098 = 62H
        wdata(13) = 155 'BTN155 = 9BH
        wdata(14) = 156 'BTN156 = 9CH
        wdata(15) = 157 'BTN157 = 9DH

        ' Refuses to start if any slot, present or not, shows bit &H2000 or &H1000 on either
        ' channel; CopyPara rechecks the same bits before each send.
        For i = 0 To 94
            If (MonCH1STATUS(i) And &H2000) = &H2000 Or (MonCH2STATUS(i) And &H2000) = &H2000 Then
                MsgBox(My.Resources.msg502, MsgBoxStyle.Exclamation)
                BLoadok = False
                Exit Sub
            End If
            If (MonCH1STATUS(i) And &H1000) = &H1000 Or (MonCH2STATUS(i) And &H1000) = &H1000 Then
                MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
                BLoadok = False
                Exit Sub
            End If
        Next
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        msg = My.Resources.msg030
        Sqno = MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If Sqno = MsgBoxResult.Yes Then
            Fno = FreeFile()
            With OpenFileDialog1

                Try
                    '初期表示するディレクトリを指定する
                    .InitialDirectory = My.Application.Info.DirectoryPath & "\Setdata\"
                    '[ファイルの種類]に表示する選択肢を指定する
                    .Filter = "*.wdf(WCLDataFile)|*.wdf"
                    .DefaultExt = "wdf"
                    .FileName = ""

                    'ダイアログを表示する
                    Dim result As DialogResult = .ShowDialog

                    If result = System.Windows.Forms.DialogResult.OK Then
                        ' FileLen gives the size in bytes; anything under 10000 bytes is rejected
                        ' before parsing.
                        If FileLen(.FileName) < 10000 Then
                            MsgBox(My.Resources.msg036, MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                        Fno = FreeFile()

                        FileOpen(Fno, .FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                        Readdata = ""
                        FilessLen = 0
                        ' This first pass only counts the comma- or line-separated values so the
                        ' layout can be identified: 95 devices × 106 values = 10070, 95 × 110 =
                        ' 10450, and a file from BtnSave_Click holds 95 × 172 = 16340, which falls
                        ' to the last branch as 1002.
                        While Not EOF(Fno)
                            Input(Fno, Readdata)
                            FilessLen = FilessLen + 1
                            Application.DoEvents()
                        End While

                        FileClose(Fno)
                        If FilessLen = 10070 Then
                            verpt = 1000
                        ElseIf FilessLen = 10450 Then
                            verpt = 1001
                        Else
                            verpt = 1002
                        End If

                        ' Buttons stay disabled until one of the exit paths below re-enables them;
                        ' each of those paths does so explicitly.
                        BtnLoad.Enabled = False
                        BtnSave.Enabled = False
                        BtnCancel.Enabled = False

                        ReadState = 2

                        ' The two older layouts need the user's consent; declining restores the
                        ' buttons and the form and leaves SetDevPara as it was.
                        If verpt < 1002 Then

                            Sqno = MsgBox(My.Resources.msg712, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg718)
                            If Sqno <> MsgBoxResult.Yes Then
                                LoadCancelFlg = False
                                '設定タグオンにする
                                SubDisp_Set.Enabled = True
                                ReadDisp.Close()

                                BtnLoad.Enabled = True
                                BtnSave.Enabled = True
                                BtnCancel.Enabled = True
                                Exit Sub
                            End If

                            msg = ""

                            msg = msg & My.Resources.msg720 & vbNewLine

                            ' Only layout 1000 adds the labels of commands 44 and 45 to the
                            ' warning, because that layout stores fixed values for them instead of
                            ' reading them from the file.
                            If verpt = 1000 Then
                                msg = msg & My.Resources.ResourceManager.GetString("btn" & Format(44S, "000")) & My.Resources.Tten
                                msg = msg & My.Resources.ResourceManager.GetString("btn" & Format(45S, "000")) & vbNewLine
                            End If

                            msg = msg & My.Resources.msg700 & My.Resources.Tten
                            msg = msg & My.Resources.msg715 & My.Resources.Tten
                            msg = msg & My.Resources.msg716 & My.Resources.Tten
                            msg = msg & My.Resources.msg717

                            If msg <> "" Then
                                msg = msg & My.Resources.msg721 & vbNewLine
                                msg = msg & My.Resources.msg722
                                Sqno = MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.msg718)
                            End If
                        End If

                        ReadDisp.Show()
                        ReadDisp.Refresh()
                        SubDisp_Set.Enabled = False
                        ' Progress counts 165 steps per present device, and sdk supplies each
                        ' device's offset, so the bar can reach DevCnt × 165.
                        ReadDisp.WaitBar.Maximum = DevCnt * 165

                        ' Layout 1001 puts 110 values per device straight into parameters 1 to
                        ' 110; parameters 111 to 165 keep whatever SetDevPara already held.
                        If verpt = 1001 Then
                            Fno = FreeFile()
                            FileOpen(Fno, .FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                            ' LoadCancelFlg is True only while a read loop has the file open, so
                            ' the Catch block closes the file exactly in that window.
                            LoadCancelFlg = True
                            For i = 0 To 94
                                For j = 1 To 110

                                    Input(Fno, Readdata)
                                    SetDevPara(i, j) = Val(Readdata)
                                Next j
                                Application.DoEvents()
                            Next i
                            FileClose(Fno)

                            LoadCancelFlg = False
                        ElseIf verpt = 1000 Then
                            Fno = FreeFile()
                            FileOpen(Fno, .FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                            LoadCancelFlg = True
                            fno3 = 1
                            For i = 0 To 94
                                For j = 1 To 110
                                    ' When j reaches 44 or 109, the code stores 1370 there and
                                    ' -200 in the next slot, then moves j past both so the next
                                    ' file value lands after them: at j = 44 the read goes into
                                    ' 46, and at j = 109 into 111.
                                    If j = 44 Or j = 109 Then
                                        SetDevPara(i, j) = 1370
                                        j = j + 1
                                    End If
                                    If j = 45 Or j = 110 Then
                                        SetDevPara(i, j) = -200
                                        j = j + 1
                                    End If
                                    ' fno3 counts the values consumed so far. Capping it at 106 ×
                                    ' (i + 1) drops the 107th read that the j jump would cause at
                                    ' 111, so each device takes exactly 106 values and the next
                                    ' device starts at its own block.
                                    If fno3 <= 106 * (i + 1) Then
                                        Input(Fno, Readdata)
                                        fno3 = fno3 + 1
                                        SetDevPara(i, j) = Val(Readdata)
                                    End If
                                Next j
                                Application.DoEvents()
                            Next i
                            FileClose(Fno)

                            LoadCancelFlg = False
                        Else
                            Fno = FreeFile()
                            FileOpen(Fno, .FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                            LoadCancelFlg = True
                            ' Newest layout: per device, 4 header values, 3 type values and 165
                            ' parameters, 172 in all, in the order BtnSave_Click writes them.
                            For i = 0 To 94
                                '機器情報
                                Input(Fno, Readdata)
                                RD_VBver(i) = Val(Readdata)
                                Input(Fno, Readdata)
                                RD_Prs(i) = Val(Readdata)
                                Input(Fno, Readdata)
                                RD_Ver(i) = Val(Readdata)
                                Input(Fno, Readdata)
                                Rd_RVer(i) = Val(Readdata)

                                '機器の系統、機種、系統別機種
                                Input(Fno, Readdata)               '  KDC_kei
                                Input(Fno, Readdata)               '  KDC_kisyu
                                Input(Fno, Readdata)               '  KDC_Syusyu
                                Stemp1(i) = Val(Readdata)
                                For j = 1 To 165
                                    Input(Fno, Readdata)
                                    SetDevPara(i, j) = Val(Readdata)
                                Next j

                                Application.DoEvents()
                            Next i
                            FileClose(Fno)

                            LoadCancelFlg = False
                        End If
                        '**************************読んだデータセットここ*********************

                        For i = 0 To 94
                            ' Only present devices are checked and sent. sdk advances once per
                            ' present device, even when the user declines that device, so the
                            ' progress offsets stay in step.
                            If Devicechk(i) <> 0 Then
                                filessello = True
                                If verpt >= 1002 Then
                                    appver = Val(Replace(My.Application.Info.Version.ToString, ".", ""))
                                    ' A record below 1002 aborts the whole load at once; devices
                                    ' earlier in the loop have already been sent their parameters.
                                    If RD_VBver(i) < 1002 Then
                                        MsgBox(My.Resources.msg701, MsgBoxStyle.Critical, My.Resources.msg007)
                                        filessello = False
                                        BtnLoad.Enabled = True
                                        BtnSave.Enabled = True
                                        BtnCancel.Enabled = True

                                        '設定タグオンにする
                                        SubDisp_Set.Enabled = True
                                        ReadDisp.Close()
                                        Exit Sub
                                    End If

                                    ' A file written by a newer program is refused. Its version is
                                    ' shown with a dot after each digit but the last, e.g. 1005
                                    ' becomes 1.0.0.5.
                                    If RD_VBver(i) > appver Then
                                        verstr = RD_VBver(i).ToString
                                        verstr2 = ""
                                        For ketaver = 1 To Len(verstr)
                                            If ketaver = Len(verstr) Then
                                                verstr2 = verstr2 & Mid(verstr, ketaver, 1)
                                            Else
                                                verstr2 = verstr2 & Mid(verstr, ketaver, 1) & "."
                                            End If
                                        Next
                                        msg = ""
                                        msg = msg & My.Resources.msg723 & vbNewLine
                                        msg = msg & My.Resources.msg724
                                        msg = msg & verstr2
                                        msg = msg & My.Resources.msg725
                                        msg = msg & My.Resources.msg726

                                        MsgBox(msg, MsgBoxStyle.Critical, My.Resources.msg007)
                                        filessello = False
                                        BtnLoad.Enabled = True
                                        BtnSave.Enabled = True
                                        BtnCancel.Enabled = True

                                        SubDisp_Set.Enabled = True
                                        ReadDisp.Close()
                                        Exit Sub
                                    End If

                                    ' A header mismatch only prompts the user; answering No skips
                                    ' this device's sends, the load continues with the next
                                    ' device, and no later prompt can set filessello back to True.
                                    If RD_Prs(i) <> 1526 Then

                                        Sqno = MsgBox(Chname(i) & ": " & My.Resources.msg702, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg007)
                                        If Sqno <> MsgBoxResult.Yes Then
                                            filessello = False
                                        End If
                                    Else
                                        If RD_Ver(i) <> RD_VER_number(i) Or Rd_RVer(i) <> RD_RVER_number(i) Then

                                            Sqno = MsgBox(Chname(i) & ": " & My.Resources.msg702, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg007)
                                            If Sqno <> MsgBoxResult.Yes Then
                                                filessello = False
                                            End If
                                        End If
                                    End If

                                    '入力ブロック数
                                    If MonINBLK1(i) <> SetDevPara(i, 130) Or
                                        MonINBLK2(i) <> SetDevPara(i, 131) Or
                                        MonCNTBLK1(i) <> SetDevPara(i, 132) Or
                                        MonCNTBLK2(i) <> SetDevPara(i, 133) Or
                                        MonOUTBLK1(i) <> SetDevPara(i, 134) Or
                                        MonOUTBLK2(i) <> SetDevPara(i, 135) Or
                                        MonOPUSE(i) <> SetDevPara(i, 127) Or
                                        MonSETTYPE(i) <> SetDevPara(i, 128) Then
                                        ' Reached when any of parameters 127, 128 or 130 to 135 in
                                        ' the file differs from the live monitor values; neither
                                        ' send loop ever sends these parameters.
                                        Sqno = MsgBox(My.Resources.msg708, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg007)
                                        If Sqno <> MsgBoxResult.Yes Then
                                            filessello = False
                                        End If
                                    End If
                                End If

                                ' Files older than 1002 skip all header checks, so filessello
                                ' stays True and sending starts at once.
                                If filessello Then
                                    BLoadok = True
                                    ' These go first. 16 and 81 run with the longer timeout set in
                                    ' CopyPara. CopyPara only ever clears BLoadok; once it is False,
                                    ' nothing more is sent and the check in the loop ends the load.
                                    CopyPara(i, 16)
                                    If BLoadok Then CopyPara(i, 81)
                                    If BLoadok Then CopyPara(i, 51)
                                    ' A wdata entry is skipped when the device version lacks it
                                    ' (141 to 143 and 155 to 157 below version 3; 44, 45, 109 and
                                    ' 110 below version 2 or in layout 1000) or when the file
                                    ' layout does not carry it (anything over 110 before layout
                                    ' 1002).
                                    For j = 0 To UBound(wdata)
                                        If RD_VER_number(i) < 3 And (wdata(j) = 141 Or wdata(j) = 142 Or wdata(j) = 143 Or
                                               wdata(j) = 155 Or wdata(j) = 156 Or wdata(j) = 157) Then

                                        ElseIf (RD_VER_number(i) < 2 Or verpt = 1000) And (wdata(j) = 44 Or wdata(j) = 45 Or wdata(j) = 109 Or wdata(j) = 110) Then

                                        ElseIf verpt < 1002 And wdata(j) > 110 Then

                                        ElseIf BLoadok Then
                                            Call CopyPara(i, wdata(j))
                                        End If
                                        ' Checked after every entry, whether skipped or sent, so a
                                        ' failure from 16, 81 or 51 is caught on the first
                                        ' iteration.
                                        If BLoadok = False Then
                                            FileClose(Fno)
                                            MsgBox(My.Resources.msg436 & vbNewLine & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)
                                            BtnLoad.Enabled = True
                                            BtnSave.Enabled = True
                                            BtnCancel.Enabled = True

                                            '設定タグオンにする
                                            SubDisp_Set.Enabled = True
                                            ReadDisp.Close()

                                            '設定タグオンにする
                                            SubDisp_Set.Enabled = True
                                            ReadDisp.Close()
                                            Exit Sub
                                        End If
                                        Application.DoEvents()
                                    Next

                                    ' Second pass over all 165 numbers. The Case groups with no
                                    ' body are not sent: the first repeats what wdata and 16, 81
                                    ' and 51 already sent, and this load does not write the others
                                    ' to the device.
                                    For j = 1 To 165
                                        files = False
                                        Select Case j
                                            Case 16, 17, 18, 33, 44, 45, 51, 81, 82, 83, 98, 109, 110, 141, 142, 143, 155, 156, 157

                                            Case 64, 65, 69, 75, 91, 92, 93, 94, 95

                                            Case 2, 67

                                            Case 112 To 118, 136

                                            Case 119 To 125, 137

                                            Case 126 To 129

                                            Case 130 To 135

                                            Case 111

                                            Case 138 To 140, 144 To 154, 158 To 165
                                                ' Version-3 parameters are sent only to devices
                                                ' reporting RD_VER_number of 3 or more.
                                                If RD_VER_number(i) >= 3 Then files = True
                                            Case Else
                                                files = True
                                        End Select
                                        ' Older layouts carry no values above 110, so nothing
                                        ' above 110 is sent from them whatever the Case result.
                                        If verpt < 1002 And j > 110 Then files = False
                                        If files Then
                                            CopyPara(i, j)
                                            If BLoadok = False Then
                                                MsgBox(My.Resources.msg436 & vbNewLine & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)
                                                BtnLoad.Enabled = True
                                                BtnSave.Enabled = True
                                                BtnCancel.Enabled = True

                                                '設定タグオンにする
                                                SubDisp_Set.Enabled = True
                                                ReadDisp.Close()

                                                '設定タグオンにする
                                                SubDisp_Set.Enabled = True
                                                ReadDisp.Close()
                                                Exit Sub
                                            End If
                                        End If
                                        ' For example, the second present device (sdk = 1) at j =
                                        ' 10 shows 175 out of DevCnt × 165.
                                        ReadDisp.WaitBar.Value = sdk * 165 + j
                                    Next j
                                End If
                                sdk = sdk + 1
                            End If

                            Application.DoEvents()
                        Next i

                        '設定タグオンにする
                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()

                        sdk = 0
                        datachangeflg = True

                        '設定タグオンにする
                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()

                        ''読込済みフラクセット
                        For i = 0 To 94
                            ' Every slot's SetDataRead is zeroed, not only the present ones.
                            SetDataRead(i) = 0
                        Next

                        ''データチェック
                        r = 2
                        ' Setdata_read receives SelCh, plus SelCh3 when it differs, with r = 2;
                        ' the bar maximum is 2 × 165 = 330 to match, and sdk is its offset for the
                        ' second call.
                        ReadDisp.WaitBar.Maximum = r * 165
                        ReadState = 0
                        ReadDisp.Show()
                        ReadDisp.Refresh()
                        SubDisp_Set.Enabled = False
                        sdk = 0
                        Call Setdata_read(SelCh, r, sdk, True)
                        If SelCh <> SelCh3 Then
                            sdk = sdk + 1
                            Call Setdata_read(SelCh3, r, sdk, True)
                        End If

                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()

                        datachangeflg = True

                        MsgBox(My.Resources.msg031, MsgBoxStyle.Information, My.Resources.msg032)

                        BtnCancel.Enabled = True
                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        Exit Sub
                    Else

                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        BtnCancel.Enabled = True
                        Exit Sub
                    End If

                Catch ex As Exception
                    ' Closes the file only if the exception hit while a read loop had it open;
                    ' once loading reaches the send loops, LoadCancelFlg is already False.
                    If LoadCancelFlg = True Then FileClose(Fno)
                    MsgBox(My.Resources.msg436 & vbNewLine & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)
                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True
                    BtnCancel.Enabled = True
                    '設定タグオンにする
                    SubDisp_Set.Enabled = True
                    ReadDisp.Close()

                End Try
            End With
        End If
    End Sub
    '---コピー処理
    '--- 0:DevNo, 1:ComNO.
    Sub CopyPara(ByVal DevNo As Integer, ByVal ComNo As Short)
        ' Sends one parameter, SetDevPara(DevNo, ComNo), to device DevNo at address
        ' CommandAdr(ComNo). This method never sets BLoadok to True: a busy status bit or a reply
        ' other than ACK or NAK clears it, and a NAK clears it only if the user declines to
        ' continue.
        Dim adr As String
        Dim DT As String
        Dim RTN As String
        Dim DNO As String
        Dim ComChNo As Short
        Dim msg1 As String
        Dim Msgex As MsgBoxResult

        '--- Busy中
        If (MonCH1STATUS(DevNo) And &H2000) = &H2000 Or (MonCH2STATUS(DevNo) And &H2000) = &H2000 Then
            MsgBox(My.Resources.msg706, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If
        '--- Timer設定中
        If (MonCH1STATUS(DevNo) And &H1000) = &H1000 Or (MonCH2STATUS(DevNo) And &H1000) = &H1000 Then
            MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If

        '----ロードセーブ時のタイムアウト時間
        If ComNo = 16 Or ComNo = 81 Then
            ' Commands 16 and 81 get 2500 instead of the common Timeout; this method does not
            ' restore STDCom.TimeOut, so it keeps whichever value was set last.
            STDCom.TimeOut = 2500
        Else
            STDCom.TimeOut = Timeout
        End If

        '-----------------
        adr = Strings.Right("0000" & Hex(CommandAdr(ComNo)), 4)
        ' The address and the value each become four hex digits, padded with zeros on the left:
        ' address 26 gives 001A, and a Short value of -200 gives FF38 because Hex works on the
        ' 16-bit value.
        DT = Strings.Right("0000" & Hex(SetDevPara(DevNo, ComNo)), 4)
        '-----コマンド送信時にタイムアウト時間を設定する
        RTN = (Sendcomm(Chr(32 + DevNo), " ", "P", adr, DT, 3))
        ' The reply's first character decides the outcome: ASCII ACK (6) marks the data changed,
        ' NAK (21) asks the user, and anything else, including an empty reply, clears BLoadok. The
        ' device is addressed by Chr(32 + DevNo), e.g. device 5 as %.
        Select Case Strings.Left(RTN, 1)
            Case Chr(6)
                datachangeflg = True
            Case Chr(21)
                ' The NAK prompt names the channel from ComCh (only 1 or 2 add a prefix) and the
                ' command's btnNNN resource label, e.g. btn044 for 44.
                ComChNo = ComCh(ComNo)
                If ComChNo = 1 Then
                    DNO = "CH1 "
                ElseIf ComChNo = 2 Then
                    DNO = "CH2 "
                Else
                    DNO = ""
                End If
                DNO = DNO & My.Resources.ResourceManager.GetString("btn" & Format(ComNo, "000"))

                msg1 = Chname(DevNo) & ": " & DNO & " : " & My.Resources.msg704 & vbNewLine & My.Resources.msg711
                Msgex = MsgBox(msg1, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg007)
                If Msgex <> MsgBoxResult.Yes Then
                    BLoadok = False
                End If
                ' A 5 in the third reply character also shows MainDisp.GroupBox2 and beeps,
                ' whatever the user answered.
                If Mid(RTN, 3, 1) = "5" Then
                    '設定無効（強制停止中）
                    MainDisp.GroupBox2.Visible = True
                    Beep()
                End If
            Case Else
                BLoadok = False
        End Select
    End Sub
    '---all Data Save
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Save first reads every present device into SetDevPara and only then asks for a file
        ' name, so the devices are queried even if the dialog is later cancelled.
        Dim Fno, DevNo As Integer
        Dim adr As String
        Dim r As Integer
        Dim i, cnt1 As Integer
        Dim Tendata As String
        Dim attr As FileAttribute
        BtnLoad.Enabled = False
        BtnSave.Enabled = False
        BtnCancel.Enabled = False
        ReadState = 1
        ReadDisp.Show()
        ReadDisp.Refresh()
        SubDisp_Set.Enabled = False

        'データが設定中の時は保存できないようにする。
        For i = 0 To 94
            ' Only bit &H2000 blocks saving; unlike load, &H1000 does not. The check covers all 95
            ' slots, present or not.
            If (MonCH1STATUS(i) And &H2000) = &H2000 Or (MonCH2STATUS(i) And &H2000) = &H2000 Then
                ReadDisp.Close()
                MsgBox(My.Resources.msg500, MsgBoxStyle.Exclamation)
                BtnLoad.Enabled = True
                BtnSave.Enabled = True
                BtnCancel.Enabled = True
                SubDisp_Set.Enabled = True
                Exit Sub
            End If
        Next
        ReadDisp.WaitBar.Maximum = DevCnt * 165

        For DevNo = 0 To 94
            BSaveok = True
            If Devicechk(DevNo) <> 0 Then
                For i = 1 To 165
                    '-----RD_VER<3で追加項目
                    If (i >= 138) And RD_VER_number(DevNo) < 3 Then
                        ' From 138 up, devices below version 3 are not queried: 144 to 146 and 158
                        ' to 160 are stored as 10 and the rest as 0.
                        If i = 158 Or i = 159 Or i = 160 Or
                            i = 144 Or i = 145 Or i = 146 Then
                            SetDevPara(DevNo, i) = 10
                        Else
                            SetDevPara(DevNo, i) = 0
                        End If
                    ElseIf (RD_VER_number(DevNo) < 2) And (i = 44 Or i = 45 Or i = 109 Or i = 110) Then
                        ' Below version 2, parameters 44, 45, 109 and 110 are copied from 17, 18,
                        ' 82 and 83 instead of being queried.
                        Select Case i
                            Case 44
                                SetDevPara(DevNo, i) = SetDevPara(DevNo, 17)
                            Case 45
                                SetDevPara(DevNo, i) = SetDevPara(DevNo, 18)
                            Case 109
                                SetDevPara(DevNo, i) = SetDevPara(DevNo, 82)
                            Case 110
                                SetDevPara(DevNo, i) = SetDevPara(DevNo, 83)
                            Case Else
                                SetDevPara(DevNo, i) = 0
                        End Select

                    Else

                        ' Query with empty data and a blank third field. On ACK, the field from
                        ' STDCom.GetNData is parsed as hex; otherwise 0 is stored, and the save
                        ' still goes on unless the reply was empty.
                        adr = Strings.Right("0000" & Hex(CommandAdr(i)), 4)

                        Tendata = Sendcomm(Chr(32 + DevNo), " ", " ", adr, "", 3)
                        Select Case Strings.Left(Tendata, 1)
                            Case Chr(6)
                                SetDevPara(DevNo, i) = Val("&H" + STDCom.GetNData(Tendata, 1))
                            Case Else
                                SetDevPara(DevNo, i) = 0
                        End Select

                        If Tendata = "" Then
                            BSaveok = False
                        End If
                    End If

                    ' cnt1 counts the present devices finished so far, giving each device's
                    ' 165-step offset on the bar.
                    ReadDisp.WaitBar.Value = cnt1 * 165 + i
                    Application.DoEvents()
                    If BSaveok = False Then
                        ReadDisp.Close()
                        MsgBox(My.Resources.msg435 & vbNewLine & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        BtnCancel.Enabled = True
                        '設定タグオンにする
                        SubDisp_Set.Enabled = True
                        Exit Sub
                    End If
                Next
                cnt1 = cnt1 + 1
            Else
                ' Absent slots are zeroed, so their records in the file hold 165 zeros.
                For i = 1 To 165
                    SetDevPara(DevNo, i) = 0
                Next
            End If

            Application.DoEvents()
        Next
        '設定タグオンにする
        SubDisp_Set.Enabled = True
        ReadDisp.Close()
        Fno = FreeFile()
        With SaveFileDialog1

            Try
                '初期表示するディレクトリを指定する
                SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Setdata\"

                '[ファイルの種類]に表示する選択肢を指定する
                .Filter = "*.wdf(WCLDataFile)|*.wdf"
                .DefaultExt = "wdf"

                'ダイアログを表示する
                Dim result As DialogResult = .ShowDialog

                If result = System.Windows.Forms.DialogResult.OK Then

                    '//ファイルが存在するか確認する
                    If Dir$(.FileName) <> "" Then
                        '//ファイルが存在する場合の処理
                        Dim res As Short

                        '//Yes/Noメッセージを表示する
                        res = MsgBox(My.Resources.msg050, MsgBoxStyle.YesNo + MsgBoxStyle.Question)

                        ' Overwriting clears the read-only attribute the previous save set. attr
                        ' is never assigned before this point, so it is zero and the call passes
                        ' no attribute flags.
                        If res = MsgBoxResult.Yes Then
                            '//上書きするため読み取り専用を解除する
                            If Chengdataflg Then
                                Chengdataflg = False
                            End If

                            attr = attr And Not FileAttribute.ReadOnly
                            IO.File.SetAttributes(.FileName, attr)
                        ElseIf res = MsgBoxResult.No Then
                            '//「いいえ」が選ばれた場合は、処理を中止する
                            MsgBox(My.Resources.msg051)
                            BtnLoad.Enabled = True
                            BtnSave.Enabled = True
                            BtnCancel.Enabled = True
                            Exit Sub
                        End If
                    End If
                    ' Writes 95 records of 172 lines each: the program version digits,
                    ' RD_PRS_number (the same for every record), RD_VER_number, RD_RVER_number,
                    ' three zeros and parameters 1 to 165. Load reads this back as layout 1002 and
                    ' checks the first four values.
                    FileOpen(Fno, .FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
                    'ファイルに書き込む
                    For i = 0 To 94
                        WriteLine(Fno, Val(Replace(My.Application.Info.Version.ToString, ".", "")))
                        WriteLine(Fno, RD_PRS_number)
                        WriteLine(Fno, RD_VER_number(i))
                        WriteLine(Fno, RD_RVER_number(i))


                        '機器の系統、機種、系統別機種
                        WriteLine(Fno, 0)               '  KDC_kei
                        WriteLine(Fno, 0)               '  KDC_kisyu
                        WriteLine(Fno, 0)               '  KDC_Syusyu
                        For r = 1 To 165
                            WriteLine(Fno, SetDevPara(i, r))
                        Next
                    Next
                    FileClose(Fno)

                    'ファイルを読み取り専用に変更する
                    IO.File.SetAttributes(.FileName, IO.FileAttributes.ReadOnly)
                    MsgBox(My.Resources.msg033, MsgBoxStyle.Information, My.Resources.msg034)

                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True
                    BtnCancel.Enabled = True
                    Exit Sub

                Else
                    ' Cancelling the save dialog shows the save error message, and the parameters
                    ' already read are not written to any file.
                    MsgBox(My.Resources.msg435, MsgBoxStyle.Critical, My.Resources.msg007)
                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True
                    BtnCancel.Enabled = True
                    Exit Sub
                End If
            Catch ex As Exception
                FileClose(Fno)

                MsgBox(My.Resources.msg435 & vbNewLine & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
                BtnLoad.Enabled = True
                BtnSave.Enabled = True
                BtnCancel.Enabled = True
                Exit Sub
            End Try
        End With
    End Sub
    '---キャンセルボタン
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Closes the form without sending anything to the devices or changing SetDevPara.
        Me.Close()
    End Sub

    Private Sub SubDisp_AllLoadSave_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
