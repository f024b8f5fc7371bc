' Lets the user save one channel's 165 device parameters to a .wdf text file and load them back
' into the device. Save reads each parameter from the device over the command link (or from
' setdata in demo mode) into SetDevPara. It then writes a seven-value header and the 165 values,
' one per line, and marks the file read-only. Load counts the file's values to tell three layouts
' apart, fills SetDevPara, and checks the header against the running build and the channel's
' device. It then sends parameters one at a time through CopyPara in a fixed order. BLoadok is
' shared between BtnLoad_Click and CopyPara: a CopyPara failure clears it, and the load stops at
' its next check.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Data
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Threading


Imports Microsoft.VisualBasic.PowerPacks


''' <summary>
''' While it talks to the device, this form disables SubDisp_Set and shows ReadDisp's progress bar;
''' every exit path re-enables the one and closes the other.
''' </summary>
Public Class SubDisp_LoadSave
    ''' <summary>
    ''' Channel index matched from the combo box text; every load and save uses this channel's row
    ''' of SetDevPara and its device address.
    ''' </summary>
    Dim DevCh As Integer
    ''' <summary>
    ''' One row per channel and one column per parameter number; column 0 is not used because
    ''' parameters run from 1 to 165.
    ''' </summary>
    Dim SetDevPara(95, 165) As Short
    ''' <summary>
    ''' Cleared when a device read returns an empty reply during save, which aborts the save.
    ''' </summary>
    Dim BSaveok As Boolean
    ''' <summary>
    ''' Set True at the start of each load; CopyPara clears it on a blocked status, a declined NAK
    ''' or any other bad reply, and the load then stops.
    ''' </summary>
    Dim BLoadok As Boolean

    'フォームロード
    Private Sub SubDisp_LoadSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim N As Integer

        'プログレスバーの設定
        ReadDisp.WaitBar.Minimum = 0
        ' 165 matches the parameter count, so the save loop and the final load loop can set Value
        ' = N directly.
        ReadDisp.WaitBar.Maximum = 165

        'コンボボックスにチャンネル出力
        CmbCH.Items.Clear()
        ' Only channels with a nonzero Devicechk entry are listed, so a combo index and a channel
        ' number differ once any channel is skipped; CmbCH_SelectedIndexChanged maps back by name.
        For N = 0 To 94
            If Devicechk(N) <> 0 Then
                CmbCH.Items.Add(Chname(N))
            End If
        Next

        ' Copies the settings form's selection; when this changes the index, SelectedIndexChanged
        ' runs and sets DevCh.
        CmbCH.SelectedIndex = SubDisp_Set.CmbCH.SelectedIndex

    End Sub

    Private Sub CmbCH_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCH.SelectedIndexChanged
        Dim N As Integer

        ' Name lookup over channels 0–94; with no match DevCh keeps its previous value, and with
        ' duplicate names the last match wins.
        For N = 0 To 94
            If CmbCH.Text = Chname(N) Then
                If DevCh <> N Then
                    DevCh = N
                End If
            End If
        Next

    End Sub

    Private Sub BtnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoad.Click

        Dim y As Integer
        Dim yn As Boolean
        Dim dataline As String
        Dim Sstr As String
        Dim rtn As String
        Dim N As Integer
        ' These are sent right after 16, 81 and 51 and before the general pass; the final loop's
        ' first Case lists the same numbers, so none is sent twice.
        Dim CPara() As Short = _
            {17, 18, 44, 45, 33, 141, 142, 143, 82, 83, 109, 110, 98, 155, 156, 157}

        ' Cleared when the user declines a warning or the header is rejected; once False no
        ' parameter is sent, but the file is still closed and the form restored below.
        Dim readDataflg As Boolean = True
        BLoadok = True

        ' Bit &H2000 set in either channel status blocks the load before any dialog; CopyPara
        ' repeats both status checks before each parameter.
        If (MonCH1STATUS(DevCh) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh) And &H2000) = &H2000 Then
            MsgBox(My.Resources.msg502, MsgBoxStyle.Exclamation)
            BLoadok = False
            Exit Sub
        End If

        '保存状態チェック
        If (MonCH1STATUS(DevCh) And &H1000) = &H1000 Or (MonCH2STATUS(DevCh) And &H1000) = &H1000 Then
            MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If

        Sstr = My.Resources.msg030
        rtn = MsgBox(Sstr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If rtn = vbYes Then

            Dim OpPara_ver As Short
            Dim RevNo As Short

            BtnCancel.Enabled = False

            With OpenFileDialog1
                Try
                    '初期表示フォルダを指定する
                    OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Setdata\"
                    '[ファイルの種類]に表示される選択肢を指定する
                    .Filter = "*.wdf(WCLDataFile)|*.wdf"
                    '[ファイルの種類]ではじめに選択されるものを指定する
                    .DefaultExt = ".wdf"
                    .FileName = ""
                    'ダイアログを表示する
                    If .ShowDialog() = DialogResult.OK Then
                        Dim Fsize As Long
                        Fsize = FileLen(.FileName)
                        ' Files over 10000 bytes are refused; a full headed file of 172 short
                        ' numbers is well below that.
                        If FileLen(.FileName) > 10000 Then
                            MsgBox(My.Resources.msg035, MsgBoxStyle.Exclamation)
                            BtnCancel.Enabled = True
                            Exit Sub
                        End If
                        ' First pass only counts values; Input reads delimited fields, and saved
                        ' files hold one value per line.
                        y = FreeFile()
                        FileOpen(y, .FileName, OpenMode.Input)

                        'データー件数
                        Dim Line As Long
                        dataline = ""
                        Line = 0
                        While Not EOF(y)
                            Input(y, dataline)
                            Line = Line + 1
                            Application.DoEvents()
                        End While
                        ' The file is closed after counting and reopened in each branch, so every
                        ' branch reads from the first value.
                        FileClose(y)

                        ' Layout by count: 106 values is format 1000, which lacks parameters 44,
                        ' 45, 109 and 110; 110 values is 1001, parameters 1–110 with no header;
                        ' any other count is taken as the headed format, whose first value then
                        ' replaces OpPara_ver.
                        If Line = 106 Then
                            OpPara_ver = 1000
                        ElseIf Line = 110 Then
                            OpPara_ver = 1001
                        Else
                            OpPara_ver = 1002
                        End If

                        BtnLoad.Enabled = False
                        BtnSave.Enabled = False
                        BtnCancel.Enabled = False

                        'データ読み込み中のメインウインドウ操作
                        ReadState = 2

                        ' Older layouts carry nothing above 110; the user must confirm, and the
                        ' follow-up notice lists the affected items, naming btn044 and btn045 as
                        ' well for format 1000.
                        If OpPara_ver < 1002 Then
                            Sstr = My.Resources.msg712
                            rtn = MsgBox(Sstr, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.msg718)
                            If rtn <> vbYes Then
                                readDataflg = False
                                SubDisp_Set.Enabled = True
                                ReadDisp.Close()
                                BtnLoad.Enabled = True
                                BtnSave.Enabled = True
                                BtnCancel.Enabled = True
                                Exit Sub
                            Else
                                Sstr = ""
                                Sstr = Sstr & My.Resources.msg720 & vbCrLf
                                If OpPara_ver = 1000 Then
                                    Sstr = Sstr & My.Resources.ResourceManager.GetString("btn" & Format(CShort(44), "000")) & My.Resources.Tten
                                    Sstr = Sstr & My.Resources.ResourceManager.GetString("btn" & Format(CShort(45), "000")) & vbCrLf
                                End If
                                Sstr = Sstr & My.Resources.msg700 & My.Resources.Tten
                                Sstr = Sstr & My.Resources.msg715 & My.Resources.Tten
                                Sstr = Sstr & My.Resources.msg716 & My.Resources.Tten
                                Sstr = Sstr & My.Resources.msg717
                                If Sstr <> "" Then
                                    Sstr = Sstr & My.Resources.msg721 & vbCrLf
                                    Sstr = Sstr & My.Resources.msg722
                                    rtn = MsgBox(Sstr, MsgBoxStyle.Exclamation, My.Resources.msg718)
                                End If
                            End If
                        End If

                        ' Progress form is shown before parsing; every exit after this point
                        ' closes it and re-enables SubDisp_Set.
                        ReadDisp.Show()
                        ReadDisp.Refresh()

                        SubDisp_Set.Enabled = False

                        ' Values map straight onto parameters 1–110 in file order.
                        If OpPara_ver = 1001 Then
                            y = FreeFile()
                            FileOpen(y, .FileName, OpenMode.Input)
                            For N = 1 To 110
                                Input(y, dataline)
                                '機器定数に代入
                                SetDevPara(DevCh, N) = CShort(Val(dataline))
                                Application.DoEvents()
                            Next
                            FileClose(y)
                        ElseIf OpPara_ver = 1000 Then
                            y = FreeFile()
                            FileOpen(y, .FileName, OpenMode.Input)
                            Dim FIline As Long
                            FIline = 1

                            ' Worked mapping: file values 1–43 go to parameters 1–43; at N=44 the
                            ' loop writes &H55A to 44 and -200 to 45, bumping N twice, so file
                            ' value 44 lands in parameter 46. Values 44–106 fill 46–108; at N=109
                            ' the same pair goes to 109 and 110, N reaches 111 with all 106 values
                            ' read, and the loop ends. Parameters above 110 are untouched.
                            For N = 1 To 110
                                If N = 44 Or N = 109 Then
                                    SetDevPara(DevCh, N) = &H55A
                                    N = N + 1
                                End If
                                If N = 45 Or N = 110 Then
                                    SetDevPara(DevCh, N) = -200
                                    N = N + 1
                                End If
                                If FIline <= 106 Then
                                    Input(y, dataline)
                                    FIline = FIline + 1
                                    '機器定数に代入
                                    SetDevPara(DevCh, N) = CShort(Val(dataline))
                                End If
                                Application.DoEvents()
                            Next
                            FileClose(y)
                        Else
                            y = FreeFile()
                            FileOpen(y, .FileName, OpenMode.Input)
                            ' Header of the headed format: the saving build's version digits, a
                            ' number compared with 1526, device version, device revision, then
                            ' three values that are skipped; 165 parameter values follow.
                            Input(y, dataline)
                            OpPara_ver = CShort(Val(dataline))
                            Input(y, dataline)
                            RevNo = CShort(Val(dataline))
                            Input(y, dataline)
                            Dim Ver As Short
                            Ver = CShort(Val(dataline))
                            Input(y, dataline)
                            Dim RVer As Short
                            RVer = CShort(Val(dataline))
                            'Revisionセット
                            Input(y, dataline)
                            Input(y, dataline)
                            Input(y, dataline)
                            For N = 1 To 165
                                Input(y, dataline)
                                '機器定数に代入
                                SetDevPara(DevCh, N) = CShort(Val(dataline))
                                Application.DoEvents()
                            Next
                            FileClose(y)

                            Dim Mver As Short
                            Mver = Val(Replace(My.Application.Info.Version.ToString, ".", ""))

                            ' Order of checks: a header version below 1002 is rejected outright, a
                            ' file from a newer build is rejected with its version shown, and
                            ' otherwise mismatches only warn and let the user continue.
                            If OpPara_ver < 1002 Then
                                MsgBox(My.Resources.msg701, MsgBoxStyle.Critical, My.Resources.msg007)
                                readDataflg = False
                            ElseIf OpPara_ver > Mver Then
                                Dim Vnum As String
                                Dim Mnum As String
                                Dim i As Integer
                                Vnum = OpPara_ver.ToString
                                Mnum = ""
                                ' Puts a dot between each pair of digits for the message, e.g.
                                ' 1003 becomes 1.0.0.3.
                                For i = 1 To Len(Vnum)
                                    If i = Len(Vnum) Then
                                        Mnum = Mnum & Mid(Vnum, i, 1)
                                    Else
                                        Mnum = Mnum & Mid(Vnum, i, 1) & "."
                                    End If
                                Next

                                Sstr = ""
                                Sstr = Sstr & My.Resources.msg723 & vbCrLf
                                Sstr = Sstr & My.Resources.msg724 & Mnum & My.Resources.msg725
                                Sstr = Sstr & My.Resources.msg726
                                MsgBox(Sstr, MsgBoxStyle.Critical, My.Resources.msg007)
                                readDataflg = False
                            Else
                                ' A different number in header line two, or a device version or
                                ' revision that differs from the channel's RD_VER_number or
                                ' RD_RVER_number, gives the same Yes/No warning; No cancels all
                                ' sending.
                                If RevNo <> 1526 Then
                                    Sstr = My.Resources.msg702
                                    rtn = MsgBox(Sstr, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.msg007)
                                    If rtn <> vbYes Then
                                        readDataflg = False
                                    End If

                                ElseIf (Ver <> RD_VER_number(DevCh)) Or (RVer <> RD_RVER_number(DevCh)) Then
                                    Sstr = My.Resources.msg702
                                    rtn = MsgBox(Sstr, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.msg007)
                                    If rtn <> vbYes Then
                                        readDataflg = False
                                    End If
                                End If
                                ' Parameters 127, 128 and 130–135 from the file are compared with
                                ' the channel's monitored option and block values, and any
                                ' difference needs confirmation; the loops below never send these
                                ' parameters.
                                If (MonINBLK1(DevCh) <> SetDevPara(DevCh, 130)) Or (MonINBLK2(DevCh) <> SetDevPara(DevCh, 131)) Or _
                                    (MonCNTBLK1(DevCh) <> SetDevPara(DevCh, 132)) Or (MonCNTBLK2(DevCh) <> SetDevPara(DevCh, 133)) Or _
                                    (MonOUTBLK1(DevCh) <> SetDevPara(DevCh, 134)) Or (MonOUTBLK2(DevCh) <> SetDevPara(DevCh, 135)) Or _
                                    (MonOPUSE(DevCh) <> SetDevPara(DevCh, 127)) Or (MonSETTYPE(DevCh) <> SetDevPara(DevCh, 128)) Then

                                    Sstr = My.Resources.msg708
                                    rtn = MsgBox(Sstr, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.msg007)
                                    If rtn <> vbYes Then
                                        readDataflg = False
                                    End If
                                End If

                            End If

                        End If

                        ' Send order: 16, 81 and 51 first, then the CPara list, then every
                        ' remaining number that the Select below allows.
                        If readDataflg Then
                            '＝＝＝データーセット＝＝＝
                            If Demoflg Then
                                'デモフラグONのとき
                                setdata(DevCh, 16) = SetDevPara(DevCh, 16)
                                setdata2(DevCh, 16) = SetDevPara(DevCh, 16)
                                setdata(DevCh, 81) = SetDevPara(DevCh, 81)
                                setdata2(DevCh, 81) = SetDevPara(DevCh, 81)
                                setdata(DevCh, 51) = SetDevPara(DevCh, 51)
                                setdata2(DevCh, 51) = SetDevPara(DevCh, 51)
                                ' In demo mode nothing goes to the device; values are copied into
                                ' setdata and setdata2, and datachangeflg marks them changed.
                                datachangeflg = True
                            Else
                                'モニター〆機能は常に読み込む
                                CopyPara(16)
                                ' 16 is always sent; 81 and 51 are sent only while the earlier
                                ' sends have succeeded.
                                If BLoadok Then CopyPara(81)
                                If BLoadok Then CopyPara(51)
                            End If

                            For N = 0 To UBound(CPara)

                                If Demoflg Then
                                    'デモフラグONのとき
                                    setdata(DevCh, CPara(N)) = SetDevPara(DevCh, CPara(N))
                                    setdata2(DevCh, CPara(N)) = SetDevPara(DevCh, CPara(N))
                                    datachangeflg = True
                                Else

                                    ' Skips: 141–143 and 155–157 when the device version is below
                                    ' 3; 44, 45, 109 and 110 when it is below 2 or the file is
                                    ' format 1000, whose values were filled in rather than read;
                                    ' anything above 110 for older layouts. An empty branch means
                                    ' the parameter is not sent.
                                    If RD_VER_number(DevCh) < 3 And (CPara(N) = 141 Or CPara(N) = 142 Or _
                                        CPara(N) = 143 Or CPara(N) = 155 Or CPara(N) = 156 Or _
                                        CPara(N) = 157) Then

                                    ElseIf (RD_VER_number(DevCh) < 2 Or OpPara_ver = 1000) And _
                                        (CPara(N) = 44 Or CPara(N) = 45 Or CPara(N) = 109 Or CPara(N) = 110) Then

                                    ElseIf OpPara_ver < 1002 And CPara(N) > 110 Then

                                    ElseIf BLoadok Then
                                        CopyPara(CPara(N))
                                    End If
                                    ' Checked even after a skipped entry, so a failure while
                                    ' sending 16, 81 or 51 aborts here on the first pass.
                                    If Not BLoadok Then
                                        FileClose(y)
                                        MsgBox(My.Resources.msg436 & vbCrLf & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)

                                        SubDisp_Set.Enabled = True
                                        ReadDisp.Close()

                                        BtnLoad.Enabled = True
                                        BtnSave.Enabled = True
                                        BtnCancel.Enabled = True
                                        Exit Sub
                                    End If
                                End If
                                Application.DoEvents()
                            Next

                            ' General pass: the first Case holds numbers already sent, the next
                            ' seven Case groups are never sent, and the 138–165 group is sent only
                            ' for device version 3 or later; all others are sent. E.g. N=20 falls
                            ' to Case Else and is sent, while N=64 is not.
                            For N = 1 To 165
                                yn = False

                                Select Case N
                                    Case 16, 17, 18, 33, 44, 45, 51, 81, 82, _
                                         83, 98, 109, 110, 141, 142, 143, 155, 156, 157

                                    Case 64, 65, 69, 75, 91, 92, 93, 94, 95

                                    Case 2, 67

                                    Case 112, 113, 114, 115, 116, 117, 118, 136

                                    Case 119, 120, 121, 122, 123, 124, 125, 137

                                    Case 126, 127, 128, 129

                                    Case 130, 131, 132, 133, 134, 135

                                    Case 111

                                    Case 138, 139, 140, 144, 145, 146, 147, 148, 149, _
                                         150, 151, 152, 153, 154, 158, 159, 160, 161, 162, _
                                         163, 164, 165
                                        If RD_VER_number(DevCh) >= 3 Then
                                            yn = True
                                        End If
                                    Case Else
                                        '機能未定
                                        yn = True
                                End Select

                                ' Older layouts never send anything above 110, overriding the
                                ' version-3 rule.
                                If OpPara_ver < 1002 And N > 110 Then
                                    yn = False
                                End If

                                If yn Then
                                    If Demoflg Then
                                        'デモフラグONのとき
                                        setdata(DevCh, N) = SetDevPara(DevCh, N)
                                        setdata2(DevCh, N) = SetDevPara(DevCh, N)
                                        datachangeflg = True
                                    Else
                                        CopyPara(N)
                                    End If

                                    If Not BLoadok Then
                                        FileClose(y)
                                        MsgBox(My.Resources.msg436 & vbCrLf & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)

                                        SubDisp_Set.Enabled = True
                                        ReadDisp.Close()

                                        BtnLoad.Enabled = True
                                        BtnSave.Enabled = True
                                        BtnCancel.Enabled = True
                                        Exit Sub
                                    End If

                                End If

                                ' Bar advances for every number, whether it was sent or skipped.
                                ReadDisp.WaitBar.Value = N
                                Application.DoEvents()
                            Next
                        End If

                        FileClose(y)

                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()

                        Dim CK As Integer
                        Dim NN As Integer

                        CK = 1
                        NN = 0

                        '全てOK時にRAMに書き込み
                        datachangeflg = True
                        ' Reached whether or not any data was sent; the channel's SetDataRead
                        ' entry is reset and datachangeflg set either way.
                        SetDataRead(DevCh) = 0
                        ' And binds tighter than Or, so this reads (DevCh = SelCh And readDataflg)
                        ' Or (DevCh = SelCh3 And readDataflg): Setdata_read runs only when the
                        ' load went ahead on one of those two channels.
                        If DevCh = SelCh And readDataflg Or DevCh = SelCh3 And readDataflg Then

                            'プログレスバーの設定
                            ReadDisp.WaitBar.Maximum = CK * 165

                            'データ読み込み中のメインウインドウ操作
                            ReadState = 0

                            ReadDisp.Show()
                            ReadDisp.Refresh()
                            'メニューの無効化
                            SubDisp_Set.Enabled = False

                            CK = 1
                            NN = 0

                            ' CK is 1, matching the bar maximum of 165 set above; ReadDisp stays
                            ' open and SubDisp_Set stays disabled for the whole call.
                            Setdata_read(DevCh, CK, NN, True)

                            'メニューの有効化
                            SubDisp_Set.Enabled = True
                            ReadDisp.Close()
                            datachangeflg = True
                        End If

                        If readDataflg Then
                            MsgBox(My.Resources.msg031, MsgBoxStyle.Information, My.Resources.msg032)
                        End If

                        BtnCancel.Enabled = True
                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        Exit Sub
                    Else
                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        BtnCancel.Enabled = True
                        'キャンセルボタンがクリックされたとき
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' An exception from the dialog, from reading the file or from sending lands
                    ' here, and the form is restored the same way as on a failed send.
                    FileClose(y)
                    '終了処理
                    MsgBox(My.Resources.msg436 & vbCrLf & My.Resources.msg438, MsgBoxStyle.Critical, My.Resources.msg007)
                    BtnCancel.Enabled = True
                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True

                    SubDisp_Set.Enabled = True
                    ReadDisp.Close()
                    Exit Sub

                End Try
            End With
        End If

    End Sub

    ''' <summary>
    ''' Writes one parameter from SetDevPara to the device; failure is reported only by clearing
    ''' BLoadok, which callers test after each call.
    ''' </summary>
    Sub CopyPara(ByVal ComNo As Short)
        Dim rtn As String
        Dim Sadr As String
        Dim Sdat As String
        Dim SRtnChar As String
        Dim StrChmsg As String
        Dim Mrtn As MsgBoxResult

        If (MonCH1STATUS(DevCh) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh) And &H2000) = &H2000 Then
            MsgBox(My.Resources.msg706, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If

        '保存状態チェック
        If (MonCH1STATUS(DevCh) And &H1000) = &H1000 Or (MonCH2STATUS(DevCh) And &H1000) = &H1000 Then
            MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If

        'パルス出力用タイムアウト
        If ComNo = 16 Or ComNo = 81 Then
            ' Parameters 16 and 81 get a fixed 2500 timeout; all others use the shared Timeout
            ' value.
            STDCom.TimeOut = 2500
        Else
            STDCom.TimeOut = Timeout
        End If

        ' Address and data are four hex digits, left-padded: address &H1A gives "001A", and a
        ' Short of -200 gives "FF38", so negative values go out as 16-bit two's complement.
        Sadr = Strings.Right("0000" & Hex(CommandAdr(ComNo)), 4)
        Sdat = Strings.Right("0000" & Hex(SetDevPara(DevCh, ComNo)), 4)

        ' Device address character is a space plus DevCh, so channel 0 is " " and channel 1 is
        ' "!"; "P" carries the value, while BtnSave_Click sends " " with empty data to read.
        rtn = Sendcomm(Chr(Asc(" ") + DevCh), " ", "P", Sadr, Sdat, 3)

        Dim OpMode As Short
        SRtnChar = Strings.Left(rtn, 1)
        ' ACK is success; NAK asks whether to continue, naming the parameter from its btn resource
        ' with a CH1 or CH2 prefix taken from ComCh; any other reply, including an empty one,
        ' fails the load.
        If SRtnChar = vbAck Then
            datachangeflg = True
        ElseIf SRtnChar = vbNak Then
            OpMode = ComCh(ComNo)
            If OpMode = 1 Then
                StrChmsg = "CH1 "
            ElseIf OpMode = 2 Then
                StrChmsg = "CH2 "
            Else
                StrChmsg = ""
            End If

            StrChmsg = StrChmsg & My.Resources.ResourceManager.GetString("btn" & Format(ComNo, "000"))

            '実行しますか？　ﾘﾄﾗｲ：無視
            Mrtn = MsgBox(StrChmsg & " : " & My.Resources.msg704 & vbCrLf & My.Resources.msg711, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, My.Resources.msg007)
            If Mrtn <> MsgBoxResult.Yes Then
                BLoadok = False
            End If
            ' A "5" as the reply's third character also shows MainDisp.GroupBox2 and beeps,
            ' whatever the user answered.
            If Mid(rtn, 3, 1) = "5" Then
                MainDisp.GroupBox2.Visible = True
                Beep()
            End If
        Else
            BLoadok = False
        End If

    End Sub

    ''' <summary>
    ''' Reads every parameter before asking for a file; unlike a load, only bit &amp;H2000 blocks a
    ''' save.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim y As Integer
        Dim p As FileAttribute

        BSaveok = True
        '保存状態チェック
        If (MonCH1STATUS(DevCh) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh) And &H2000) = &H2000 Then
            MsgBox(My.Resources.msg500, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        BtnLoad.Enabled = False
        BtnSave.Enabled = False
        BtnCancel.Enabled = False

        'データー保存中のメインウインドウ操作
        ReadState = 1
        ReadDisp.Show()
        ReadDisp.Refresh()
        'メニューの無効化
        SubDisp_Set.Enabled = False

        Dim N As Short
        Try

            ' Demo mode copies setdata without any device traffic.
            For N = 1 To 165
                If Demoflg Then
                    'デモフラグONのとき
                    SetDevPara(DevCh, N) = setdata(DevCh, N)
                Else
                    ' For device version below 3, parameters 138–165 are not read: 144–146 and
                    ' 158–160 are stored as &HA, the rest as 0.
                    If N >= 138 And RD_VER_number(DevCh) < 3 Then
                        If N = 158 Or N = 159 Or N = 160 Or N = 144 Or N = 145 Or N = 146 Then
                            SetDevPara(DevCh, N) = &HA
                        Else
                            SetDevPara(DevCh, N) = 0
                        End If
                    ElseIf RD_VER_number(DevCh) < 2 And (N = 44 Or N = 45 Or N = 109 Or N = 110) Then
                        Select Case N
                            Case 44
                                SetDevPara(DevCh, N) = SetDevPara(DevCh, 17)
                            Case 45
                                SetDevPara(DevCh, N) = SetDevPara(DevCh, 18)
                            Case 109
                                SetDevPara(DevCh, N) = SetDevPara(DevCh, 82)
                            Case 110
                                SetDevPara(DevCh, N) = SetDevPara(DevCh, 83)
                            Case Else
                                SetDevPara(DevCh, N) = 0
                        End Select
                    Else

                        Dim Sadr As String
                        Sadr = Strings.Right("0000" & Hex(CommandAdr(N)), 4)

                        Dim rtnS As String
                        ' Blank command with empty data reads the parameter; an ACK reply is
                        ' parsed as hex from GetNData field 1, a NAK stores 0 and the save goes
                        ' on, and only an empty reply aborts.
                        rtnS = Sendcomm(Chr(Asc(" ") + DevCh), " ", " ", Sadr, "", 3)

                        Dim CRtnChar As String

                        CRtnChar = Strings.Left(rtnS, 1)
                        If CRtnChar = vbAck Then
                            SetDevPara(DevCh, N) = Val("&H" & STDCom.GetNData(rtnS, 1))
                        Else
                            SetDevPara(DevCh, N) = 0
                        End If

                        If rtnS = "" Then
                            BSaveok = False
                        End If

                    End If

                    ' Progress and the abort check sit inside the non-demo branch, so demo saves
                    ' show no progress.
                    ReadDisp.WaitBar.Value = N
                    If Not BSaveok Then
                        MsgBox(My.Resources.msg435 & vbCrLf & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
                        BtnLoad.Enabled = True
                        BtnSave.Enabled = True
                        BtnCancel.Enabled = True

                        SubDisp_Set.Enabled = True
                        ReadDisp.Close()
                        Exit Sub
                    End If

                End If
                Application.DoEvents()
            Next

        Catch ex As Exception
            '終了処理
            MsgBox(My.Resources.msg435 & vbCrLf & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
            BtnCancel.Enabled = True
            BtnLoad.Enabled = True
            BtnSave.Enabled = True

            SubDisp_Set.Enabled = True
            ReadDisp.Close()

            Exit Sub
        End Try

        SubDisp_Set.Enabled = True
        ReadDisp.Close()

        ' File number is taken before the dialog; the Catch below closes it even if the failure
        ' came first.
        y = FreeFile()

        With SaveFileDialog1

            Try
                '初期表示フォルダを指定する
                SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Setdata\"
                '[ファイルの種類]に表示される選択肢を指定する
                .Filter = "*.wdf(WCLDataFile)|*.wdf"
                '[ファイルの種類]ではじめに選択されるものを指定する
                .DefaultExt = "wdf"
                'ダイアログを表示する
                If .ShowDialog() = DialogResult.OK Then
                    ' File already exists: Yes clears the read-only bit so Output mode can
                    ' overwrite it, since every save leaves the file read-only; No stops without
                    ' writing.
                    If Dir(.FileName) <> "" Then
                        Select Case CShort(MsgBox(My.Resources.msg050, MsgBoxStyle.Question Or MsgBoxStyle.YesNo))
                            Case MsgBoxResult.Yes
                                If Chengdataflg Then
                                    Chengdataflg = False
                                End If
                                Dim NewAttr As FileAttribute
                                NewAttr = p And Not vbReadOnly
                                System.IO.File.SetAttributes(.FileName, NewAttr) '　ファイルの性質を変える

                            Case MsgBoxResult.No
                                MsgBox(My.Resources.msg051)
                                BtnLoad.Enabled = True
                                BtnSave.Enabled = True
                                BtnCancel.Enabled = True
                                Exit Sub
                        End Select
                    End If

                    ' Output is 172 lines: version digits, RD_PRS_number, device version, device
                    ' revision, three zeros, then parameters 1–165. This is the order the load's
                    ' headed branch reads, and 172 matches neither 106 nor 110 in its count test.
                    FileOpen(y, .FileName, OpenMode.Output)
                    WriteLine(y, Val(Replace(My.Application.Info.Version.ToString, ".", "")))
                    WriteLine(y, RD_PRS_number)
                    WriteLine(y, RD_VER_number(DevCh))
                    WriteLine(y, RD_RVER_number(DevCh))
                    WriteLine(y, 0)
                    WriteLine(y, 0)
                    WriteLine(y, 0)
                    For N = 1 To 165
                        WriteLine(y, SetDevPara(DevCh, N))
                    Next
                    FileClose(y)
                    'ファイルの属性(書き込み禁止)
                    System.IO.File.SetAttributes(.FileName, FileAttributes.ReadOnly)

                    MsgBox(My.Resources.msg033, MsgBoxStyle.Information, My.Resources.msg034)

                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True
                    BtnCancel.Enabled = True

                    Exit Sub
                Else
                    ' Cancelling the dialog shows the save-failed message; the values just read
                    ' stay in SetDevPara.
                    MsgBox(My.Resources.msg435, MsgBoxStyle.Exclamation, My.Resources.msg007)
                    BtnLoad.Enabled = True
                    BtnSave.Enabled = True
                    BtnCancel.Enabled = True
                    Exit Sub

                End If
            Catch ex As Exception
                '終了処理
                FileClose(y)
                MsgBox(My.Resources.msg435 & vbCrLf & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
                BtnCancel.Enabled = True
                BtnLoad.Enabled = True
                BtnSave.Enabled = True

                Exit Sub
            End Try
        End With

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Only closes the form; this button is disabled while a load or save is running.
        Me.Close()
    End Sub


End Class
