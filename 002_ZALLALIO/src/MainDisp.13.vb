' For the instrument chosen by DevNo, this code decides which setting rows on the main form are
' shown, and it refreshes per-device trace error flags and the auto/manual texts. Each row is an
' index into three parallel label arrays, LblSets, Lbls and LblTs, and its visibility is copied
' into Hedar.VisibleSet so other code can read the same state. ItemDisplay3NOUSE runs a long chain
' of rules driven by Hedar.setdata, the MonSETTYPE and MonCNTBLK1 values and RD_VER_number. When
' two blocks set the same row, the later one wins, so the order of the blocks is part of the
' result. ItemDisplay3 instead combines two per-row flag arrays and passes the result to
' ItemDisplay1Sub, TraceParaSet turns device check states for slots 0 to 94 into PV, SV and MV
' error flags, and AUTO_MANUALDisplay1 refills the texts of rows 41 and 42.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    'Item Label define
    '-------------------------------------------------------------------------------

    '-------------------------------------------------------------------------------
    'Define Const Area
    '-------------------------------------------------------------------------------


    '計器一台分の項目表示 3NOUSE
    Sub ItemDisplay3NOUSE(ByVal DevNo As Integer)
        ' Lists row indices 138 to 165, which are hidden as one group when the instrument reports
        ' a version below 3. ReDim to 27 gives 28 slots, one for each index.
        Dim BadItems() As Short

        ReDim BadItems(27)
        BadItems(0) = 138    ' CH1 入力種類
        BadItems(1) = 139    ' CH1 入力モード
        BadItems(2) = 140    ' CH1 入力範囲上限
        BadItems(3) = 141    ' CH1 入力範囲下限
        BadItems(4) = 142    ' CH1 小数点桁位置
        BadItems(5) = 143    ' CH1 トータル下位
        BadItems(6) = 144    ' CH1 トータル上位
        BadItems(7) = 145    ' CH1 トータルカウントアップ値
        BadItems(8) = 146    ' CH1 トータルスケールコード
        BadItems(9) = 147    ' CH1 スケーリング上限設定
        ' The slots between 9 and 16 are addressed through the named constants ALM2, ALM3, ALM4,
        ' xLOOP, UP and DOWN, so changing any of those constants also changes which array slot
        ' receives these row numbers.
        BadItems(ALM2) = 148    ' CH1 スケーリング下限設定
        BadItems(ALM3) = 149    ' CH1 MV入力種類
        BadItems(ALM4) = 150    ' CH1 MV入力モード
        BadItems(xLOOP) = 151     ' CH1 MV入力上限設定
        BadItems(UP) = 152     ' CH1 MV入力下限設定 
        BadItems(DOWN) = 153     ' CH1 MV正逆動作
        BadItems(16) = 154     ' CH2 入力種類
        BadItems(17) = 155     ' CH2 入力モード
        BadItems(18) = 156     ' CH2 入力範囲上限
        BadItems(19) = 157     ' CH2 入力範囲下限
        BadItems(20) = 158     ' CH2 小数点桁位置
        BadItems(21) = 159     ' CH2 トータル下位
        BadItems(22) = 160     ' CH2 トータル上位
        BadItems(23) = 161     ' CH2 トータルカウントアップ値
        BadItems(24) = 162     ' CH2 トータルスケールコード
        BadItems(25) = 163     ' CH1 スケーリング上限設定
        BadItems(26) = 164     ' CH1 スケーリング下限設定
        BadItems(27) = 165     ' CH2 MV入力種類

        '-------------------------------------------------
        'CH1 アラームタイプ
        '-------------------------------------------------
        Call CH1AlarmDisplay(DevNo)

        '-------------------------------------------------
        'CH2 アラームタイプ
        '-------------------------------------------------
        Call CH2AlarmDisplay(DevNo)

        ' Only instruments reporting version 3 or higher get the extra CH1/CH2 alarm rows
        ' (Display2 to Display4) and the event rows for both channels. Older ones instead pass
        ' every BadItems row to ItemDisplay1Sub with False.
        If Hedar.RD_VER_number(DevNo) >= 3 Then
            Call CH1AlarmDisplay2(DevNo)
            Call CH1AlarmDisplay3(DevNo)
            Call CH1AlarmDisplay4(DevNo)
            Call CH2AlarmDisplay2(DevNo)
            Call CH2AlarmDisplay3(DevNo)
            Call CH2AlarmDisplay4(DevNo)

            Call CH1EVTDisplay1(DevNo)
            Call CH1EVTDisplay2(DevNo)
            Call CH2EVTDisplay1(DevNo)
            Call CH2EVTDisplay2(DevNo)
        Else
            ' UBound returns 27 here, so the loop covers all 28 slots, including index 0.
            For i As Short = 0 To UBound(BadItems)
                Call ItemDisplay1Sub(BadItems(i), False)
            Next
        End If


        ' The range test accepts setdata entry 16 values from 30 to 35 inclusive. For example, 30
        ' shows row 19 and hides row 39, while 29 or 36 falls to the Else branch. Both sides of
        ' each And are always evaluated.
        If (Hedar.setdata(DevNo, 16) > 29) And (Hedar.setdata(DevNo, 16) < 36) Then
            Me.LblSets(19).Visible = True
            Me.Lbls(19).Visible = True
            Hedar.VisibleSet(19) = True

            ' Rows 19 and 39 act as alternatives. Whenever row 19 is shown, row 39 is hidden, and
            ' Hedar.VisibleSet is updated alongside the labels so both stay in step.
            Me.LblSets(39).Visible = False
            Me.Lbls(39).Visible = False
            Me.LblTs(39).Visible = False
            Hedar.VisibleSet(39) = False

        Else
            ' Outside the 30 to 35 range, row 19 is always hidden, and row 39 then depends on the
            ' three CH1 setdata entries tested below.
            Me.LblSets(19).Visible = False
            Me.Lbls(19).Visible = False
            Hedar.VisibleSet(19) = False

            ' Row 39 appears only when setdata entries 3, 5 and 6 are all nonzero. A single zero,
            ' such as entry 3 = 1, entry 5 = 0, entry 6 = 4, hides it.
            If (Hedar.setdata(DevNo, 3) <> 0) And (Hedar.setdata(DevNo, 5) <> 0) And (Hedar.setdata(DevNo, 6) <> 0) Then
                Me.LblSets(39).Visible = True
                Me.Lbls(39).Visible = True
                Me.LblTs(39).Visible = True
                Hedar.VisibleSet(39) = True
            Else
                Me.LblSets(39).Visible = False
                Me.Lbls(39).Visible = False
                Me.LblTs(39).Visible = False
                Hedar.VisibleSet(39) = False
            End If
        End If

        ' This is the same rule for CH2. Every setdata index and row number here is the CH1 one
        ' plus 65 (16→81, 3→68, 5→70, 6→71, 19→84, 39→104), so a change to one channel's rule
        ' normally needs the matching change in the other.
        If (Hedar.setdata(DevNo, 81) > 29) And (Hedar.setdata(DevNo, 81) < 36) Then
            Me.LblSets(84).Visible = True
            Me.Lbls(84).Visible = True
            Hedar.VisibleSet(84) = True

            Me.LblSets(104).Visible = False
            Me.Lbls(104).Visible = False
            Me.LblTs(104).Visible = False
            Hedar.VisibleSet(104) = False
        Else
            Me.LblSets(84).Visible = False
            Me.Lbls(84).Visible = False
            Hedar.VisibleSet(84) = False

            ' Row 104 needs setdata entries 68, 70 and 71 all nonzero, mirroring entries 3, 5 and
            ' 6 for row 39.
            If (Hedar.setdata(DevNo, 68) <> 0) And (Hedar.setdata(DevNo, 70) <> 0) And (Hedar.setdata(DevNo, 71) <> 0) Then
                Me.LblSets(104).Visible = True
                Me.Lbls(104).Visible = True
                Me.LblTs(104).Visible = True
                Hedar.VisibleSet(104) = True
            Else
                Me.LblSets(104).Visible = False
                Me.Lbls(104).Visible = False
                Me.LblTs(104).Visible = False
                Hedar.VisibleSet(104) = False
            End If
        End If

        '-------------------------------------------------
        ' MV % 値設定
        ' MV 下限値設定
        ' MV 上限値設定
        ' PV 下限値設定
        ' PV 上限値設定
        '-------------------------------------------------
        If ((Hedar.MonSETTYPE(DevNo) And &H10) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H20) = &H20) Then
            ' Row 9 is hidden only for the bit pattern &H10 clear with &H20 set. For example,
            ' MonSETTYPE = &H20 hides it, while &H30 or &H00 shows it. The CH2 setting-unit block
            ' and the final overrides below can still hide it again.
            Me.LblSets(9).Visible = False
            Me.Lbls(9).Visible = False
            Me.LblTs(9).Visible = False
            Hedar.VisibleSet(9) = False
        Else
            Me.LblSets(9).Visible = True
            Me.Lbls(9).Visible = True
            Me.LblTs(9).Visible = True
            Hedar.VisibleSet(9) = True
        End If

        '-------------------------------------------------
        ' CH2　設定単位
        '-------------------------------------------------
        If (Hedar.MonCNTBLK1(DevNo) And &H1) = &H1 And (Hedar.MonCNTBLK1(DevNo) And &H2) = &H0 Then
            ' This repeats the row 9 rule for row ALM2, but only when MonCNTBLK1 has bit &H1 set
            ' and bit &H2 clear. Values 1 or 5 qualify; 3 does not. Otherwise ALM2 is left
            ' unchanged until the later CH2 setting-unit block.
            If ((Hedar.MonSETTYPE(DevNo) And &H10) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H20) = &H20) Then
                Me.LblSets(ALM2).Visible = False
                Me.Lbls(ALM2).Visible = False
                Me.LblTs(ALM2).Visible = False
                Hedar.VisibleSet(ALM2) = False
            Else
                Me.LblSets(ALM2).Visible = True
                Me.Lbls(ALM2).Visible = True
                Me.LblTs(ALM2).Visible = True
                Hedar.VisibleSet(ALM2) = True
            End If
        End If

        '-------------------------------------------------
        ' SV 下限値設定
        ' SV 上限値設定
        '-------------------------------------------------
        If ((Hedar.MonSETTYPE(DevNo) And &H40) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H80) = &H80) Then
            ' Row 74 is hidden for &H40 clear with &H80 set. MonSETTYPE = &H80 hides it and &HC0
            ' shows it. The CH2 tag block and the final overrides may still hide it afterwards.
            Me.LblSets(74).Visible = False
            Me.Lbls(74).Visible = False
            Me.LblTs(74).Visible = False
            Hedar.VisibleSet(74) = False
        Else
            Me.LblSets(74).Visible = True
            Me.Lbls(74).Visible = True
            Me.LblTs(74).Visible = True
            Hedar.VisibleSet(74) = True
        End If

        '-------------------------------------------------
        ' SV % 値設定
        If (Hedar.MonSETTYPE(DevNo) And &H1) = &H1 Then '5
            ' Row 22 follows bit &H1 of MonSETTYPE alone: a set bit shows the row and a clear bit
            ' hides it.
            Me.LblSets(22).Visible = True
            Me.Lbls(22).Visible = True
            Me.LblTs(22).Visible = True
            Hedar.VisibleSet(22) = True
        Else
            Me.LblSets(22).Visible = False
            Me.Lbls(22).Visible = False
            Me.LblTs(22).Visible = False
            Hedar.VisibleSet(22) = False
        End If

        '-------------------------------------------------
        ' CH１ 上部グラフ表示有無
        If (Hedar.MonSETTYPE(DevNo) And &H4) = &H4 Then '5
            ' Row 87 follows bit &H4 of MonSETTYPE alone, with no other condition.
            Me.LblSets(87).Visible = True
            Me.Lbls(87).Visible = True
            Me.LblTs(87).Visible = True
            Hedar.VisibleSet(87) = True
        Else
            Me.LblSets(87).Visible = False
            Me.Lbls(87).Visible = False
            Me.LblTs(87).Visible = False
            Hedar.VisibleSet(87) = False
        End If

        '-------------------------------------------------
        ' CH1 タグ（入力フィルタ）
        '-------------------------------------------------

        If Hedar.setdata(DevNo, 3) = 0 Then
            ' When setdata entry 3 is zero, the whole CH1 tag group goes through ItemDisplay1Sub.
            ' Rows 25 and 31 are passed True while the other rows are passed False, so those two
            ' are handled differently from the rest of the group.
            Call ItemDisplay1Sub(2, False)  'ADR2	5	タグ

            Call ItemDisplay1Sub(5, False)  'ADR5	8	入力フィルタ
            Call ItemDisplay1Sub(6, False)  'ADR6	9	上限スケール
            Call ItemDisplay1Sub(7, False)  'ADR7	10	下限スケール
            Call ItemDisplay1Sub(8, False)  'ADR8	11	小数点位置
            Call ItemDisplay1Sub(9, False)  'ADR9	12	単位
            Call ItemDisplay1Sub(ALM2, False) 'ADR10	13	基本設定単位2
            Call ItemDisplay1Sub(23, False)  'ADR23	26	上限アラーム設定
            Call ItemDisplay1Sub(24, False)  'ADR24	27	上限アラームヒステリシス
            Call ItemDisplay1Sub(25, True)  'ADR25	28	上限アラーム遅延時間
            Call ItemDisplay1Sub(31, True)  'ADR31	34	移動平均回数
        ElseIf Hedar.setdata(DevNo, 5) <> 0 And Hedar.setdata(DevNo, 6) <> 0 Then
            ' The four branches from here cover every zero/nonzero combination of setdata entries
            ' 5 and 6, so exactly one runs whenever entry 3 is nonzero. When both are nonzero, tag
            ' row 2 shows text msg193, rows 8 and 25 are hidden, and the rest of the group is
            ' shown.
            Me.LblSets(2).Visible = True    'ADR2	5	タグ
            Me.Lbls(2).Visible = True
            Hedar.VisibleSet(2) = True
            Me.LblSets(2).Text = My.Resources.msg193

            Me.LblSets(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblSets(6).Visible = True  'ADR6	9	上限スケール
            Me.LblSets(7).Visible = True  'ADR7	10	下限スケール
            Me.LblSets(8).Visible = False  'ADR8	11	小数点位置
            Me.LblSets(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblSets(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblSets(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblSets(31).Visible = True  'ADR31	34	移動平均回数

            Me.Lbls(5).Visible = True  'ADR5	8	入力フィルタ
            Me.Lbls(6).Visible = True  'ADR6	9	上限スケール
            Me.Lbls(7).Visible = True  'ADR7	10	下限スケール
            Me.Lbls(8).Visible = False  'ADR8	11	小数点位置
            Me.Lbls(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.Lbls(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.Lbls(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.Lbls(31).Visible = True  'ADR31	34	移動平均回数

            Me.LblTs(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblTs(6).Visible = True  'ADR6	9	上限スケール
            Me.LblTs(7).Visible = True  'ADR7	10	下限スケール
            Me.LblTs(8).Visible = False  'ADR8	11	小数点位置
            Me.LblTs(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblTs(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblTs(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblTs(31).Visible = True  'ADR31	34	移動平均回数

            Hedar.VisibleSet(5) = True  'ADR5	8	入力フィルタ
            Hedar.VisibleSet(6) = True  'ADR6	9	上限スケール
            Hedar.VisibleSet(7) = True  'ADR7	10	下限スケール
            Hedar.VisibleSet(8) = False  'ADR8	11	小数点位置
            Hedar.VisibleSet(23) = True  'ADR23	26	上限アラーム設定
            Hedar.VisibleSet(24) = True  'ADR24	27	上限アラームヒステリシス
            Hedar.VisibleSet(25) = False  'ADR25	28	上限アラーム遅延時間
            Hedar.VisibleSet(31) = True  'ADR31	34	移動平均回数

        ElseIf Hedar.setdata(DevNo, 5) = 0 And Hedar.setdata(DevNo, 6) <> 0 Then
            ' With entry 5 zero and entry 6 nonzero, the tag text switches to msg194. Scale row 7
            ' is hidden and decimal-point row 8 is shown, the reverse of the branch above.
            Me.LblSets(2).Visible = True    'ADR2	5	タグ
            Me.Lbls(2).Visible = True
            Hedar.VisibleSet(2) = True
            Me.LblSets(2).Text = My.Resources.msg194

            Me.LblSets(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblSets(6).Visible = True  'ADR6	9	上限スケール
            Me.LblSets(7).Visible = False  'ADR7	10	下限スケール
            Me.LblSets(8).Visible = True  'ADR8	11	小数点位置
            Me.LblSets(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblSets(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblSets(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblSets(31).Visible = True  'ADR31	34	移動平均回数

            Me.Lbls(5).Visible = True  'ADR5	8	入力フィルタ
            Me.Lbls(6).Visible = True  'ADR6	9	上限スケール
            Me.Lbls(7).Visible = False  'ADR7	10	下限スケール
            Me.Lbls(8).Visible = True  'ADR8	11	小数点位置
            Me.Lbls(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.Lbls(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.Lbls(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.Lbls(31).Visible = True  'ADR31	34	移動平均回数

            Me.LblTs(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblTs(6).Visible = True  'ADR6	9	上限スケール
            Me.LblTs(7).Visible = False  'ADR7	10	下限スケール
            Me.LblTs(8).Visible = True  'ADR8	11	小数点位置
            Me.LblTs(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblTs(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblTs(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblTs(31).Visible = True  'ADR31	34	移動平均回数

            Hedar.VisibleSet(5) = True  'ADR5	8	入力フィルタ
            Hedar.VisibleSet(6) = True  'ADR6	9	上限スケール
            Hedar.VisibleSet(7) = False  'ADR7	10	下限スケール
            Hedar.VisibleSet(8) = True  'ADR8	11	小数点位置
            Hedar.VisibleSet(23) = True  'ADR23	26	上限アラーム設定
            Hedar.VisibleSet(24) = True  'ADR24	27	上限アラームヒステリシス
            Hedar.VisibleSet(25) = False  'ADR25	28	上限アラーム遅延時間
            Hedar.VisibleSet(31) = True  'ADR31	34	移動平均回数

        ElseIf Hedar.setdata(DevNo, 5) = 0 And Hedar.setdata(DevNo, 6) = 0 Then
            ' When entries 5 and 6 are both zero, the rows shown and the msg194 caption are
            ' identical to the branch above.
            Me.LblSets(2).Visible = True    'ADR2	5	タグ
            Me.Lbls(2).Visible = True
            Hedar.VisibleSet(2) = True
            Me.LblSets(2).Text = My.Resources.msg194

            Me.LblSets(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblSets(6).Visible = True  'ADR6	9	上限スケール
            Me.LblSets(7).Visible = False  'ADR7	10	下限スケール
            Me.LblSets(8).Visible = True  'ADR8	11	小数点位置
            Me.LblSets(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblSets(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblSets(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblSets(31).Visible = True  'ADR31	34	移動平均回数

            Me.Lbls(5).Visible = True  'ADR5	8	入力フィルタ
            Me.Lbls(6).Visible = True  'ADR6	9	上限スケール
            Me.Lbls(7).Visible = False  'ADR7	10	下限スケール
            Me.Lbls(8).Visible = True  'ADR8	11	小数点位置
            Me.Lbls(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.Lbls(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.Lbls(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.Lbls(31).Visible = True  'ADR31	34	移動平均回数

            Me.LblTs(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblTs(6).Visible = True  'ADR6	9	上限スケール
            Me.LblTs(7).Visible = False  'ADR7	10	下限スケール
            Me.LblTs(8).Visible = True  'ADR8	11	小数点位置
            Me.LblTs(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblTs(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblTs(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblTs(31).Visible = True  'ADR31	34	移動平均回数

            Hedar.VisibleSet(5) = True  'ADR5	8	入力フィルタ
            Hedar.VisibleSet(6) = True  'ADR6	9	上限スケール
            Hedar.VisibleSet(7) = False  'ADR7	10	下限スケール
            Hedar.VisibleSet(8) = True  'ADR8	11	小数点位置
            Hedar.VisibleSet(23) = True  'ADR23	26	上限アラーム設定
            Hedar.VisibleSet(24) = True  'ADR24	27	上限アラームヒステリシス
            Hedar.VisibleSet(25) = False  'ADR25	28	上限アラーム遅延時間
            Hedar.VisibleSet(31) = True  'ADR31	34	移動平均回数

        ElseIf Hedar.setdata(DevNo, 5) <> 0 And Hedar.setdata(DevNo, 6) = 0 Then
            ' With entry 5 nonzero and entry 6 zero, tag row 2 is hidden instead of relabelled,
            ' together with rows 7, 8 and 25. LblSets(2).Text keeps whatever caption an earlier
            ' call left on it.
            Me.LblSets(2).Visible = False    'ADR2	5	タグ
            Me.LblSets(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblSets(6).Visible = True  'ADR6	9	上限スケール
            Me.LblSets(7).Visible = False  'ADR7	10	下限スケール
            Me.LblSets(8).Visible = False  'ADR8	11	小数点位置
            Me.LblSets(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblSets(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblSets(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblSets(31).Visible = True  'ADR31	34	移動平均回数

            Me.Lbls(2).Visible = False    'ADR2	5	タグ
            Me.Lbls(5).Visible = True  'ADR5	8	入力フィルタ
            Me.Lbls(6).Visible = True  'ADR6	9	上限スケール
            Me.Lbls(7).Visible = False  'ADR7	10	下限スケール
            Me.Lbls(8).Visible = False  'ADR8	11	小数点位置
            Me.Lbls(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.Lbls(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.Lbls(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.Lbls(31).Visible = True  'ADR31	34	移動平均回数

            Me.LblTs(5).Visible = True  'ADR5	8	入力フィルタ
            Me.LblTs(6).Visible = True  'ADR6	9	上限スケール
            Me.LblTs(7).Visible = False  'ADR7	10	下限スケール
            Me.LblTs(8).Visible = False  'ADR8	11	小数点位置
            Me.LblTs(23).Visible = True  'ADR23	26	上限アラーム設定
            Me.LblTs(24).Visible = True  'ADR24	27	上限アラームヒステリシス
            Me.LblTs(25).Visible = False  'ADR25	28	上限アラーム遅延時間
            Me.LblTs(31).Visible = True  'ADR31	34	移動平均回数

            Hedar.VisibleSet(2) = False    'ADR2	5	タグ
            Hedar.VisibleSet(5) = True  'ADR5	8	入力フィルタ
            Hedar.VisibleSet(6) = True  'ADR6	9	上限スケール
            Hedar.VisibleSet(7) = False  'ADR7	10	下限スケール
            Hedar.VisibleSet(8) = False  'ADR8	11	小数点位置
            Hedar.VisibleSet(23) = True  'ADR23	26	上限アラーム設定
            Hedar.VisibleSet(24) = True  'ADR24	27	上限アラームヒステリシス
            Hedar.VisibleSet(25) = False  'ADR25	28	上限アラーム遅延時間
            Hedar.VisibleSet(31) = True  'ADR31	34	移動平均回数

        End If

        '-------------------------------------------------
        ' CH2 タグ（入力フィルタ）
        '-------------------------------------------------
        If Hedar.setdata(DevNo, 68) = 0 Then
            ' This is the CH2 counterpart of the CH1 tag block, driven by setdata entries 68, 70
            ' and 71. When entry 68 is zero, rows 67, 70 to 73, 88 and 89 are hidden, rows 90 and
            ' 96 are shown, and row 74 is hidden too, replacing the SV bit rule above.
            Me.LblSets(67).Visible = False 'DI17	61	入力フィルタ / アラームタイプ
            Me.LblSets(70).Visible = False  'DI19	70	上限スケール
            Me.LblSets(71).Visible = False
            Me.LblSets(72).Visible = False
            Me.LblSets(73).Visible = False
            Me.LblSets(88).Visible = False
            Me.LblSets(89).Visible = False
            Me.LblSets(90).Visible = True
            Me.LblSets(96).Visible = True

            Me.Lbls(67).Visible = False 'DI17	61	入力フィルタ / アラームタイプ
            Me.Lbls(70).Visible = False  'DI19	70	上限スケール
            Me.Lbls(71).Visible = False
            Me.Lbls(72).Visible = False
            Me.Lbls(73).Visible = False
            Me.Lbls(88).Visible = False
            Me.Lbls(89).Visible = False
            Me.Lbls(90).Visible = True
            Me.Lbls(96).Visible = True

            Me.LblTs(70).Visible = False  'DI19	70	上限スケール
            Me.LblTs(71).Visible = False
            Me.LblTs(72).Visible = False
            Me.LblTs(73).Visible = False
            Me.LblTs(88).Visible = False
            Me.LblTs(89).Visible = False
            Me.LblTs(90).Visible = True
            Me.LblTs(96).Visible = True

            Hedar.VisibleSet(67) = False 'DI17	61	入力フィルタ / アラームタイプ
            Hedar.VisibleSet((70)) = False  'DI19	70	上限スケール
            Hedar.VisibleSet((71)) = False
            Hedar.VisibleSet((72)) = False
            Hedar.VisibleSet((73)) = False
            Hedar.VisibleSet((88)) = False
            Hedar.VisibleSet((89)) = False
            Hedar.VisibleSet((90)) = True
            Hedar.VisibleSet((96)) = True

            Me.LblSets(74).Visible = False
            Me.Lbls(74).Visible = False
            Me.LblTs(74).Visible = False
            Hedar.VisibleSet(74) = False

        ElseIf Hedar.setdata(DevNo, 70) <> 0 And Hedar.setdata(DevNo, 71) <> 0 Then
            ' When entries 70 and 71 are both nonzero, row 67 shows msg193, rows 73 and 90 are
            ' hidden, and row 72 is shown.
            Me.LblSets(67).Visible = True 'DI17	61	入力フィルタ / アラームタイプ
            Me.Lbls(67).Visible = True
            Hedar.VisibleSet(67) = True
            Me.LblSets(67).Text = My.Resources.msg193

            Me.LblSets(70).Visible = True  'DI19	70	上限スケール
            Me.LblSets(71).Visible = True
            Me.LblSets(72).Visible = True
            Me.LblSets(73).Visible = False
            Me.LblSets(88).Visible = True
            Me.LblSets(89).Visible = True
            Me.LblSets(90).Visible = False
            Me.LblSets(96).Visible = True

            Me.Lbls(70).Visible = True  'DI19	70	上限スケール
            Me.Lbls(71).Visible = True
            Me.Lbls(72).Visible = True
            Me.Lbls(73).Visible = False
            Me.Lbls(88).Visible = True
            Me.Lbls(89).Visible = True
            Me.Lbls(90).Visible = False
            Me.Lbls(96).Visible = True

            Me.LblTs(70).Visible = True  'DI19	70	上限スケール
            Me.LblTs(71).Visible = True
            Me.LblTs(72).Visible = True
            Me.LblTs(73).Visible = False
            Me.LblTs(88).Visible = True
            Me.LblTs(89).Visible = True
            Me.LblTs(90).Visible = False
            Me.LblTs(96).Visible = True

            Hedar.VisibleSet(70) = True  'DI19	70	上限スケール
            Hedar.VisibleSet(71) = True
            Hedar.VisibleSet(72) = True
            Hedar.VisibleSet(73) = False
            Hedar.VisibleSet(88) = True
            Hedar.VisibleSet(89) = True
            Hedar.VisibleSet(90) = False
            Hedar.VisibleSet(96) = True

        ElseIf Hedar.setdata(DevNo, 70) = 0 And Hedar.setdata(DevNo, 71) <> 0 Then
            ' With entry 70 zero and entry 71 nonzero, row 67 shows msg194, row 72 is hidden, and
            ' row 73 is shown instead.
            Me.LblSets(67).Visible = True 'DI17	61	入力フィルタ / アラームタイプ
            Me.Lbls(67).Visible = True
            Hedar.VisibleSet(67) = True
            Me.LblSets(67).Text = My.Resources.msg194

            Me.LblSets(70).Visible = True  'DI19	70	上限スケール
            Me.LblSets(71).Visible = True
            Me.LblSets(72).Visible = False
            Me.LblSets(73).Visible = True
            Me.LblSets(88).Visible = True
            Me.LblSets(89).Visible = True
            Me.LblSets(90).Visible = False
            Me.LblSets(96).Visible = True

            Me.Lbls(70).Visible = True  'DI19	70	上限スケール
            Me.Lbls(71).Visible = True
            Me.Lbls(72).Visible = False
            Me.Lbls(73).Visible = True
            Me.Lbls(88).Visible = True
            Me.Lbls(89).Visible = True
            Me.Lbls(90).Visible = False
            Me.Lbls(96).Visible = True

            Me.LblTs(70).Visible = True  'DI19	70	上限スケール
            Me.LblTs(71).Visible = True
            Me.LblTs(72).Visible = False
            Me.LblTs(73).Visible = True
            Me.LblTs(88).Visible = True
            Me.LblTs(89).Visible = True
            Me.LblTs(90).Visible = False
            Me.LblTs(96).Visible = True

            Hedar.VisibleSet(70) = True  'DI19	70	上限スケール
            Hedar.VisibleSet(71) = True
            Hedar.VisibleSet(72) = False
            Hedar.VisibleSet(73) = True
            Hedar.VisibleSet(88) = True
            Hedar.VisibleSet(89) = True
            Hedar.VisibleSet(90) = False
            Hedar.VisibleSet(96) = True

        ElseIf Hedar.setdata(DevNo, 70) = 0 And Hedar.setdata(DevNo, 71) = 0 Then
            ' When entries 70 and 71 are both zero, the rows and the msg194 caption match the
            ' branch above exactly.
            Me.LblSets(67).Visible = True 'DI17	61	入力フィルタ / アラームタイプ
            Me.Lbls(67).Visible = True
            Hedar.VisibleSet(67) = True
            Me.LblSets(67).Text = My.Resources.msg194

            Me.LblSets(70).Visible = True  'DI19	70	上限スケール
            Me.LblSets(71).Visible = True
            Me.LblSets(72).Visible = False
            Me.LblSets(73).Visible = True
            Me.LblSets(88).Visible = True
            Me.LblSets(89).Visible = True
            Me.LblSets(90).Visible = False
            Me.LblSets(96).Visible = True

            Me.Lbls(70).Visible = True  'DI19	70	上限スケール
            Me.Lbls(71).Visible = True
            Me.Lbls(72).Visible = False
            Me.Lbls(73).Visible = True
            Me.Lbls(88).Visible = True
            Me.Lbls(89).Visible = True
            Me.Lbls(90).Visible = False
            Me.Lbls(96).Visible = True

            Me.LblTs(70).Visible = True  'DI19	70	上限スケール
            Me.LblTs(71).Visible = True
            Me.LblTs(72).Visible = False
            Me.LblTs(73).Visible = True
            Me.LblTs(88).Visible = True
            Me.LblTs(89).Visible = True
            Me.LblTs(90).Visible = False
            Me.LblTs(96).Visible = True

            Hedar.VisibleSet(70) = True  'DI19	70	上限スケール
            Hedar.VisibleSet(71) = True
            Hedar.VisibleSet(72) = False
            Hedar.VisibleSet(73) = True
            Hedar.VisibleSet(88) = True
            Hedar.VisibleSet(89) = True
            Hedar.VisibleSet(90) = False
            Hedar.VisibleSet(96) = True

        ElseIf Hedar.setdata(DevNo, 70) <> 0 And Hedar.setdata(DevNo, 71) = 0 Then
            ' With entry 70 nonzero and entry 71 zero, row 67 and rows 72 and 73 are hidden, while
            ' rows 70, 71, 88, 89 and 96 stay shown.
            Me.LblSets(67).Visible = False 'DI17	61	入力フィルタ / アラームタイプ
            Me.LblSets(70).Visible = True  'DI19	70	上限スケール
            Me.LblSets(71).Visible = True
            Me.LblSets(72).Visible = False
            Me.LblSets(73).Visible = False
            Me.LblSets(88).Visible = True
            Me.LblSets(89).Visible = True
            Me.LblSets(90).Visible = False
            Me.LblSets(96).Visible = True

            Me.Lbls(67).Visible = False 'DI17	61	入力フィルタ / アラームタイプ
            Me.Lbls(70).Visible = True  'DI19	70	上限スケール
            Me.Lbls(71).Visible = True
            Me.Lbls(72).Visible = False
            Me.Lbls(73).Visible = False
            Me.Lbls(88).Visible = True
            Me.Lbls(89).Visible = True
            Me.Lbls(90).Visible = False
            Me.Lbls(96).Visible = True

            Me.LblTs(70).Visible = True  'DI19	70	上限スケール
            Me.LblTs(71).Visible = True
            Me.LblTs(72).Visible = False
            Me.LblTs(73).Visible = False
            Me.LblTs(88).Visible = True
            Me.LblTs(89).Visible = True
            Me.LblTs(90).Visible = False
            Me.LblTs(96).Visible = True

            Hedar.VisibleSet(67) = False 'DI17	61	入力フィルタ / アラームタイプ
            Hedar.VisibleSet(70) = True  'DI19	70	上限スケール
            Hedar.VisibleSet(71) = True
            Hedar.VisibleSet(72) = False
            Hedar.VisibleSet(73) = False
            Hedar.VisibleSet(88) = True
            Hedar.VisibleSet(89) = True
            Hedar.VisibleSet(90) = False
            Hedar.VisibleSet(96) = True
        End If

        '-------------------------------------------------
        ' CH2　設定単位
        '-------------------------------------------------
        If (Hedar.MonCNTBLK1(DevNo) And &H1) = &H1 And (Hedar.MonCNTBLK1(DevNo) And &H2) = &H0 Then
            ' This second CH2 setting-unit block uses the same MonCNTBLK1 pattern (&H1 set, &H2
            ' clear). Because it runs after the MonSETTYPE rules, its choices for rows 9 and ALM2
            ' replace theirs. With setdata entry 3 zero, rows 4 and 26 to 28 are hidden, rows 29
            ' and 30 are shown, and rows 9 and ALM2 are hidden.
            If Hedar.setdata(DevNo, 3) = 0 Then '19
                Me.LblSets(4).Visible = False
                Me.LblSets(26).Visible = False
                Me.LblSets(27).Visible = False
                Me.LblSets(28).Visible = False
                Me.LblSets(29).Visible = True
                Me.LblSets(30).Visible = True

                Me.Lbls(4).Visible = False
                Me.Lbls(26).Visible = False
                Me.Lbls(27).Visible = False
                Me.Lbls(28).Visible = False
                Me.Lbls(29).Visible = True
                Me.Lbls(30).Visible = True

                Me.LblTs(4).Visible = False
                Me.LblTs(27).Visible = False
                Me.LblTs(28).Visible = False
                Me.LblTs(29).Visible = True
                Me.LblTs(30).Visible = True

                Hedar.VisibleSet(4) = False
                Hedar.VisibleSet(26) = False
                Hedar.VisibleSet(27) = False
                Hedar.VisibleSet(28) = False
                Hedar.VisibleSet(29) = True
                Hedar.VisibleSet(30) = True


                Me.LblSets(9).Visible = False
                Me.Lbls(9).Visible = False
                Me.LblTs(9).Visible = False
                Me.LblSets(ALM2).Visible = False
                Me.Lbls(ALM2).Visible = False
                Me.LblTs(ALM2).Visible = False

                Hedar.VisibleSet(9) = False
                Hedar.VisibleSet(ALM2) = False

            ElseIf Hedar.setdata(DevNo, 4) = 0 Then '19
                ' With entry 3 nonzero but entry 4 zero, row 4 appears, rows 26 to 28 stay hidden,
                ' and rows 29 and 30 are shown. Rows 9 and ALM2 are left as earlier blocks set
                ' them.
                Me.LblSets(4).Visible = True
                Me.LblSets(26).Visible = False
                Me.LblSets(27).Visible = False
                Me.LblSets(28).Visible = False
                Me.LblSets(29).Visible = True
                Me.LblSets(30).Visible = True

                Me.Lbls(4).Visible = True
                Me.Lbls(26).Visible = False
                Me.Lbls(27).Visible = False
                Me.Lbls(28).Visible = False
                Me.Lbls(29).Visible = True
                Me.Lbls(30).Visible = True

                Me.LblTs(4).Visible = True
                Me.LblTs(27).Visible = False
                Me.LblTs(28).Visible = False
                Me.LblTs(29).Visible = True
                Me.LblTs(30).Visible = True

                Hedar.VisibleSet(4) = True
                Hedar.VisibleSet(26) = False
                Hedar.VisibleSet(27) = False
                Hedar.VisibleSet(28) = False
                Hedar.VisibleSet(29) = True
                Hedar.VisibleSet(30) = True

            Else
                ' When entries 3 and 4 are both nonzero, rows 9 and ALM2 depend only on bit &H20
                ' of MonSETTYPE, and a set bit hides both. The earlier rule also checked &H10, so
                ' MonSETTYPE = &H30 shows them in the first block but hides them here.
                If (Hedar.MonSETTYPE(DevNo) And &H20) = &H20 Then
                    Me.LblSets(9).Visible = False
                    Me.Lbls(9).Visible = False
                    Me.LblTs(9).Visible = False
                    Me.LblSets(ALM2).Visible = False
                    Me.Lbls(ALM2).Visible = False
                    Me.LblTs(ALM2).Visible = False

                    Hedar.VisibleSet(9) = False
                    Hedar.VisibleSet(ALM2) = False
                Else
                    Me.LblSets(9).Visible = True
                    Me.Lbls(9).Visible = True
                    Me.LblTs(9).Visible = True
                    Me.LblSets(ALM2).Visible = True
                    Me.Lbls(ALM2).Visible = True
                    Me.LblTs(ALM2).Visible = True

                    Hedar.VisibleSet(9) = True
                    Hedar.VisibleSet(ALM2) = True
                End If

                ' Rows 4, 26, 27, 28 and 30 are shown and row 29 is hidden, the opposite of the
                ' two branches above for rows 26 to 29.
                Me.LblSets(4).Visible = True
                Me.LblSets(26).Visible = True
                Me.LblSets(27).Visible = True
                Me.LblSets(28).Visible = True
                Me.LblSets(29).Visible = False
                Me.LblSets(30).Visible = True

                Me.Lbls(4).Visible = True
                Me.Lbls(26).Visible = True
                Me.Lbls(27).Visible = True
                Me.Lbls(28).Visible = True
                Me.Lbls(29).Visible = False
                Me.Lbls(30).Visible = True

                Me.LblTs(4).Visible = True
                Me.LblTs(27).Visible = True
                Me.LblTs(28).Visible = True
                Me.LblTs(29).Visible = False
                Me.LblTs(30).Visible = True

                Hedar.VisibleSet(4) = True
                Hedar.VisibleSet(26) = True
                Hedar.VisibleSet(27) = True
                Hedar.VisibleSet(28) = True
                Hedar.VisibleSet(29) = False
                Hedar.VisibleSet(30) = True
            End If

        Else
            ' When MonCNTBLK1 does not match the pattern, for example 0, 2 or 3, rows 4, ALM2 and
            ' 26 to 30 are all hidden. Row 9 keeps whatever the earlier MonSETTYPE rule chose.
            Me.LblSets(4).Visible = False
            Me.LblSets(ALM2).Visible = False
            Me.LblSets(26).Visible = False
            Me.LblSets(27).Visible = False
            Me.LblSets(28).Visible = False
            Me.LblSets(29).Visible = False
            Me.LblSets(30).Visible = False


            Me.Lbls(4).Visible = False
            Me.Lbls(ALM2).Visible = False
            Me.Lbls(26).Visible = False
            Me.Lbls(27).Visible = False
            Me.Lbls(28).Visible = False
            Me.Lbls(29).Visible = False
            Me.Lbls(30).Visible = False


            Me.LblTs(4).Visible = False
            Me.LblTs(ALM2).Visible = False
            Me.LblTs(27).Visible = False
            Me.LblTs(28).Visible = False
            Me.LblTs(29).Visible = False
            Me.LblTs(30).Visible = False


            Hedar.VisibleSet(4) = False
            Hedar.VisibleSet(ALM2) = False
            Hedar.VisibleSet(26) = False
            Hedar.VisibleSet(27) = False
            Hedar.VisibleSet(28) = False
            Hedar.VisibleSet(29) = False
            Hedar.VisibleSet(30) = False


        End If

        ' Rows 56 and 57 are decided only for &H4 clear with &H8 set, for example MonSETTYPE =
        ' &H08. They are then shown when setdata entry 54 is nonzero. For any other bit pattern
        ' this block leaves both rows unchanged.
        If (Hedar.MonSETTYPE(DevNo) And &H4) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H8) = &H8 Then '3
            If Hedar.setdata(DevNo, 54) <> 0 Then
                Me.LblSets(56).Visible = True
                Me.LblSets(57).Visible = True

                Me.Lbls(56).Visible = True
                Me.Lbls(57).Visible = True

                Me.LblTs(56).Visible = True
                Me.LblTs(57).Visible = True

                Hedar.VisibleSet(56) = True
                Hedar.VisibleSet(57) = True
            Else
                Me.LblSets(56).Visible = False
                Me.LblSets(57).Visible = False

                Me.Lbls(56).Visible = False
                Me.Lbls(57).Visible = False

                Me.LblTs(56).Visible = False
                Me.LblTs(57).Visible = False

                Hedar.VisibleSet(56) = False
                Hedar.VisibleSet(57) = False
            End If
        End If
        '-------------------------------------------------
        ' MV % 値設定
        ' MV 下限値設定
        ' MV 上限値設定
        '-------------------------------------------------
        If (Hedar.MonSETTYPE(DevNo) And &H10) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H20) = &H20 Then
            ' From here on, ItemDisplay1Sub calls run after every visibility block, so they have
            ' the last word for rows 9, ALM2 and 74. They repeat the MonSETTYPE patterns tested at
            ' the top of the method.
            Call ItemDisplay1Sub(9, False)
        End If

        '-------------------------------------------------
        ' SV 下限値設定
        ' SV 上限値設定
        '-------------------------------------------------
        If (Hedar.MonSETTYPE(DevNo) And &H40) = &H0 And (Hedar.MonSETTYPE(DevNo) And &H80) = &H80 Then '4　7
            ' The top-of-method SV rule changed only row 74. Under the same pattern, this block
            ' also passes ALM2 with False.
            Call ItemDisplay1Sub(ALM2, False)
            Call ItemDisplay1Sub(74, False)
        End If

        '--------------------------------------------------------------------------------
        ' 表示カウントブロック数 CH2 
        '--------------------------------------------------------------------------------
        If Hedar.MonCNTBLK1(DevNo) = &H0 Then
            ' CH2　設定単位
            Call ItemDisplay1Sub(ALM2, False)
        End If

        '--------------------------------------------------------------------------------
        'PV設定チェック有の時、
        '--------------------------------------------------------------------------------
        If Hedar.setdata(DevNo, 41) = 1 Then
            'MV 単位
            Call ItemDisplay1Sub(9, False)
            'CH2 単位
            Call ItemDisplay1Sub(ALM2, False)
        End If

        '--------------------------------------------------------------------------------
        'SV設定チェック有の時、
        '--------------------------------------------------------------------------------
        If Hedar.setdata(DevNo, 106) = 1 Then
            'SV 単位
            Call ItemDisplay1Sub(74, False)
        End If

        ' AUTO_MANUALDisplay runs only after all visibility decisions are made. It takes no device
        ' number, unlike the setting rows above.
        AUTO_MANUALDisplay()

    End Sub

    '計器一台分の項目表示 2013.9
    Public Sub ItemDisplay3(ByVal DevNo As Integer)
        ' Holds the combined result for one row: True only when both DispItem1(i) and DispItem2(i)
        ' are True.
        Dim DispOk As Boolean

        ' Any runtime error in the rest of this method is skipped, and execution resumes at the
        ' following statement instead of leaving the method.
        On Error Resume Next

        ' MDispItem1 and MDispItem2 are called for the same DevNo before the loop reads DispItem1
        ' and DispItem2, so this order must be kept.
        Call MDispItem1(DevNo)
        Call MDispItem2(DevNo)
        'Monitorのフォーマット定義すべてに対してフィードバックチェックを実行
        For i As Short = 0 To UBound(DispItem1)
            ' Only rows flagged True in Hedar.DispItem are refreshed; other rows keep their
            ' current state. UBound of DispItem1 sets the index range used for all three arrays.
            If Hedar.DispItem(i) = True Then
                ' For example, DispItem1(i) = True and DispItem2(i) = False gives False, and that
                ' row is passed to ItemDisplay1Sub as not displayable.
                DispOk = DispItem1(i) And DispItem2(i)
                Call ItemDisplay1Sub(i, DispOk)
            End If
        Next

        '--------------------------------------------------------------------------------
        ' 自動手動
        '--------------------------------------------------------------------------------
        AUTO_MANUALDisplay1()

    End Sub

    'Trace のパラメータフィードバック
    Private Sub TraceParaSet()
        Dim i As Integer

        ' This walks the fixed device slots 0 to 94, 95 in all. Devicechk 1 or 2 clears the error
        ' flag of each channel whose check flag is 1, while -1 sets those flags to 1. Any other
        ' Devicechk value leaves that slot's flags untouched.
        For i = 0 To 94
            '-------------------------------------------------
            'PV, SV, MV分
            '-------------------------------------------------
            If Hedar.Devicechk(i) = 1 Or Hedar.Devicechk(i) = 2 Then
                ' Only channels whose check flag equals 1 are touched; a check of 0 or -1 leaves
                ' the matching error flag as it was.
                If Hedar.CH1PVCheck(i) = 1 Then Hedar.CH1PVErr(i) = 0
                If Hedar.CH1SVCheck(i) = 1 Then Hedar.CH1SVErr(i) = 0
                If Hedar.CH1MVCheck(i) = 1 Then Hedar.CH1MVErr(i) = 0
                '-------------------------------------------------
                ' CH2 MV
                '-------------------------------------------------
                If Hedar.MonCNTBLK1(i) = 1 Then
                    ' MonCNTBLK1 is compared with 1 as a whole value here, unlike the bit test in
                    ' ItemDisplay3NOUSE. So a value of 5, which passes that bit test, sets
                    ' MV2OPUSE to 0 here.
                    Hedar.MV2OPUSE(i) = 1
                    If Hedar.CH1MV2Check(i) = 1 Then Hedar.CH1MV2Err(i) = 0
                Else
                    Hedar.MV2OPUSE(i) = 0
                    ' Setting the check to -1 makes the CH1MV2Check = 1 tests skip this channel's
                    ' second MV flag until the check is set back to 1.
                    Hedar.CH1MV2Check(i) = -1
                End If

                If Hedar.CH2PVCheck(i) = 1 Then Hedar.CH2PVErr(i) = 0
                If Hedar.CH2SVCheck(i) = 1 Then Hedar.CH2SVErr(i) = 0
                If Hedar.CH2MVCheck(i) = 1 Then Hedar.CH2MVErr(i) = 0
            ElseIf Hedar.Devicechk(i) = -1 Then
                ' Devicechk -1 marks each checked channel as in error, mirroring the branch above.
                ' The MV2OPUSE and CH1MV2Check handling is identical in both branches.
                If Hedar.CH1PVCheck(i) = 1 Then Hedar.CH1PVErr(i) = 1
                If Hedar.CH1SVCheck(i) = 1 Then Hedar.CH1SVErr(i) = 1
                If Hedar.CH1MVCheck(i) = 1 Then Hedar.CH1MVErr(i) = 1
                If Hedar.MonCNTBLK1(i) = 1 Then
                    Hedar.MV2OPUSE(i) = 1
                    If Hedar.CH1MV2Check(i) = 1 Then Hedar.CH1MV2Err(i) = 1
                Else
                    Hedar.MV2OPUSE(i) = 0
                    Hedar.CH1MV2Check(i) = -1
                End If

                If Hedar.CH2PVCheck(i) = 1 Then Hedar.CH2PVErr(i) = 1
                If Hedar.CH2SVCheck(i) = 1 Then Hedar.CH2SVErr(i) = 1
                If Hedar.CH2MVCheck(i) = 1 Then Hedar.CH2MVErr(i) = 1

            End If
        Next i
    End Sub

    '自動手動
    Public Sub AUTO_MANUALDisplay1()
        ' Rows 41 and 42 get their texts from MakeTextdata using SelCh3, not a device number
        ' passed in, so SelCh3 must already hold the wanted selection before this is called.
        Lbls(41).Text = MakeTextdata(SelCh3, 41)
        Lbls(42).Text = MakeTextdata(SelCh3, 42)
    End Sub

End Class
