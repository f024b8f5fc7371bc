' Computes and applies the limits of a unit's numbered settings (setdata), and sends one setting
' to a unit. Limitchk_sensorN and Makeranges leave the allowed raw range of one setting in the
' shared High_lim and Low_lim. RangesChkTest reads that range to colour the settings window, and
' SetItemValue reads it to accept a dialog value, so Makeranges must run just before any check
' that reads them. DispMax fills the CH1/CH2 PV display limits from the same input settings.
' SetPara sends the shared SetNo through Sendcomm, restores setdata from setdata2 when the unit
' refuses, and re-reads the setting and the ones tied to it; FunBlockChk compares two units' block
' layouts.
Option Strict Off
Option Explicit On

Partial Module Hedar

    '

    Public Sub Limitchk_sensorN(ByVal DEVNO As Short, ByVal CH As Short, ByVal ComNo As Short)
        ' True when the channel's input block (MonINBLK1 or MonINBLK2) is 1, 2 or 3; together with
        ' RD_VER_number >= 2 and an input setting >= 30, it makes the RANGEH/RANGEL settings bound
        ' the result.
        Dim SensorFlag As Boolean = False
        Dim INBLK As Short, SETTYPE As Short
        Dim PVSPA_ADR As Short
        Dim PVSPAH_ADR As Short
        Dim PVSPAL_ADR As Short
        Dim RANGEH_ADR As Short
        Dim RANGEL_ADR As Short

        ' CH = 2 selects the CH2 addresses 81 to 83, 109 and 110 and the MonSETTYPE bits 4 and 8.
        ' Any other CH value, not only 1, gets the CH1 addresses 16 to 18, 44 and 45 and the bits
        ' 1 and 2.
        If (CH = 2) Then
            PVSPA_ADR = 81
            PVSPAH_ADR = 82
            PVSPAL_ADR = 83
            RANGEH_ADR = 109
            RANGEL_ADR = 110
            INBLK = 4
            SETTYPE = 8
            If (MonINBLK2(DEVNO) = 1 Or MonINBLK2(DEVNO) = 2 Or MonINBLK2(DEVNO) = 3) Then
                SensorFlag = True
            End If
        Else
            PVSPA_ADR = 16
            PVSPAH_ADR = 17
            PVSPAL_ADR = 18
            RANGEH_ADR = 44
            RANGEL_ADR = 45
            INBLK = 1
            SETTYPE = 2
            If (MonINBLK1(DEVNO) = 1 Or MonINBLK1(DEVNO) = 2 Or MonINBLK1(DEVNO) = 3) Then
                SensorFlag = True
            End If
        End If

        ' True when the channel's INBLK bit is set and its SETTYPE bit is clear. For example, with
        ' CH = 1 and MonSETTYPE = 1, (1 And 1) = 1 and (1 And 2) = 0, so the fixed 500/-50 or
        ' 932/-58 ranges are used.
        If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And _
            (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
            ' An input setting outside 0 to 15 matches neither case, so High_lim and Low_lim keep
            ' their values on entry (9999 and -1999 when called from Makeranges).
            Select Case (setdata(DEVNO, PVSPA_ADR))
                Case 0, 1, 2, 3, 4, 5, 6, 7
                    High_lim = 500
                    Low_lim = -50
                Case 8, 9, 10, 11, 12, 13, 14, 15
                    High_lim = 932
                    Low_lim = -58
            End Select
            ' For the PVSPAL and PVSPAH settings themselves, only the bound facing the other
            ' setting is narrowed, so the low one cannot go below PVSPAL and the high one cannot
            ' go above PVSPAH.
            Select Case (ComNo)
                Case 17, 82
                    Low_lim = Math.Max(Low_lim, setdata(DEVNO, PVSPAL_ADR))
                Case 18, 83
                    High_lim = Math.Min(High_lim, setdata(DEVNO, PVSPAH_ADR))
            End Select
        Else
            ' An input setting below 30 is used as an index into SspanM and SzeroM; from 30 up,
            ' the channel's PVSPAH and PVSPAL settings give the range instead.
            If (setdata(DEVNO, PVSPA_ADR) < 30) Then
                High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
            Else
                High_lim = setdata(DEVNO, PVSPAH_ADR)
                Low_lim = setdata(DEVNO, PVSPAL_ADR)
            End If
            ' These cases replace the range from the lines above for specific settings; any other
            ' ComNo keeps it.
            Select Case (ComNo)
                Case 16, 81
                    High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                    Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                Case 17, 82
                    High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                    Low_lim = Math.Max(SzeroM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAL_ADR))
                Case 18, 83
                    High_lim = Math.Min(SspanM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAH_ADR))
                    Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                ' A RANGEH setting may not go below its RANGEL. For example, if the base low is
                ' -200 and setting 45 holds 0, Low_lim ends as 0. Units with RD_VER_number below 3
                ' take the base from PVSPAH/PVSPAL rather than from the tables.
                Case 44, 109
                    If (RD_VER_number(DEVNO) >= 3) Then
                        High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                        Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                    Else
                        High_lim = setdata(DEVNO, PVSPAH_ADR)
                        Low_lim = setdata(DEVNO, PVSPAL_ADR)
                    End If
                    Low_lim = Math.Max(Low_lim, setdata(DEVNO, RANGEL_ADR))
                Case 45, 110
                    If (RD_VER_number(DEVNO) >= 3) Then
                        High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                        Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                    Else
                        High_lim = setdata(DEVNO, PVSPAH_ADR)
                        Low_lim = setdata(DEVNO, PVSPAL_ADR)
                    End If
                    High_lim = Math.Min(High_lim, setdata(DEVNO, RANGEH_ADR))
            End Select
        End If
        ' This second pass runs after the range above and overwrites it for the listed settings.
        ' The empty Then branches keep the fixed-range result unchanged.
        Select Case (ComNo)
            Case 1, 66
                If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And _
                        (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
                    High_lim = Math.Min(High_lim, setdata(DEVNO, PVSPAH_ADR))
                    Low_lim = Math.Max(Low_lim, setdata(DEVNO, PVSPAL_ADR))
                Else
                    ' The sensor-bound case needs all three conditions; the tighter of the RANGE
                    ' setting and the table value wins on each side.
                    If (RD_VER_number(DEVNO) >= 2 And SensorFlag = True And _
                            setdata(DEVNO, PVSPA_ADR) >= 30) Then
                        High_lim = Math.Min(setdata(DEVNO, RANGEH_ADR), SspanM(setdata(DEVNO, PVSPA_ADR)))
                        Low_lim = Math.Max(setdata(DEVNO, RANGEL_ADR), SzeroM(setdata(DEVNO, PVSPA_ADR)))
                    Else
                        High_lim = Math.Min(SspanM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAH_ADR))
                        Low_lim = Math.Max(SzeroM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAL_ADR))
                    End If
                End If
            Case ALM3, 76, 138 To 140, 152 To 154
                If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And _
                    (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
                Else
                    If (RD_VER_number(DEVNO) >= 2 And SensorFlag = True And _
                        setdata(DEVNO, PVSPA_ADR) >= 30) Then
                        High_lim = Math.Min(setdata(DEVNO, RANGEH_ADR), SspanM(setdata(DEVNO, PVSPA_ADR)))
                        Low_lim = Math.Max(setdata(DEVNO, RANGEL_ADR), SzeroM(setdata(DEVNO, PVSPA_ADR)))
                    ElseIf (setdata(DEVNO, PVSPA_ADR) >= 30) Then
                        High_lim = Math.Min(SspanM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAH_ADR))
                        Low_lim = Math.Max(SzeroM(setdata(DEVNO, PVSPA_ADR)), setdata(DEVNO, PVSPAL_ADR))
                    Else
                        High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                        Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                    End If
                End If
            Case 52, 53
                If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And _
                    (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
                Else
                    If (RD_VER_number(DEVNO) >= 2 And SensorFlag = True And _
                        setdata(DEVNO, PVSPA_ADR) >= 30) Then
                        High_lim = Math.Min(setdata(DEVNO, RANGEH_ADR), SspanM(setdata(DEVNO, PVSPA_ADR)))
                        Low_lim = Math.Max(setdata(DEVNO, RANGEL_ADR), SzeroM(setdata(DEVNO, PVSPA_ADR)))
                    Else
                        High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                        Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                    End If
                End If
        End Select

        ' This select runs last, so for 52 and 53 it further adjusts what the Case 52, 53 block
        ' above left. For example, ComNo 52 with setting 51 of SelCh3 equal to 2 gets High_lim
        ' 1050, and Low_lim is raised to setting 53.
        Select Case (ComNo)
            Case 48
                If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
                Else
                    High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                    Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                End If
                ' The paired bound is read from unit SelCh3, not from DEVNO.
                Low_lim = Math.Max(Low_lim, setdata(SelCh3, 49))
            Case 49
                If ((MonSETTYPE(DEVNO) And INBLK) = INBLK And (MonSETTYPE(DEVNO) And SETTYPE) = 0) Then
                Else
                    High_lim = SspanM(setdata(DEVNO, PVSPA_ADR))
                    Low_lim = SzeroM(setdata(DEVNO, PVSPA_ADR))
                End If
                High_lim = Math.Min(High_lim, setdata(SelCh3, 48))
            Case 52
                If (setdata(SelCh3, 51) = 2) Then High_lim = 1050
                Low_lim = Math.Max(Low_lim, setdata(SelCh3, 53))
            Case 53
                If (setdata(SelCh3, 51) = 2) Then Low_lim = -50
                High_lim = Math.Min(High_lim, setdata(SelCh3, 52))
        End Select

    End Sub

    ''' <summary>
    ''' Maps 0 to 9, in order, to the resource texts msg200 to msg209.
    ''' </summary>
    Public Function MakeAlarmACT(ByVal n As Integer) As String

        Dim sw1 As String

        Select Case n
            Case 0
                sw1 = My.Resources.msg200
            Case 1
                sw1 = My.Resources.msg201
            Case 2
                sw1 = My.Resources.msg202
            Case 3
                sw1 = My.Resources.msg203
            Case 4
                sw1 = My.Resources.msg204
            Case 5
                sw1 = My.Resources.msg205
            Case 6
                sw1 = My.Resources.msg206
            Case 7
                sw1 = My.Resources.msg207
            Case 8
                sw1 = My.Resources.msg208
            Case 9
                sw1 = My.Resources.msg209
        End Select
        MakeAlarmACT = sw1

    End Function

    ''' <summary>
    ''' Sends one setting to unit DevNo, then reads back the setting and the settings that depend on
    ''' it. Com &gt; 0 also sets the shared SetNo to Com and sends Sdata instead of the stored
    ''' value.
    ''' </summary>
    Public Sub SetPara(ByVal DevNo As Integer, Optional ByVal Com As Short = -1, Optional ByVal Sdata As Short = 0)
        Dim ComData As String
        Dim SendData As String
        Dim AdrData As String
        Dim ErrCode As String
        Dim Sw1 As String

        ' Com = -1, or any Com of 0 or less, sends the value already in setdata for the current
        ' SetNo.
        If (Com = -1) Then
            ComData = Right("0000" & Hex(setdata(DevNo, SetNo)), 4)
        Else
            If (Com > 0) Then
                SetNo = Com
                ' The value goes out as four hex digits: 300 becomes "12C" and then "012C", and a
                ' Short of -50 becomes "FFCE".
                ComData = Right("0000" & Hex(Sdata), 4)
            Else
                ComData = Right("0000" & Hex(setdata(DevNo, SetNo)), 4)
            End If
        End If

        ' With bit &H2000 of the CH1 status set, CH1 settings (below 65, or 138 to 151) other than
        ' 2 are not sent. The stored value is restored from setdata2 and the method returns.
        If (((MonCH1STATUS(DevNo) And &H2000S) = &H2000S)) Then '*** ACT
            If (SetNo < 65 Or (SetNo >= 138 And SetNo <= 151)) Then  'DI-DO1ch
                If (SetNo = 2) Then
                Else
                    setdata(DevNo, SetNo) = setdata2(DevNo, SetNo)
                    Exit Sub
                End If
            End If
        Else
            If (SetNo = 16) Then
                ' Settings 16 and 81 (the input types) get 2500 instead of Timeout. The value is
                ' set back at the end.
                STDCom.TimeOut = 2500
            Else
                STDCom.TimeOut = Timeout
            End If
        End If

        ' This block runs after the CH1 block, so when the CH2 bit is clear, its timeout choice is
        ' the one that stands. The CH2 settings (66 to 137, or above 151) other than 67 are
        ' blocked the same way as CH1.
        If (((MonCH2STATUS(DevNo) And &H2000S) = &H2000S)) Then '*** ACT
            If ((SetNo > 65 And SetNo < 138) Or SetNo > 151) Then  'DI-DO2ch
                If (SetNo = 67) Then
                Else
                    setdata(DevNo, SetNo) = setdata2(DevNo, SetNo)
                    Exit Sub
                End If
            End If
        Else
            If (SetNo = 16 Or SetNo = 81) Then
                STDCom.TimeOut = 2500
            Else
                STDCom.TimeOut = Timeout
            End If
        End If

        ' CommandAdr maps the setting number to the register address, which is sent as four hex
        ' digits like the data.
        AdrData = Right("0000" & Hex(CommandAdr(SetNo)), 4)

        ' The unit is addressed by the character 32 + DevNo; for example, unit 1 is Chr(33).
        SendData = Sendcomm(Chr(32 + DevNo), " ", "P", AdrData, ComData, 3)

        ' Only the first character of the reply picks the outcome: 06h accepted, 15h refused with
        ' an error code, 00h no reply.
        Sw1 = Left(SendData, 1)

        Select Case (Sw1)
            Case Chr(&H6S)                                      'OK応答
                MainDisp.ToolStripStatusLabel1.Text = "OK"
                datachangeflg = True

            Case Chr(&H15S)
                MainDisp.ToolStripStatusLabel2.Text = ""
                MainDisp.ToolStripStatusLabel2.BackColor = Color.White
                MainDisp.ToolStripStatusLabel1.Text = "NG"

                ' The third character of a refusal is the error code. Only code "5" is handled
                ' here; other codes fall through to the read-back without restoring setdata.
                ErrCode = Mid(SendData, 3, 1)                   'エラーコード
                Select Case (ErrCode)
                    Case "5"                                       'ﾚｼﾞｽﾀ制限ｴﾗｰ
                        SubDisp_Set.GrbErr.Visible = True
                        SubDisp_Set.Label2.BackColor = Color.Khaki
                        SubDisp_Set.Label2.Text = My.Resources.msg077
                        SubDisp_Set.Timer1.Enabled = True
                        ' The stored value is restored from setdata2 and the method returns before
                        ' the read-back below, so the window keeps showing the old value.
                        setdata(DevNo, SetNo) = setdata2(DevNo, SetNo)
                        Beep()
                        Exit Sub
                End Select

            ' A reply starting with character 0 is shown as a red message (msg492), and the value
            ' is restored.
            Case Chr(&H0S)
                MainDisp.ToolStripStatusLabel1.Text = "NG"
                MainDisp.ToolStripStatusLabel2.BackColor = Color.Red
                MainDisp.ToolStripStatusLabel2.Text = My.Resources.msg492
                setdata(DevNo, SetNo) = setdata2(DevNo, SetNo)
            Case Else
                MainDisp.ToolStripStatusLabel2.Text = ""
                MainDisp.ToolStripStatusLabel2.BackColor = Color.White
                MainDisp.ToolStripStatusLabel1.Text = "NG"
                setdata(DevNo, SetNo) = setdata2(DevNo, SetNo)
        End Select

        ' Re-reading the setting makes setdata match what the unit actually holds after the write,
        ' whether or not it was accepted.
        Setdata_read1Com(DevNo, SetNo)

        ' A change to one setting can move the limits or values of others, so those are re-read
        ' too. These reads use SetDevNo, not DevNo.
        Select Case (SetNo)
            Case 33, 141 To 143       'AL1,a,b,c
                Setdata_read1Com(SetDevNo, ALM3)
                Setdata_read1Com(SetDevNo, 138)
                Setdata_read1Com(SetDevNo, 139)
                Setdata_read1Com(SetDevNo, 140)
            Case 98, 155 To 157       'AL1,d,e,f
                Setdata_read1Com(SetDevNo, 76)
                Setdata_read1Com(SetDevNo, 152)
                Setdata_read1Com(SetDevNo, 153)
                Setdata_read1Com(SetDevNo, 154)
            Case 41, 106                  'CT1
                Setdata_read1Com(SetDevNo, 42)
                Setdata_read1Com(SetDevNo, 107)
            Case 51                       '運転操作
                Setdata_read1Com(SetDevNo, 52)
                Setdata_read1Com(SetDevNo, 53)
            Case 17, 18                   'CH1 PVSP,PVSPAH,PVSPAL
                Setdata_read1Com(SetDevNo, 1)
                Setdata_read1Com(SetDevNo, 58)
                Setdata_read1Com(SetDevNo, 50)
                Setdata_read1Com(SetDevNo, ALM3)        'AL1 CH1
                Setdata_read1Com(SetDevNo, 138)
                Setdata_read1Com(SetDevNo, 139)
                Setdata_read1Com(SetDevNo, 140)
                Setdata_read1Com(SetDevNo, 44)          'RANGEH CH1
                Setdata_read1Com(SetDevNo, 45)          'RANGEL CH1
            Case 82, 83                   'CH2 PVSP,PVSPAH,PVSPAL
                Setdata_read1Com(SetDevNo, 66)
                Setdata_read1Com(SetDevNo, 76)          'AL1 CH2
                Setdata_read1Com(SetDevNo, 152)
                Setdata_read1Com(SetDevNo, 153)
                Setdata_read1Com(SetDevNo, 154)
                Setdata_read1Com(SetDevNo, 109)         'RANGEH CH2
                Setdata_read1Com(SetDevNo, 110)         'RANGEL CH2
            Case 44, 45                   'CH1 RANGEH,RANGEL
                Setdata_read1Com(SetDevNo, 1)
                Setdata_read1Com(SetDevNo, 52)
                Setdata_read1Com(SetDevNo, 53)
                Setdata_read1Com(SetDevNo, 58)          'PVSPAH,PVSPAL CH1
                Setdata_read1Com(SetDevNo, 50)
                Setdata_read1Com(SetDevNo, ALM3)        'AL1 CH1
                Setdata_read1Com(SetDevNo, 138)
                Setdata_read1Com(SetDevNo, 139)
                Setdata_read1Com(SetDevNo, 140)
            Case 109, 110                 'CH2 RANGEH,RANGEL
                Setdata_read1Com(SetDevNo, 66)
                Setdata_read1Com(SetDevNo, 76)
                Setdata_read1Com(SetDevNo, 152)
                Setdata_read1Com(SetDevNo, 153)
                Setdata_read1Com(SetDevNo, 154)
            Case 23, 24, 27, 28           'CH1 SSP,FLC_SSP
                Setdata_read1Com(SetDevNo, 32)
                Setdata_read1Com(SetDevNo, 42)
            Case 88, 89                   'CH2 SSP,FLC_SSP
                Setdata_read1Com(SetDevNo, 97)
                Setdata_read1Com(SetDevNo, 107)
        End Select
        ' Returns the timeout to Timeout after the 2500 used for 16 and 81.
        If (SetNo = 16 Or SetNo = 81) Then

            STDCom.TimeOut = Timeout

        End If

    End Sub

    ''' <summary>
    ''' Returns a bit mask of the block fields that differ between the two units, with 0 when all
    ''' eight match.
    ''' </summary>
    Public Function FunBlockChk(ByVal DEVICE1 As Short, ByVal DEVICE2 As Short) As Short
        Dim RetCode As Short

        On Error Resume Next

        RetCode = 0

        If (MonINBLK1(DEVICE1) <> MonINBLK1(DEVICE2)) Then
            RetCode += 1
        End If

        If (MonINBLK2(DEVICE1) <> MonINBLK2(DEVICE2)) Then
            RetCode += 2
        End If

        If (MonCNTBLK1(DEVICE1) <> MonCNTBLK1(DEVICE2)) Then
            RetCode += 4
        End If

        If (MonCNTBLK2(DEVICE1) <> MonCNTBLK2(DEVICE2)) Then
            RetCode += 8
        End If

        If (MonOUTBLK1(DEVICE1) <> MonOUTBLK1(DEVICE2)) Then
            RetCode += 16
        End If
        If (MonOUTBLK2(DEVICE1) <> MonOUTBLK2(DEVICE2)) Then
            RetCode += 32
        End If
        If (MonOPUSE(DEVICE1) <> MonOPUSE(DEVICE2)) Then
            RetCode += 64
        End If

        If (MonSETTYPE(DEVICE1) <> MonSETTYPE(DEVICE2)) Then
            RetCode += 128
        End If
        ' For example, units that differ only in MonINBLK2 and MonSETTYPE give 2 + 128 = 130.
        Return RetCode

    End Function

    ''' <summary>
    ''' Sets the PV and PVSH display limits of both channels of DEVICE. A channel whose two
    ''' MonSETTYPE bits are not both clear gets the fixed -1999 to 9999.
    ''' </summary>
    Public Sub DispMax(ByVal DEVICE As Short)
        If ((MonSETTYPE(DEVICE) And 1) = 0 And (MonSETTYPE(DEVICE) And 2) = 0) Then
            ' An input setting below 30 takes its display range from the SUpScaleM and SDownScaleM
            ' tables, indexed by that setting.
            If (setdata(DEVICE, 16) < 30) Then
                CH1PVHigh_lim = SUpScaleM(setdata(DEVICE, 16))
                CH1PVLow_lim = SDownScaleM(setdata(DEVICE, 16))
                CH1PVSHHigh_lim = SUpScaleM(setdata(DEVICE, 16))
                CH1PVSHLow_lim = SDownScaleM(setdata(DEVICE, 16))
            Else
                If ((MonINBLK1(DEVICE) = 1 Or MonINBLK1(DEVICE) = 2 Or MonINBLK1(DEVICE) = 3) And RD_VER_number(DEVICE) >= 2) Then
                    ' The display range extends 10% of the span above and 1% below. For example,
                    ' RANGEH 1000 and RANGEL 0 give 1100 and -10.
                    CH1PVHigh_lim = setdata(DEVICE, 44) + ((setdata(DEVICE, 44) - setdata(DEVICE, 45)) * 0.1)
                    CH1PVLow_lim = setdata(DEVICE, 45) - ((setdata(DEVICE, 44) - setdata(DEVICE, 45)) * 0.01)
                Else
                    CH1PVHigh_lim = setdata(DEVICE, 17) + ((setdata(DEVICE, 17) - setdata(DEVICE, 18)) * 0.1)
                    CH1PVLow_lim = setdata(DEVICE, 18) - ((setdata(DEVICE, 17) - setdata(DEVICE, 18)) * 0.01)
                End If
                ' The PVSH limits always come from settings 17 and 18, even when the PV limits use
                ' RANGEH and RANGEL.
                CH1PVSHHigh_lim = setdata(DEVICE, 17) + ((setdata(DEVICE, 17) - setdata(DEVICE, 18)) * 0.1)
                CH1PVSHLow_lim = setdata(DEVICE, 18) - ((setdata(DEVICE, 17) - setdata(DEVICE, 18)) * 0.01)
            End If
        ElseIf ((MonSETTYPE(DEVICE) And 1) = 1 And (MonSETTYPE(DEVICE) And 2) = 0) Then
            CH1PVHigh_lim = 9999
            CH1PVLow_lim = -1999
            CH1PVSHHigh_lim = 9999
            CH1PVSHLow_lim = -1999
        Else
            CH1PVHigh_lim = 9999
            CH1PVLow_lim = -1999
            CH1PVSHHigh_lim = 9999
            CH1PVSHLow_lim = -1999
        End If

        If ((MonSETTYPE(DEVICE) And 4) = 0 And (MonSETTYPE(DEVICE) And 8) = 0) Then
            If (setdata(DEVICE, 81) < 30) Then
                CH2PVHigh_lim = SUpScaleM(setdata(DEVICE, 81))
                CH2PVLow_lim = SDownScaleM(setdata(DEVICE, 81))
                CH2PVSHHigh_lim = SUpScaleM(setdata(DEVICE, 81))
                CH2PVSHLow_lim = SDownScaleM(setdata(DEVICE, 81))
            Else
                If ((MonINBLK2(DEVICE) = 1 Or MonINBLK2(DEVICE) = 2 Or MonINBLK2(DEVICE) = 3) And RD_VER_number(DEVICE) >= 2) Then
                    CH2PVHigh_lim = setdata(DEVICE, 109) + ((setdata(DEVICE, 109) - setdata(DEVICE, 110)) * 0.1)
                    CH2PVLow_lim = setdata(DEVICE, 110) - ((setdata(DEVICE, 109) - setdata(DEVICE, 110)) * 0.01)
                Else
                    CH2PVHigh_lim = setdata(DEVICE, 82) + ((setdata(DEVICE, 82) - setdata(DEVICE, 83)) * 0.1)
                    CH2PVLow_lim = setdata(DEVICE, 83) - ((setdata(DEVICE, 82) - setdata(DEVICE, 83)) * 0.01)
                End If
                CH2PVSHHigh_lim = setdata(DEVICE, 82) + ((setdata(DEVICE, 82) - setdata(DEVICE, 83)) * 0.1)
                CH2PVSHLow_lim = setdata(DEVICE, 83) - ((setdata(DEVICE, 82) - setdata(DEVICE, 83)) * 0.01)
            End If
        ElseIf ((MonSETTYPE(DEVICE) And 4) = 4 And (MonSETTYPE(DEVICE) And 8) = 0) Then
            CH2PVHigh_lim = 9999
            CH2PVLow_lim = -1999
            CH2PVSHHigh_lim = 9999
            CH2PVSHLow_lim = -1999
        Else
            CH2PVHigh_lim = 9999
            CH2PVLow_lim = -1999
            CH2PVSHHigh_lim = 9999
            CH2PVSHLow_lim = -1999
        End If


        ' All eight results are clamped to -1999 to 9999. For example, 9500 and 0 would give
        ' 10450, which is cut to 9999.
        If (CH1PVHigh_lim > 9999) Then
            CH1PVHigh_lim = 9999
        End If
        If (CH1PVLow_lim < -1999) Then
            CH1PVLow_lim = -1999
        End If

        If (CH2PVHigh_lim > 9999) Then
            CH2PVHigh_lim = 9999
        End If
        If (CH2PVLow_lim < -1999) Then
            CH2PVLow_lim = -1999
        End If
        If (CH1PVSHHigh_lim > 9999) Then
            CH1PVSHHigh_lim = 9999
        End If
        If (CH1PVSHLow_lim < -1999) Then
            CH1PVSHLow_lim = -1999
        End If

        If (CH2PVSHHigh_lim > 9999) Then
            CH2PVSHHigh_lim = 9999
        End If
        If (CH2PVSHLow_lim < -1999) Then
            CH2PVSHLow_lim = -1999
        End If

    End Sub

    ''' <summary>
    ''' Leaves the allowed raw range of setting SetNo of unit DevNo in High_lim and Low_lim. The
    ''' sensor-bound values take their range from Limitchk_sensorN, the output limits 23/24, 27/28
    ''' and 88/89 take -5 to 105 (the bounds ScalReset writes), the manual outputs 42/107 take
    ''' -5.0 to 105.0 %, the time 62 takes 00:00 to 99:59 in seconds, and every other setting the
    ''' four-digit display range -1999 to 9999.
    ''' </summary>
    Public Sub Makeranges(ByVal DevNo As Short, ByVal SetNo As Short)
        ' These defaults stay for any SetNo not listed below. Limitchk_sensorN also keeps them
        ' wherever its selects match nothing.
        High_lim = 9999
        Low_lim = -1999
        Select Case SetNo
            Case 1, ALM3, 17, 18, 44, 45, 48, 49, 52, 53, 138 To 140
                ' The setting numbers listed here are the CH1 ones that Limitchk_sensorN handles,
                ' so they are passed with channel 1; the next case passes the CH2 ones with
                ' channel 2.
                Limitchk_sensorN(DevNo, 1, SetNo)
            Case 66, 76, 82, 83, 109, 110, 152 To 154
                Limitchk_sensorN(DevNo, 2, SetNo)
            Case 23, 24, 27, 28, 88, 89
                High_lim = 105
                Low_lim = -5
            Case 42, 107
                High_lim = 1050
                Low_lim = -50
            Case 62
                High_lim = 5999
                Low_lim = 0
        End Select
    End Sub

    ''' <summary>
    ''' The range check of the open settings window: each shown value of unit DevNo outside the
    ''' range Makeranges gives is marked Khaki, the others white. High_lim and Low_lim are put back,
    ''' since a value dialog that checks against them may be open (a timer tick can run this).
    ''' </summary>
    Public Sub RangesChkTest(ByVal DevNo As Short)
        ' Makeranges overwrites High_lim and Low_lim for every shown setting, so they are saved
        ' here and put back at the end.
        Dim HighKeep As Short = High_lim
        Dim LowKeep As Short = Low_lim
        Dim n As Short
        ' Nothing is coloured unless the settings window is loaded and shows this same unit.
        If Not Subdisp_SetFormLoad Or DevNo <> SelCh3 Then Exit Sub
        For n = 1 To AdrNo
            If VisibleSet(n) And SubDisp_Set.Lbls(n) IsNot Nothing Then
                Makeranges(DevNo, n)
                ' Only the stored raw value is compared, with the range computed fresh for each n.
                If setdata(DevNo, n) < Low_lim Or setdata(DevNo, n) > High_lim Then
                    SubDisp_Set.Lbls(n).BackColor = Color.Khaki
                Else
                    SubDisp_Set.Lbls(n).BackColor = Color.White
                End If
            End If
        Next n
        High_lim = HighKeep
        Low_lim = LowKeep
    End Sub

    ''' <summary>
    ''' The OK of the value dialogs: a raw value inside Low_lim to High_lim becomes setting SetNo of
    ''' the unit shown in SubDisp_Set, and timer state 5 sends it (not in demo mode), as SelectDisp
    ''' does. Returns False, storing nothing, for a value out of range (or NaN, no number).
    ''' </summary>
    Public Function SetItemValue(ByVal Raw As Double) As Boolean
        If Not (Raw >= Low_lim And Raw <= High_lim) Then Return False
        ' CShort rounds half to even, so 12.5 is stored as 12 and 13.5 as 14.
        setdata(SelCh3, SetNo) = CShort(Raw)
        ' SetDevNo is the unit that SetPara's dependent read-backs use after the send.
        SetDevNo = SelCh3
        datachangeflg = True
        If Demoflg = False Then
            CommState = 5
        End If
        Return True
    End Function

End Module
