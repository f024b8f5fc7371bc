' Fills a device's label array with text and rebuilds two Boolean flag arrays, DispItem1 and
' DispItem2, from that device's entries in setdata and the Mon*, RD_VER_number and CommandAdr
' tables. TaneiN picks a text for each of two channels and copies it into fixed groups of labels.
' MDispItem1 starts from a copy of DispItem, and MDispItem2 starts from a fixed reset pattern.
' Each then calls small helpers that write one fixed group of indexes, so after that starting step
' every helper call only lowers flags. ComCh maps a command's address to a group code.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module Hedar
    Public Sub TaneiN(ByVal DevNo As Integer, ByRef Com_text() As Label, Optional ByVal Sform As Short = 0, Optional ByRef Munit1 As Label = Nothing, Optional ByRef Munit2 As Label = Nothing)
        Dim i As Short
        ' Each array lists the label indexes that receive one shared text. lbl1 gets the channel-1
        ' text and lbl2 the channel-2 text. lbl3 gets msg274, lbl4 gets "%", and lbl5 is paired by
        ' position with lbl7. The highest index used is 163, so Com_text must reach at least that
        ' bound.
        Dim lbl1() As Short = {1, 8, 11, 14, 17, 18, 21, 25, 29, 30, 34, 39, 48, 49, 50, 58, 44, 45, 138, 139, 140, 144, 145, 146}
        Dim lbl2() As Short = {66, 73, 76, 79, 82, 83, 86, 90, 99, 104, 109, 110, 152, 153, 154, 158, 159, 160}
        Dim lbl3() As Short = {5, 6, 9, 10, 20, 35, 62, 70, 71, 74, 85, 100, 147, 148, 149, 161, 162, 163}
        Dim lbl4() As Short = {7, 23, 24, 27, 28, 32, 42, 72, 88, 89, 97, 107}
        ' lbl5 and lbl7 must keep the same length and order, because the loop below indexes lbl7
        ' with lbl5's counter. For example, Com_text(12) gets "A", Com_text(4) gets msg093 and
        ' Com_text(63) gets "msec".
        Dim lbl5() As Short = {12, 13, 77, 78, 4, 22, 87, 15, 80, 31, 96, 63}
        Dim lbl7() As String = {"A", "A", "A", "A", My.Resources.msg093, My.Resources.msg093, My.Resources.msg093, My.Resources.msg273, My.Resources.msg273, My.Resources.msg097, My.Resources.msg097, "msec"}
        Dim temp As String
        Dim temp2 As String

        ' The channel-1 text comes from setdata(DevNo, 16), and the test depends on MonSETTYPE
        ' bits &H1 and &H2. With only bit &H1 set, a plain threshold is used: 7 or less gives
        ' msg091 and anything above gives msg092.
        If (MonSETTYPE(DevNo) And &H1S) = &H1S And (MonSETTYPE(DevNo) And &H2S) = &H0S Then
            If setdata(DevNo, 16) <= &H7S Then
                temp = My.Resources.msg091
            Else
                temp = My.Resources.msg092
            End If
            Com_text(3).Text = temp
        Else
            ' With any other bit pattern, ranges decide the text: 0–14 and 36–43 give msg091, and
            ' 15–29 and 44–51 give msg092. Any other value, for example 30, makes temp come from
            ' ChTemp. Com_text(3) then shows "%", while every label in lbl1 shows the ChTemp text.
            Select Case setdata(DevNo, 16)
                Case 0 To 14, 36 To 43
                    temp = My.Resources.msg091
                    Com_text(3).Text = temp
                Case 15 To 29, 44 To 51
                    temp = My.Resources.msg092
                    Com_text(3).Text = temp
                Case Else
                    temp = ChTemp(DevNo)
                    Com_text(3).Text = "%"
            End Select
        End If
        ' This is the same selection for channel 2. It uses MonSETTYPE bits &H4/&H8, setdata index
        ' 81, ChTemp2 and Com_text(68), and the result feeds lbl2 and the channel-2 labels below.
        If (MonSETTYPE(DevNo) And &H4S) = &H4S And (MonSETTYPE(DevNo) And &H8S) = &H0S Then
            If setdata(DevNo, 81) <= &H7S Then
                temp2 = My.Resources.msg091
            Else
                temp2 = My.Resources.msg092
            End If
            Com_text(68).Text = temp2
        Else
            Select Case setdata(DevNo, 81)
                Case 0 To 14, 36 To 43
                    temp2 = My.Resources.msg091
                    Com_text(68).Text = temp2
                Case 15 To 29, 44 To 51
                    temp2 = My.Resources.msg092
                    Com_text(68).Text = temp2
                Case Else
                    temp2 = ChTemp2(DevNo)
                    Com_text(68).Text = "%"
            End Select
        End If
        For i = 0 To UBound(lbl1)
            Com_text(lbl1(i)).Text = temp
        Next
        For i = 0 To UBound(lbl2)
            Com_text(lbl2(i)).Text = temp2
        Next
        For i = 0 To UBound(lbl3)
            Com_text(lbl3(i)).Text = My.Resources.msg274
        Next
        For i = 0 To UBound(lbl4)
            Com_text(lbl4(i)).Text = "%"
        Next
        For i = 0 To UBound(lbl5)
            Com_text(lbl5(i)).Text = lbl7(i)
        Next
        ' These four labels get the channel text with msg086 appended, so they follow the
        ' ChTemp/ChTemp2 text too when the "%" case was taken.
        Com_text(36).Text = temp & My.Resources.msg086
        Com_text(37).Text = temp & My.Resources.msg086
        Com_text(101).Text = temp2 & My.Resources.msg086
        Com_text(102).Text = temp2 & My.Resources.msg086
        ' When setdata index 51 equals 2, labels 52 and 53 show "%". Otherwise they follow the
        ' channel-1 text.
        If setdata(DevNo, 51) = 2 Then
            Com_text(52).Text = "%"
            Com_text(53).Text = "%"
        Else
            Com_text(52).Text = temp
            Com_text(53).Text = temp
        End If
        If setdata(DevNo, 55) = 0 Then
            Com_text(56).Text = My.Resources.msg273
            Com_text(57).Text = My.Resources.msg273
            Com_text(59).Text = My.Resources.msg273
        Else
            Com_text(56).Text = My.Resources.msg274
            Com_text(57).Text = My.Resources.msg274
            Com_text(59).Text = My.Resources.msg274
        End If
        ' Callers that pass a nonzero Sform must supply both Munit1 and Munit2, since their Text
        ' is written without a Nothing check.
        If Sform <> 0 Then
            Munit1.Text = temp
            Munit2.Text = temp2
        End If
    End Sub
    ''' <summary>
    ''' Each MdispItem1_* helper below writes its DISP argument, False by default, into a fixed set
    ''' of DispItem1 indexes. Some groups overlap: for example, index 66 is written by the Timer,
    ''' Potention and SV2 helpers.
    ''' </summary>
    Public Sub MdispItem1_UnTimer(Optional ByVal DISP As Boolean = False)
        DispItem1(54) = DISP
        DispItem1(55) = DISP
        DispItem1(56) = DISP
        DispItem1(57) = DISP
        DispItem1(58) = DISP
        DispItem1(59) = DISP
    End Sub
    ''' <summary>
    ''' Sets index 66 together with the two channel-2 groups, so one call covers every channel-2
    ''' index handled by MdispItem1_CH2Set1 and MdispItem1_CH2Set2.
    ''' </summary>
    Public Sub MdispItem1_Timer(Optional ByVal DISP As Boolean = False)
        DispItem1(66) = DISP
        MdispItem1_CH2Set1(DISP)
        MdispItem1_CH2Set2(DISP)
    End Sub
    Public Sub MdispItem1_UnsekigaiCh1(Optional ByVal DISP As Boolean = False)
        DispItem1(22) = DISP
    End Sub
    Public Sub MdispItem1_UnsekigaiCh2(Optional ByVal DISP As Boolean = False)
        DispItem1(87) = DISP
    End Sub
    Public Sub MdispItem1_UnPotention(Optional ByVal DISP As Boolean = False)

    End Sub
    ''' <summary>
    ''' Same as MdispItem1_Timer plus index 1.
    ''' </summary>
    Public Sub MdispItem1_Potention(Optional ByVal DISP As Boolean = False)
        DispItem1(1) = DISP
        DispItem1(66) = DISP
        MdispItem1_CH2Set1(DISP)
        MdispItem1_CH2Set2(DISP)
    End Sub
    Public Sub MdispItem1_UnA11(Optional ByVal DISP As Boolean = False)
        DispItem1(11) = DISP
        DispItem1(33) = DISP
        DispItem1(34) = DISP
        DispItem1(35) = DISP
    End Sub
    ''' <summary>
    ''' UnA12, UnA13 and UnA14 each take every third index from 138, 139 and 140 up to 149. UnA22,
    ''' UnA23 and UnA24 do the same from 152, 153 and 154 up to 163.
    ''' </summary>
    Public Sub MdispItem1_UnA12(Optional ByVal DISP As Boolean = False)
        DispItem1(138) = DISP
        DispItem1(141) = DISP
        DispItem1(144) = DISP
        DispItem1(147) = DISP
    End Sub
    Public Sub MdispItem1_UnA13(Optional ByVal DISP As Boolean = False)
        DispItem1(139) = DISP
        DispItem1(142) = DISP
        DispItem1(145) = DISP
        DispItem1(148) = DISP
    End Sub
    Public Sub MdispItem1_UnA14(Optional ByVal DISP As Boolean = False)
        DispItem1(140) = DISP
        DispItem1(143) = DISP
        DispItem1(146) = DISP
        DispItem1(149) = DISP
    End Sub
    Public Sub MdispItem1_UnA21(Optional ByVal DISP As Boolean = False)
        DispItem1(76) = DISP
        DispItem1(98) = DISP     'A(16A)2014.03.28　3series系統用に追加
        DispItem1(99) = DISP     'A(16A)2014.03.28　3series系統用に追加
        DispItem1(100) = DISP    'A(16A)2014.03.28　3series系統用に追加
    End Sub
    Public Sub MdispItem1_UnA22(Optional ByVal DISP As Boolean = False)
        DispItem1(152) = DISP
        DispItem1(155) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(158) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(161) = DISP    'A(16A)2014.03.28　3series系統用に追加
    End Sub
    Public Sub MdispItem1_UnA23(Optional ByVal DISP As Boolean = False)
        DispItem1(153) = DISP
        DispItem1(156) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(159) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(162) = DISP    'A(16A)2014.03.28　3series系統用に追加
    End Sub
    Public Sub MdispItem1_UnA24(Optional ByVal DISP As Boolean = False)
        DispItem1(154) = DISP
        DispItem1(157) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(160) = DISP    'A(16A)2014.03.28　3series系統用に追加
        DispItem1(163) = DISP    'A(16A)2014.03.28　3series系統用に追加
    End Sub
    Public Sub MdispItem1_UnAEVT1(Optional ByVal DISP As Boolean = False)
        DispItem1(150) = DISP
        DispItem1(164) = DISP
    End Sub
    Public Sub MdispItem1_UnAEVT2(Optional ByVal DISP As Boolean = False)
        DispItem1(151) = DISP
        DispItem1(165) = DISP
    End Sub
    Public Sub MdispItem1_UnHB11(Optional ByVal DISP As Boolean = False)
        DispItem1(12) = DISP
    End Sub
    Public Sub MdispItem1_UnHB12(Optional ByVal DISP As Boolean = False)
        DispItem1(13) = DISP
    End Sub
    Public Sub MdispItem1_UnHB21(Optional ByVal DISP As Boolean = False)
        DispItem1(77) = DISP
    End Sub
    Public Sub MdispItem1_UnHB22(Optional ByVal DISP As Boolean = False)
        DispItem1(78) = DISP
    End Sub
    Public Sub MdispItem1_UnLB1(Optional ByVal DISP As Boolean = False)
        DispItem1(14) = DISP
        DispItem1(15) = DISP
    End Sub
    Public Sub MdispItem1_UnLB2(Optional ByVal DISP As Boolean = False)
        DispItem1(79) = DISP
        DispItem1(80) = DISP
    End Sub
    Public Sub MdispItem1_UnDiff1(Optional ByVal DISP As Boolean = False)
        DispItem1(44) = DISP
        DispItem1(45) = DISP
    End Sub
    Public Sub MdispItem1_UnDiff2(Optional ByVal DISP As Boolean = False)
        DispItem1(109) = DISP
        DispItem1(110) = DISP
    End Sub
    Public Sub MdispItem1_UnCool(Optional ByVal DISP As Boolean = False)
        DispItem1(4) = DISP
        DispItem1(10) = DISP
        DispItem1(26) = DISP
        DispItem1(27) = DISP
        DispItem1(28) = DISP
        DispItem1(29) = DISP
        DispItem1(30) = DISP
    End Sub
    Public Sub MdispItem1_UnSV2(Optional ByVal DISP As Boolean = False)
        DispItem1(66) = DISP
    End Sub
    Public Sub MdispItem1_UnTrans(Optional ByVal DISP As Boolean = False)
        DispItem1(51) = DISP
        DispItem1(52) = DISP
        DispItem1(53) = DISP
    End Sub
    Public Sub MdispItem1_Trans(Optional ByVal DISP As Boolean = False)

    End Sub
    Public Sub MdispItem1_UnExternal(Optional ByVal DISP As Boolean = False)
        DispItem1(47) = DISP
        DispItem1(50) = DISP
    End Sub
    Public Sub MdispItem1_UnInMul1(Optional ByVal DISP As Boolean = False)
        DispItem1(19) = DISP
        DispItem1(44) = DISP
        DispItem1(45) = DISP
    End Sub
    Public Sub MdispItem1_UnInMul2(Optional ByVal DISP As Boolean = False)
        DispItem1(84) = DISP
        DispItem1(109) = DISP
        DispItem1(110) = DISP
    End Sub
    ''' <summary>
    ''' Covers the same indexes as UnDiff1 and UnDiff2 together.
    ''' </summary>
    Public Sub MdispItem1_UnVer2(Optional ByVal DISP As Boolean = False)
        DispItem1(44) = DISP
        DispItem1(45) = DISP
        DispItem1(109) = DISP
        DispItem1(110) = DISP
    End Sub
    ''' <summary>
    ''' Groups every A1x/A2x group from 12 upward, plus both AEVT groups. MDispItem1 uses it for
    ''' devices whose RD_VER_number is below 3.
    ''' </summary>
    Public Sub MdispItem1_UnVer3(Optional ByVal DISP As Boolean = False)
        Call MdispItem1_UnA12(DISP)
        Call MdispItem1_UnA13(DISP)
        Call MdispItem1_UnA14(DISP)
        Call MdispItem1_UnA22(DISP) '3series用　A(16A)2014.03.28
        Call MdispItem1_UnA23(DISP) '3series用　A(16A)2014.03.28
        Call MdispItem1_UnA24(DISP) '3series用　A(16A)2014.03.28
        Call MdispItem1_UnAEVT1(DISP)
        Call MdispItem1_UnAEVT2(DISP)
    End Sub
    ''' <summary>
    ''' Indexes 69 and 75 are forced to False even when DISP is True, so this helper can never raise
    ''' them.
    ''' </summary>
    Public Sub MdispItem1_CH2Set1(Optional ByVal DISP As Boolean = False)
        DispItem1(105) = DISP            'Cha(3-5) #9010追加 2005/07/15
        DispItem1(106) = DISP            'Cha(3-5) #9010追加 2005/07/15
        DispItem1(107) = DISP            'Cha(3-5) #9010追加 2005/07/15
        DispItem1(67) = DISP
        DispItem1(68) = DISP
        DispItem1(69) = False
        DispItem1(70) = DISP
        DispItem1(71) = DISP
        DispItem1(72) = DISP
        DispItem1(73) = DISP
        DispItem1(74) = DISP
        DispItem1(75) = False
        DispItem1(76) = DISP
        DispItem1(77) = DISP
        DispItem1(78) = DISP
        DispItem1(79) = DISP
        DispItem1(80) = DISP
        DispItem1(152) = DISP
        DispItem1(153) = DISP
        DispItem1(154) = DISP
    End Sub
    ''' <summary>
    ''' Indexes 91–94 are always forced to False. When BInput is True, index 81 keeps its current
    ''' value; MDispItem1 uses this for the MonINBLK2 = 4 case.
    ''' </summary>
    Public Sub MdispItem1_CH2Set2(Optional ByVal Disp As Boolean = False, Optional ByVal BInput As Boolean = False)
        If BInput = False Then DispItem1(81) = Disp
        DispItem1(82) = Disp
        DispItem1(83) = Disp
        DispItem1(84) = Disp
        DispItem1(85) = Disp
        DispItem1(86) = Disp
        DispItem1(87) = Disp
        DispItem1(88) = Disp
        DispItem1(89) = Disp
        DispItem1(90) = Disp
        DispItem1(91) = False
        DispItem1(92) = False
        DispItem1(93) = False
        DispItem1(94) = False
        DispItem1(95) = Disp
        DispItem1(96) = Disp
        DispItem1(97) = Disp
        DispItem1(98) = Disp
        DispItem1(99) = Disp
        DispItem1(100) = Disp
        DispItem1(155) = Disp
        DispItem1(156) = Disp
        DispItem1(157) = Disp
        DispItem1(158) = Disp
        DispItem1(159) = Disp
        DispItem1(160) = Disp
        DispItem1(161) = Disp
        DispItem1(162) = Disp
        DispItem1(163) = Disp
        DispItem1(164) = Disp
        DispItem1(165) = Disp
        DispItem1(101) = Disp
        DispItem1(102) = Disp
        DispItem1(103) = Disp
        DispItem1(104) = Disp
        DispItem1(109) = Disp
        DispItem1(110) = Disp
    End Sub
    ''' <summary>
    ''' Rebuilds DispItem1 for one device. It copies DispItem indexes 0–165 and then lowers flags
    ''' according to the device's bit and block settings. Every helper call here passes False, so
    ''' each step can only clear flags. The result is the copy minus the union of all cleared
    ''' groups, and it does not depend on the order of the steps below.
    ''' </summary>
    Public Sub MDispItem1(ByVal DevNo As Integer)
        Array.Copy(DispItem, DispItem1, 166)
        DispItem1(64) = False
        ' Each pair of MonSETTYPE bits is decoded as three cases: both clear, the low bit only, or
        ' the high bit only. When both bits are set, nothing is cleared for that pair.
        If (MonSETTYPE(DevNo) And &H1S) = &H0S And (MonSETTYPE(DevNo) And &H2S) = &H0S Then      'sekigai
            Call MdispItem1_UnsekigaiCh1(False)
        ElseIf (MonSETTYPE(DevNo) And &H1S) = &H1S And (MonSETTYPE(DevNo) And &H2S) = &H0S Then
            Call MdispItem1_UnInMul1(False)
        End If
        If (MonSETTYPE(DevNo) And &H4S) = &H0S And (MonSETTYPE(DevNo) And &H8S) = &H0S Then   'sekigai
            Call MdispItem1_UnsekigaiCh2(False)
            Call MdispItem1_UnTimer(False)
        ElseIf (MonSETTYPE(DevNo) And &H4S) = &H4S And (MonSETTYPE(DevNo) And &H8S) = &H0S Then
            Call MdispItem1_UnTimer(False)
            Call MdispItem1_UnInMul2(False)
        ElseIf (MonSETTYPE(DevNo) And &H4S) = &H0S And (MonSETTYPE(DevNo) And &H8S) = &H8S Then
            Call MdispItem1_UnsekigaiCh2(False)
            Call MdispItem1_Timer(False)
            Call MdispItem1_UnInMul2(False)
            If ((MonINBLK1(DevNo)) <> 4) Then
                Call MdispItem1_UnSV2(False)
            End If
        End If
        ' Bits &H10/&H20: both clear or only &H10 clears index 32, and only &H20 clears index 9.
        If (MonSETTYPE(DevNo) And &H10S) = &H00S And (MonSETTYPE(DevNo) And &H20S) = &H0S Then  'TAISEN
            DispItem1(32) = False    'Cha-9 Appeared
        ElseIf (MonSETTYPE(DevNo) And &H10S) = &H10S And (MonSETTYPE(DevNo) And &H20S) = &H0S Then
            DispItem1(32) = False    'Cha-2 Add
        ElseIf (MonSETTYPE(DevNo) And &H10S) = &H00S And (MonSETTYPE(DevNo) And &H20S) = &H20S Then
            DispItem1(9) = False    'Cha-9 Add
        End If

        ' Bits &H40/&H80: both clear or only &H40 clears index 97, and only &H80 clears indexes 10
        ' and 74.
        If (MonSETTYPE(DevNo) And &H40S) = &H00S And (MonSETTYPE(DevNo) And &H80S) = &H0S Then
            DispItem1(97) = False 'Cha-2
        ElseIf (MonSETTYPE(DevNo) And &H40S) = &H40S And (MonSETTYPE(DevNo) And &H80S) = &H0S Then
            DispItem1(97) = False 'Cha-2
        ElseIf (MonSETTYPE(DevNo) And &H40S) = &H00S And (MonSETTYPE(DevNo) And &H80S) = &H80S Then
            DispItem1(10) = False    'Cha-2
            DispItem1(74) = False    'Cha-9
        End If

        If (MonOPUSE(DevNo) And &H8000S) = &H8000S Then     'A(14)2014.09.24　ﾎﾟｯﾃﾝｼｮﾒｰﾀーオフ設定時の操作OFF
            Call MdispItem1_Potention(False)
        End If

        If (MonOPUSE(DevNo) And &H1S) = &H1S Then                                               'A(2)2014.04.03　HB根元・先端設定
            ' The two alternatives differ only in bit &H2, so the condition reduces to "bit &H4
            ' clear". With bit &H1 set, HB12 is cleared unless &H4 is set. With bit &H1 clear,
            ' both HB11 and HB12 are cleared.
            If ((MonOPUSE(DevNo) And &H2S) = &H0S And (MonOPUSE(DevNo) And &H4S) = &H0S) _
            Or ((MonOPUSE(DevNo) And &H2S) = &H2S And (MonOPUSE(DevNo) And &H4S) = &H0S) Then   'A(2)2014.04.03　HB根元・先端設定
                Call MdispItem1_UnHB12(False)
            End If
        Else                                                                                    'A(2)2014.04.03　HB根元・先端設定
            Call MdispItem1_UnHB11(False)
            Call MdispItem1_UnHB12(False)
        End If
        If (MonOPUSE(DevNo) And &H8S) = &H8S Then                                               'A(2)2014.04.03　HB根元・先端設定
            ' This mirrors the HB1x logic for channel 2: bit &H8 enables the group, and the
            ' condition reduces to "bit &H20 clear".
            If ((MonOPUSE(DevNo) And &H10S) = &H0S And (MonOPUSE(DevNo) And &H20S) = &H0S) _
            Or ((MonOPUSE(DevNo) And &H10S) = &H10S And (MonOPUSE(DevNo) And &H20S) = &H0S) Then
                Call MdispItem1_UnHB22(False)
            End If
        Else                                                                                    'A(2)2014.04.03　HB根元・先端設定
            Call MdispItem1_UnHB21(False)
            Call MdispItem1_UnHB22(False)
        End If
        ' The A11 group survives only when both bits &H80 and &H100 are set. Either bit being
        ' clear hides it.
        If (MonOPUSE(DevNo) And &H80S) = &H0S Then
            Call MdispItem1_UnA11(False)
        End If
        If (MonOPUSE(DevNo) And &H100S) = &H0S Then
            Call MdispItem1_UnA11(False)
        End If
        If (MonOPUSE(DevNo) And &H200S) = &H0S Then
            Call MdispItem1_UnLB1(False)
        End If
        If (MonOPUSE(DevNo) And &H400S) = &H0S Then
            Call MdispItem1_UnLB2(False)
        End If
        '                                               'A(16)2014.03.28　A系アラーム未使用の場合のアラーム項目DI非表示
        If ((MonOPUSE(DevNo) And &H800S) = &H0S And (MonOPUSE(DevNo) And &H1000S) = &H0S) Then
            Call MdispItem1_UnA12(False)
            Call MdispItem1_UnA13(False)
            Call MdispItem1_UnA14(False)
            Call MdispItem1_UnA22(False)
            Call MdispItem1_UnA23(False)
            Call MdispItem1_UnA24(False)
            Call MdispItem1_UnAEVT1(False)
            Call MdispItem1_UnAEVT2(False)

        ElseIf (MonOPUSE(DevNo) And &H800S) = &H800S And (MonOPUSE(DevNo) And &H1000S) = &H0S Then

        ElseIf (MonOPUSE(DevNo) And &H800S) = &H0S And (MonOPUSE(DevNo) And &H1000S) = &H1000S Then
            Call MdispItem1_UnA13(False)
            Call MdispItem1_UnA14(False)
            Call MdispItem1_UnA23(False)
            Call MdispItem1_UnA24(False)
            Call MdispItem1_UnAEVT1(False)
        End If
        ' A MonINBLK1 value of 0 or 4 clears the Diff1 pair, and every other value leaves it.
        Select Case MonINBLK1(DevNo)
            Case 0                        'Cha(1-8)
                Call MdispItem1_UnDiff1(False)
            Case 4
                Call MdispItem1_UnDiff1(False)
        End Select
        ' MonINBLK2 value 4 clears all channel-2 groups and index 66. BInput True keeps index 81
        ' out of this call, though other steps may still clear it.
        Select Case MonINBLK2(DevNo)                    'Cha(1-8)     2004/12/21
            Case 0
                Call MdispItem1_UnDiff2(False)
                Call MdispItem1_UnExternal(False)
            Case 1, 2, 3
                Call MdispItem1_UnExternal(False)
            Case 4
                Call MdispItem1_UnDiff2(False)
                Call MdispItem1_CH2Set1(False)
                Call MdispItem1_CH2Set2(False, True)    'Cha(3-7)A(4)
                DispItem1(66) = False
        End Select
        ' MonCNTBLK1 value 0 clears the cooling group. Value 1 clears the channel-2 groups and
        ' index 66, except when MonINBLK1 is 4.
        Select Case MonCNTBLK1(DevNo)
            Case 0
                Call MdispItem1_UnCool(False)
            Case 1
                If (MonINBLK1(DevNo)) <> 4 Then                                         'A(9)　2014.04.21
                    Call MdispItem1_CH2Set1(False)
                    Call MdispItem1_CH2Set2(False)
                    Call MdispItem1_UnSV2(False)
                End If
        End Select
        Select Case MonOUTBLK1(DevNo)
            Case 1, 2            'Cha(7-10) A(4) 2008/02/22  'Cha(8-11)
                If (MonINBLK1(DevNo)) <> 4 Then
                End If
        End Select
        ' MonOUTBLK2 value 0 clears the Trans group, and value 1 clears all channel-2 groups and
        ' index 66.
        Select Case MonOUTBLK2(DevNo)
            Case 0
                Call MdispItem1_UnTrans(False)
            Case 1
                Call MdispItem1_CH2Set1(False)
                Call MdispItem1_CH2Set2(False)      'A(13)2014.09.19
                DispItem1(66) = False
        End Select
        ' Indexes 48 and 49 are cleared only when neither input block is 4 and MonOPUSE bit &H8000
        ' is clear.
        If (MonINBLK1(DevNo)) <> 4 And (MonINBLK2(DevNo)) <> 4 Then
            If (MonOPUSE(DevNo) And &H8000S) = &H0S Then
                DispItem1(48) = False
                DispItem1(49) = False
            End If
        End If
        ' The version checks add up: for example, a device at version 1 loses both the UnVer2 and
        ' the UnVer3 groups, and version 2 loses only UnVer3.
        If RD_VER_number(DevNo) < 2 Then
            Call MdispItem1_UnVer2(False)
        End If
        If RD_VER_number(DevNo) < 3 Then
            Call MdispItem1_UnVer3(False)
        End If
    End Sub
    ''' <summary>
    ''' lbl2 holds three DispItem2 indexes for each entry of lbl1, so it must stay exactly three
    ''' times as long. For i = 0, a zero in setdata index 33 clears DispItem2 11, 34 and 35. For i =
    ''' 1, a zero at 141 clears 138, 144 and 147.
    ''' </summary>
    Public Sub MDispItem2_UnADisp(ByVal DEVICE As Integer)
        Dim i As Short
        Dim lbl1() As Short = {33, 141, 142, 143, 98, 155, 156, 157}
        Dim lbl2() As Short = {11, 34, 35, 138, 144, 147, 139, 145, 148, 140, 146, 149, 76, 99, 100, 152, 158, 161, 153, 159, 162, 154, 160, 163}

        For i = 0 To UBound(lbl1)
            If setdata(DEVICE, lbl1(i)) = 0 Then          'アラームディスプレイ解除なし
                DispItem2(lbl2(3 * i)) = False
                DispItem2(lbl2(3 * i + 1)) = False
                DispItem2(lbl2(3 * i + 2)) = False
            End If
        Next
    End Sub
    Public Sub MDispItem2_UnIn1Disp(ByVal DEVICE As Integer)
        ' &H1E is 30. For example, a value of 29 clears 19, 44 and 45, while 30 or more clears
        ' only 39.
        If setdata(DEVICE, 16) < &H1ES Then
            DispItem2(19) = False   'A(21)2015.04.16　DispItem2の削除漏れがあった為。
            DispItem2(44) = False                'A(12)2014.12.09
            DispItem2(45) = False                'A(12)2014.12.09
        Else
            DispItem2(39) = False
        End If
    End Sub
    Public Sub MDispItem2_UnIn2Disp(ByVal DEVICE As Integer)
        ' This is the same split for channel 2, on setdata index 81: below 30 clears 84, 109 and
        ' 110, otherwise 104.
        If setdata(DEVICE, 81) < &H1ES Then
            DispItem2(84) = False   'A(21)2015.04.16　DispItem2の削除漏れがあった為。
            DispItem2(109) = False                'A(12)2014.12.09
            DispItem2(110) = False
        Else
            DispItem2(104) = False
        End If
    End Sub
    Public Sub MDispItem2_UnPID1(ByVal DEVICE As Integer)
        ' A zero in setdata index 3 clears the whole channel-1 group. Otherwise index 25 is
        ' cleared and setdata 5 and 6 decide the rest. 5 = 0 clears 7 and 39. 5 ≠ 0 with 6 = 0
        ' clears 2, 7, 39 and 8. Both nonzero clears only 8.
        If setdata(DEVICE, 3) = 0 Then                 'D3』開閉出力なし　1系
            DispItem2(2) = False
            DispItem2(5) = False
            DispItem2(6) = False
            DispItem2(7) = False
            DispItem2(8) = False
            DispItem2(9) = False
            DispItem2(39) = False
            DispItem2(23) = False
            DispItem2(24) = False
            DispItem2(4) = False
            DispItem2(10) = False
            DispItem2(27) = False
            DispItem2(28) = False
        Else
            DispItem2(25) = False               'D3
            If setdata(DEVICE, 5) = 0 Then
                DispItem2(7) = False
                DispItem2(39) = False
                If setdata(DEVICE, 6) <> 0 Then
                End If
            ElseIf setdata(DEVICE, 6) = 0 Then
                DispItem2(2) = False
                DispItem2(7) = False
                DispItem2(39) = False
                DispItem2(8) = False
            Else
                DispItem2(8) = False
            End If
            ' Setdata index 4 chooses between two exclusive groups: zero clears 10, 27 and 28, and
            ' nonzero clears 29.
            If setdata(DEVICE, 4) = 0 Then                    'D3』モータレシオなし 1系
                DispItem2(10) = False
                DispItem2(27) = False
                DispItem2(28) = False
            Else                                                'D3』モータレシオあり 1系
                DispItem2(29) = False
            End If
        End If
    End Sub
    Public Sub MDispItem2_UnPID2(ByVal DEVICE As Integer)
        ' This mirrors MDispItem2_UnPID1 for channel 2, using setdata indexes 68, 70 and 71. In
        ' the nonzero branch, 90 and 94 are always cleared first.
        If setdata(DEVICE, 68) = 0 Then
            DispItem2(67) = False
            DispItem2(70) = False
            DispItem2(71) = False
            DispItem2(72) = False
            DispItem2(73) = False
            DispItem2(74) = False
            DispItem2(104) = False
            DispItem2(88) = False
            DispItem2(89) = False

        Else
            DispItem2(90) = False              'D3-
            DispItem2(94) = False 'D3-
            If setdata(DEVICE, 70) = 0 Then
                DispItem2(72) = False
                DispItem2(104) = False
                If setdata(DEVICE, 71) <> 0 Then
                End If
            ElseIf setdata(DEVICE, 71) = 0 Then
                DispItem2(67) = False
                DispItem2(72) = False
                DispItem2(104) = False
                DispItem2(73) = False
            Else
                DispItem2(73) = False
            End If

        End If
    End Sub
    ''' <summary>
    ''' Writes DISP to the channel-1 group, including indexes 138–140.
    ''' </summary>
    Public Sub MdispItem2_ManualCh1(Optional ByVal DISP As Boolean = False)
        DispItem2(2) = DISP
        DispItem2(3) = DISP
        DispItem2(4) = DISP
        DispItem2(5) = DISP
        DispItem2(6) = DISP
        DispItem2(7) = DISP
        DispItem2(8) = DISP
        DispItem2(9) = DISP
        DispItem2(10) = DISP
        DispItem2(11) = DISP
        DispItem2(12) = DISP
        DispItem2(13) = DISP
        DispItem2(14) = DISP
        DispItem2(15) = DISP
        DispItem2(138) = DISP
        DispItem2(139) = DISP
        DispItem2(140) = DISP
    End Sub
    ''' <summary>
    ''' Like the DispItem1 channel-2 helper, indexes 69 and 75 are always forced to False.
    ''' </summary>
    Public Sub MdispItem2_ManualCh2(Optional ByVal DISP As Boolean = False)
        DispItem2(67) = DISP
        DispItem2(68) = DISP
        DispItem2(69) = False
        DispItem2(70) = DISP
        DispItem2(71) = DISP
        DispItem2(72) = DISP
        DispItem2(73) = DISP
        DispItem2(74) = DISP
        DispItem2(75) = False
        DispItem2(76) = DISP
        DispItem2(77) = DISP
        DispItem2(78) = DISP
        DispItem2(79) = DISP
        DispItem2(80) = DISP
        DispItem2(152) = DISP
        DispItem2(153) = DISP
        DispItem2(154) = DISP
    End Sub
    ''' <summary>
    ''' Rebuilds DispItem2 for one device. The loop must run first: it raises indexes 1–110 and
    ''' 138–165, lowers 111–137, and leaves index 0 untouched. Every later step only clears flags,
    ''' so their relative order does not change the result.
    ''' </summary>
    Public Sub MDispItem2(ByVal DevNo As Integer)
        Dim i As Short


        For i = 1 To 165
            If i >= 111 And i < 138 Then
                DispItem2(i) = False
            Else
                DispItem2(i) = True
            End If
        Next
        Call MDispItem2_UnADisp(DevNo)
        Call MDispItem2_UnIn1Disp(DevNo)
        Call MDispItem2_UnIn2Disp(DevNo)
        Call MDispItem2_UnPID1(DevNo)
        Call MDispItem2_UnPID2(DevNo)
        ' Indexes 56 and 57 stay raised only when setdata index 54 is 1 or 2.
        If setdata(DevNo, 54) <> 1 And setdata(DevNo, 54) <> 2 Then
            DispItem2(56) = False  '1
            DispItem2(57) = False  '2
        End If
        ' When bit &H4000 of the channel status is set, the whole channel-1 group is cleared. When
        ' it is clear, only index 42 is cleared. Channel 2 below does the same with index 107.
        If (MonCH1STATUS(DevNo) And &H4000S) = &H4000S Then
            Call MdispItem2_ManualCh1(False)    'B0-3
        Else
            DispItem2(42) = False   'PID/PO
        End If
        If (MonCH2STATUS(DevNo) And &H4000S) = &H4000S Then
            Call MdispItem2_ManualCh2(False)    'B0-3
        Else
            DispItem2(107) = False   'PID
        End If
    End Sub
    ''' <summary>
    ''' Maps the address returned by CommandAdr into a group code by ranges. Below 48 gives 1, 48–79
    ''' gives 3 and 80–127 gives 2. From 128 up to 239, the ranges are 16 wide. For example, 150
    ''' gives 21, 210 gives 1 and 230 gives 2. An address of 240 or more matches no branch, so the
    ''' Short default of 0 is returned.
    ''' </summary>
    Public Function ComCh(ByVal com As Short) As Short
        Dim cadr As Short = CommandAdr(com)
        Dim Comcmd As Short
        If cadr < 48 Then                           'For Device OutPut
            Comcmd = 1
        ElseIf cadr < 80 Then                       'CH2 Moniter
            Comcmd = 3
        ElseIf cadr >= 80 And cadr < 128 Then       'Setdata
            Comcmd = 2
        ElseIf cadr >= 128 And cadr < 144 Then
            Comcmd = 11
        ElseIf cadr >= 144 And cadr < 160 Then
            Comcmd = 21
        ElseIf cadr >= 160 And cadr < 176 Then
            Comcmd = 50
        ElseIf cadr >= 176 And cadr < 192 Then
            Comcmd = 40
        ElseIf cadr >= 192 And cadr < 208 Then
            Comcmd = 70
        ElseIf cadr >= 208 And cadr < 224 Then
            Comcmd = 1
        ElseIf cadr >= 224 And cadr < 240 Then      'Setdata
            Comcmd = 2
        End If
        ComCh = Comcmd
    End Function

    ' Called on each refresh of the main window's channel tab; the item views are built by
    ' ItemDisplay1/ItemDisplay3 and SubDisp_Set, so no group view is left for it to build.
    Public Sub MakeGroupView(ByVal mode As Integer)
    End Sub
End Module
