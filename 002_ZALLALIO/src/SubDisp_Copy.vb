''' <summary>
''' Copies the full parameter set of one active channel to another. The user picks a source and a
''' destination from two lists of the same channels. The execute button reads every source parameter
''' into the SetDevPara table and then writes that table to the destination. Reading and writing
''' share SetDevPara, the DevCh and DevCh2 indices set by the combo boxes, and the BSaveok and
''' BLoadok flags, which the click handler sets to True before each phase and the worker routines
''' clear on failure. The read must finish before the write starts, one progress bar covers both
''' phases, and in demo mode values move between in-memory tables instead of being sent.
''' </summary>
Public Class SubDisp_Copy
    Dim DevCh As Integer
    Dim DevCh2 As Integer
    ''' <summary>
    ''' Parameter values per channel: the first index is the channel (0 to 94 are used) and the
    ''' second is the parameter number 1 to 165; column 0 is never filled by the loops here.
    ''' </summary>
    Dim SetDevPara(95, 165) As Short
    ''' <summary>
    ''' BSaveok reports whether the read phase succeeded and BLoadok whether the write phase may go
    ''' on.
    ''' </summary>
    Dim BSaveok As Boolean
    Dim BLoadok As Boolean
    Private Sub SubDisp_Copy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim loopch As Integer
        ReadDisp.WaitBar.Minimum = 0
        ' 330 covers both phases: ReadDevPara moves the bar through 1–165 and WriteDevPara through
        ' 166–330.
        ReadDisp.WaitBar.Maximum = 330

        CmbCH.Items.Clear()
        CmbCH2.Items.Clear()
        ' Only channels with a nonzero Devicechk entry are listed, so a combo index is not a
        ' channel number; the handlers below map back by name.
        For loopch = 0 To 94
            If Devicechk(loopch) <> 0 Then
                CmbCH.Items.Add(Chname(loopch))
                CmbCH2.Items.Add(Chname(loopch))
                ' Selecting index 0 right after the first item is added raises
                ' SelectedIndexChanged, so DevCh and DevCh2 start as the first listed channel;
                ' with no listed channels both keep their default 0.
                If CmbCH.SelectedIndex = -1 Then CmbCH.SelectedIndex = 0
                If CmbCH2.SelectedIndex = -1 Then CmbCH2.SelectedIndex = 0
            End If

        Next
    End Sub

    Private Sub CmbCH_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCH.SelectedIndexChanged
        Dim LoopCh As Integer
        ' The loop does not stop at the first match, so if two channels share a name the higher
        ' index wins; if no name matches, DevCh keeps its previous value.
        For LoopCh = 0 To 94
            If CmbCH.Text = Chname(LoopCh) Then
                If DevCh <> LoopCh Then
                    DevCh = LoopCh
                End If
            End If
        Next

    End Sub

    Private Sub CmbCH2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCH2.SelectedIndexChanged
        Dim LoopCh As Integer
        ' Same name-to-channel lookup as for CmbCH, feeding the destination index DevCh2.
        For LoopCh = 0 To 94
            If CmbCH2.Text = Chname(LoopCh) Then
                If DevCh2 <> LoopCh Then
                    DevCh2 = LoopCh
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Fills SetDevPara for the channel with parameters 1 to 165 in ascending order, one read
    ''' command each; parameters the device version cannot hold are set locally instead of read.
    ''' </summary>
    Private Sub ReadDevPara(ByVal DevNo As Integer)
        Dim Data As String
        Dim Comm As String
        Dim loopi As Short

        For loopi = 1 To 165
            If Demoflg = False Then
                ' Below version 3, parameters from 138 up are not queried but given fixed values.
                If loopi >= 138 And RD_VER_number(DevCh) < 3 Then
                    Select Case loopi
                        Case 158, 159, 160, 144, 145, 146
                            SetDevPara(DevCh, loopi) = 10 'DPR200でのDmax=10

                        Case Else
                            SetDevPara(DevCh, loopi) = 0
                    End Select
                Else
                    ' Below version 2, parameters 44, 45, 109 and 110 mirror 17, 18, 82 and 83;
                    ' because the loop runs upward the sources are already filled in this pass,
                    ' e.g. at loopi 44 the value read at loopi 17 is copied.
                    If RD_VER_number(DevCh) < 2 And (loopi = 44 Or loopi = 45 Or loopi = 109 Or loopi = 110) Then
                        Select Case loopi
                            Case 44
                                SetDevPara(DevCh, loopi) = SetDevPara(DevCh, 17)
                            Case 45
                                SetDevPara(DevCh, loopi) = SetDevPara(DevCh, 18)
                            Case 109
                                SetDevPara(DevCh, loopi) = SetDevPara(DevCh, 82)
                            Case 110
                                SetDevPara(DevCh, loopi) = SetDevPara(DevCh, 83)

                            Case Else
                                SetDevPara(DevCh, loopi) = 0
                        End Select

                    Else
                        ' The register address is sent as four uppercase hex digits, e.g. an
                        ' address of 26 gives Hex "1A" and then "001A".
                        Comm = Microsoft.VisualBasic.Right("0000" & Hex(CommandAdr(loopi)), 4)
                        Data = Sendcomm(Chr(32 + DevNo), " ", " ", Comm, "", 3)

                        ' A reply starting with ACK carries the value as a hex field that Val
                        ' turns into a number; any other reply stores 0 for this parameter and the
                        ' loop goes on.
                        Select Case Microsoft.VisualBasic.Left(Data, 1)
                            Case Chr(ACK)
                                SetDevPara(DevNo, loopi) = Val("&H" & STDCom.GetNData(Data, 1))
                            Case Else
                                SetDevPara(DevNo, loopi) = 0
                        End Select

                        ' Only an empty reply aborts the whole read; BSaveok False makes
                        ' MyBtn_Click re-enable the form and report failure.
                        If Data = ("") Then
                            BSaveok = False
                            Exit Sub
                        End If
                    End If
                End If

            Else
                ' Demo mode takes values from the in-memory setdata table, so no device is
                ' contacted.
                SetDevPara(DevNo, loopi) = setdata(DevNo, loopi)
            End If
            ReadDisp.WaitBar.Value = loopi
        Next ' <-loopi
    End Sub

    ''' <summary>
    ''' Writes the buffered source values to the destination in three stages; any CopyPara call may
    ''' clear BLoadok, and each stage checks it so the first refusal or failure stops all later
    ''' writes.
    ''' </summary>
    Private Sub WriteDevPara(ByVal DevNo As Integer)
        Dim loopi As Short
        Dim change As Boolean
        Dim writeLst() As Short = {17, 18, 44, 45, 33, 141, 142, 143, _
                                    82, 83, 109, 110, 98, _
                                    155, 156, 157}

        'ユーザ校正の読み込み
        CopyPara(16)
        ' Parameters 16, 81 and 51 are sent before anything else.
        If BLoadok = False Then Exit Sub
        CopyPara(81)
        If BLoadok = False Then Exit Sub
        CopyPara(51)
        If BLoadok = False Then Exit Sub

        ' List order is send order, so e.g. 17 and 18 reach the device before 44 and 45.
        For loopi = 0 To UBound(writeLst)
            ' Entries the destination version does not support jump to NextLoop, which still
            ' checks BLoadok from the previous write.
            If RD_VER_number(DevNo) < 3 And (writeLst(loopi) = 141 Or writeLst(loopi) = 142 Or writeLst(loopi) = 143 _
                Or writeLst(loopi) = 155 Or writeLst(loopi) = 156 Or writeLst(loopi) = 157) Then
                GoTo NextLoop
            End If
            If RD_VER_number(DevNo) < 2 And (writeLst(loopi) = 44 Or writeLst(loopi) = 45 _
                Or writeLst(loopi) = 109 Or writeLst(loopi) = 110) Then
                GoTo NextLoop
            End If

            CopyPara(writeLst(loopi))
NextLoop:
            If BLoadok = False Then Exit Sub
        Next

        For loopi = 1 To 165
            change = False

            ' The first case lists every number already sent above, so nothing is written twice;
            ' the other empty cases are never written by this copy.
            Select Case loopi
                Case 16, 17, 18, 33, 44, 45, 51, 81, 82, 83, 98, 109, 110, _
                    141, 142, 143, 155, 156, 157

                Case 64, 65, 69, 75, 91, 92, 93, 94, 95

                Case 2, 67

                Case 112, 113, 114, 115, 116, 117, 118, 136

                Case 119, 120, 121, 122, 123, 124, 125, 137

                Case 126, 127, 128, 129

                Case 130, 131, 132, 133, 134, 135

                Case 111

                Case 138, 139, 140, 144, 145, 146, 147, 148, 149, 150, 151, 152, 153, 154, _
                    158, 159, 160, 161, 162, 163, 164, 165
                    ' These high numbers are written only to a destination of version 3 or later.
                    If RD_VER_number(DevNo) >= 3 Then change = True

                Case Else
                    change = True

            End Select

            If change = True Then
                CopyPara(loopi)
                If BLoadok = False Then Exit For
            End If
            ' Offset by 165 so the bar continues where the read phase stopped.
            ReadDisp.WaitBar.Value = loopi + 165
        Next
    End Sub

    ''' <summary>
    ''' Sends one parameter from the source buffer to channel DevCh2, clearing BLoadok when a
    ''' blocking status bit is set, when the device rejects the value and the user declines to go
    ''' on, or when the reply is not recognised.
    ''' </summary>
    Sub CopyPara(ByVal ComNo As Short)
        Dim Comm As String
        Dim Data As String
        Dim ret As MsgBoxResult
        Dim Topic As Short
        Dim Buf As String


        ' Status bits 0x2000 and 0x1000 on either monitored channel of the destination block the
        ' write; they are rechecked for every parameter, so a change of state mid-copy stops the
        ' copy.
        If (MonCH1STATUS(DevCh2) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh2) And &H2000) = &H2000 Then
            MsgBox(My.Resources.msg706, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False ' 書き込み禁止
            Exit Sub
        End If
        If (MonCH1STATUS(DevCh2) And &H1000) = &H1000 Or (MonCH2STATUS(DevCh2) And &H1000) = &H1000 Then
            MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
            BLoadok = False
            Exit Sub
        End If

        ' Parameters 16 and 81 get a 2500 timeout. All others use the shared Timeout.
        If ComNo = 16 Or ComNo = 81 Then
            STDCom.TimeOut = 2500
        Else
            STDCom.TimeOut = Timeout
        End If

        If Demoflg = False Then
            Comm = Microsoft.VisualBasic.Right("0000" & Hex(CommandAdr(ComNo)), 4)
            ' The value is sent as four hex digits; a negative Short such as -1 becomes "FFFF".
            Data = Microsoft.VisualBasic.Right("0000" & Hex(SetDevPara(DevCh, ComNo)), 4)

            Data = Sendcomm(Chr(32 + DevCh2), " ", "P", Comm, Data, 3)

            Select Case Microsoft.VisualBasic.Left(Data, 1)
                Case Chr(ACK)
                    datachangeflg = True
                Case Chr(NAK)
                    ' ComCh picks a channel prefix for the message, and the parameter name comes
                    ' from a resource key, e.g. ComNo 44 gives "btn044".
                    Topic = ComCh(ComNo)
                    If Topic = 1 Then
                        Buf = "CH1 "
                    ElseIf Topic = 2 Then
                        Buf = "CH2 "
                    Else
                        Buf = ""
                    End If
                    Buf = Buf & My.Resources.ResourceManager.GetString("btn" & Format(ComNo, "000"))
                    ret = MsgBox(Buf & " : " & My.Resources.msg704 & vbCrLf & My.Resources.msg711, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.msg007)
                    ' Answering Yes keeps BLoadok True, so the copy goes on with the next
                    ' parameter.
                    If ret <> MsgBoxResult.Yes Then
                        BLoadok = False
                    End If
                    ' A third reply character of "5" shows GroupBox2 on the main form and beeps,
                    ' whatever the user answered.
                    If Mid(Data, 3, 1) = "5" Then
                        MainDisp.GroupBox2.Visible = True
                        Beep()
                        Exit Sub
                    End If
                Case Else
                    ' Any other first character, including an empty reply, stops the copy without
                    ' asking.
                    BLoadok = False
            End Select
        Else
            setdata(DevCh2, ComNo) = SetDevPara(DevCh, ComNo)
        End If
    End Sub

    Private Sub MyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                      BtnExe.Click, BtnCancel.Click
        Dim Ans As String
        Dim Int1 As Integer
        Dim ALLdata As Integer

        ' BtnCancel skips straight to Me.Close.
        If sender Is BtnExe Then
            ' Choosing the same channel twice does nothing and leaves the form open.
            If DevCh = DevCh2 Then Exit Sub
            Ans = My.Resources.msg027
            Ans = MsgBox(Ans, MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
            If Ans = vbYes Then

                ' The source is checked for bit 0x2000 only, the destination for both 0x2000 and
                ' 0x1000; CopyPara repeats the destination checks for each parameter.
                If (MonCH1STATUS(DevCh) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh) And &H2000) = &H2000 Then
                    MsgBox(My.Resources.msg498, MsgBoxStyle.Exclamation, Nothing)
                    BLoadok = False
                    Exit Sub
                End If
                If (MonCH1STATUS(DevCh2) And &H2000) = &H2000 Or (MonCH2STATUS(DevCh2) And &H2000) = &H2000 Then
                    MsgBox(My.Resources.msg498, MsgBoxStyle.Exclamation, Nothing)
                    BLoadok = False
                    Exit Sub
                End If
                If (MonCH1STATUS(DevCh2) And &H1000) = &H1000 Or (MonCH2STATUS(DevCh2) And &H1000) = &H1000 Then
                    MsgBox(My.Resources.msg705, MsgBoxStyle.Exclamation, My.Resources.msg007)
                    BLoadok = False
                    Exit Sub
                End If

                ' A version or revision mismatch, or a nonzero FunBlockChk result, is only a
                ' warning; the copy proceeds if the user answers Yes.
                If RD_VER_number(DevCh2) <> RD_VER_number(DevCh) Or RD_RVER_number(DevCh2) <> RD_RVER_number(DevCh) Then
                    Ans = MsgBox(My.Resources.msg702, MsgBoxStyle.Critical + MsgBoxStyle.YesNo, My.Resources.msg007)
                    If Ans <> MsgBoxResult.Yes Then Exit Sub
                End If

                If FunBlockChk(DevCh, DevCh2) <> 0 Then
                    Ans = MsgBox(My.Resources.msg708, MsgBoxStyle.Critical + MsgBoxStyle.YesNo, My.Resources.msg007)
                    If Ans <> MsgBoxResult.Yes Then Exit Sub
                End If


                ' Buttons and SubDisp_Set stay disabled while ReadDisp shows progress; each exit
                ' path below re-enables them.
                BtnExe.Enabled = False
                BtnCancel.Enabled = False
                ReadState = 3
                ReadDisp.Show()
                ReadDisp.Refresh()
                SubDisp_Set.Enabled = False

                BSaveok = True
                ReadDevPara(DevCh)
                If BSaveok = False Then
                    SubDisp_Set.Enabled = True
                    Call ReadDisp.Close()
                    BtnExe.Enabled = True
                    BtnCancel.Enabled = True
                    MsgBox(My.Resources.msg703, MsgBoxStyle.Critical, My.Resources.msg007)
                    Exit Sub
                End If

                '書き込み操作
                BLoadok = True
                Call WriteDevPara(DevCh2)

                If BLoadok = False Then
                    SubDisp_Set.Enabled = True
                    Call ReadDisp.Close()
                    BtnExe.Enabled = True
                    BtnCancel.Enabled = True
                    MsgBox(My.Resources.msg703, MsgBoxStyle.Critical, My.Resources.msg007)
                    Exit Sub
                End If
                SubDisp_Set.Enabled = True
                Call ReadDisp.Close()
                BtnExe.Enabled = True
                BtnCancel.Enabled = True
                MsgBox(My.Resources.msg028, MsgBoxStyle.Information, My.Resources.msg029)

                ' The destination's SetDataRead entry is reset to 0 once the copy succeeds.
                SetDataRead(DevCh2) = 0

                ' If the destination is the channel held in SelCh or SelCh3, its parameters are
                ' read back with Setdata_read on a 165-step bar.
                If DevCh2 = SelCh Or DevCh2 = SelCh3 Then
                    Me.Hide()
                    ALLdata = 1
                    ReadDisp.WaitBar.Maximum = ALLdata * 165
                    ReadState = 0
                    ReadDisp.Show()
                    ReadDisp.Refresh()
                    SubDisp_Set.Enabled = False
                    Int1 = 0
                    Setdata_read(DevCh2, ALLdata, Int1, True)
                    SubDisp_Set.Enabled = True
                    Call ReadDisp.Close()
                    datachangeflg = True
                End If
            End If
        End If
        ' Reached after Cancel, after answering No to the first question, or after a successful
        ' copy; the blocked, declined and failed paths exit earlier and leave the form open.
        Me.Close()
    End Sub
End Class
