Imports ZALLALIO.Hedar
Imports ZALLALIO.SetTBL
Imports ModDB2
Imports ModDB2Alarm
Imports ModDB2StatusName
Imports ModDB2Unit
Imports System.Windows

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the monitor for unit DevNo from its status words. The blocks run in a fixed order
    ''' and each later match overwrites the captions, CH2 group visibility and tab flags set before
    ''' it, so reordering them changes what is shown.
    ''' </summary>
    Public Sub ItemDisplay1(ByVal DevNo As Integer)
        ' The tab flags start True and are only ever switched by the blocks below. The last block
        ' that matches decides each one.
        Dim flgCh1 As Boolean = True
        Dim flgCh2 As Boolean = True
        Dim flgEvent As Boolean = True


        ' Restore the default captions and CH2 visibility on every call, so a state shown on an
        ' earlier refresh does not carry over.
        GrbMainCH2.Visible = True
        ' LblMV1 starts as msg292. The setting-type, OP-unused, CH1 block, control, CH2-unused and
        ' full-stop branches below replace it with msg291 or msg289.
        LblMV1.Text = My.Resources.msg292
        ' LblMV21 leaves this default only when the CH1 control block branch below matches, which
        ' sets msg290.
        LblMV21.Text = My.Resources.msg293

        ' Cleared so that no stale block message remains when no condition below matches.
        LblBlock.Text = Nothing

        'CH1入力種別
        If (Hedar.MonINBLK1(DevNo) And 1) = &H0 And (Hedar.MonINBLK1(DevNo) And 2) = &H0 And (Hedar.MonINBLK1(DevNo) And 4) = &H0 And (Hedar.MonINBLK1(DevNo) And 8) = &H0 Then
            ' The CH1 input type comes from the low four bits of MonINBLK1. Only the four
            ' combinations of bits 1 and 2 with bits 4 and 8 both clear are decoded. For example,
            ' 3 gives PVmsg004. A value such as 4 or 5 matches no branch, so the caption and
            ' checkbox keep whatever an earlier refresh left.
            LblCH1PV1.Text = My.Resources.PVmsg001
            ' With input type zero, the difference checkbox and both CH1-2 PV labels are hidden,
            ' so no difference reading is offered.
            CkbDiffCH1.Visible = False
            LblCH12PV.Visible = False
            LblCH12PV1.Visible = False
        ElseIf (Hedar.MonINBLK1(DevNo) And 1) = &H1 And (Hedar.MonINBLK1(DevNo) And 2) = &H0 And (Hedar.MonINBLK1(DevNo) And 4) = &H0 And (Hedar.MonINBLK1(DevNo) And 8) = &H0 Then
            LblCH1PV1.Text = My.Resources.PVmsg002
            ' For the other three types the checkbox is shown. The two PV labels are only ever
            ' made visible here when it is checked. An unchecked box does not hide them, so they
            ' keep their earlier visibility.
            CkbDiffCH1.Visible = True
            If CkbDiffCH1.Checked = True Then
                LblCH12PV.Visible = True
                LblCH12PV1.Visible = True
            End If
        ElseIf (Hedar.MonINBLK1(DevNo) And 1) = &H0 And (Hedar.MonINBLK1(DevNo) And 2) = &H2 And (Hedar.MonINBLK1(DevNo) And 4) = &H0 And (Hedar.MonINBLK1(DevNo) And 8) = &H0 Then
            LblCH1PV1.Text = My.Resources.PVmsg003
            CkbDiffCH1.Visible = True
            If CkbDiffCH1.Checked = True Then
                LblCH12PV.Visible = True
                LblCH12PV1.Visible = True
            End If
        ElseIf (Hedar.MonINBLK1(DevNo) And 1) = &H1 And (Hedar.MonINBLK1(DevNo) And 2) = &H2 And (Hedar.MonINBLK1(DevNo) And 4) = &H0 And (Hedar.MonINBLK1(DevNo) And 8) = &H0 Then
            LblCH1PV1.Text = My.Resources.PVmsg004
            CkbDiffCH1.Visible = True
            If CkbDiffCH1.Checked = True Then
                LblCH12PV.Visible = True
                LblCH12PV1.Visible = True
            End If
        End If

        'CH2入力種別
        If (Hedar.MonINBLK2(DevNo) And 1) = &H0 And (Hedar.MonINBLK2(DevNo) And 2) = &H0 And (Hedar.MonINBLK2(DevNo) And 4) = &H0 And (Hedar.MonINBLK2(DevNo) And 8) = &H0 Then
            ' This block mirrors the CH1 decode, reading MonINBLK2 and driving the CH2 caption,
            ' checkbox and PV labels. The same four combinations are handled, and other values
            ' leave the controls unchanged.
            LblCH2PV1.Text = My.Resources.PVmsg001
            CkbDiffCH2.Visible = False
            LblCH22PV.Visible = False
            LblCH22PV1.Visible = False
        ElseIf (Hedar.MonINBLK2(DevNo) And 1) = &H1 And (Hedar.MonINBLK2(DevNo) And 2) = &H0 And (Hedar.MonINBLK2(DevNo) And 4) = &H0 And (Hedar.MonINBLK2(DevNo) And 8) = &H0 Then
            LblCH2PV1.Text = My.Resources.PVmsg002
            CkbDiffCH2.Visible = True
            If CkbDiffCH2.Checked = True Then
                LblCH22PV.Visible = True
                LblCH22PV1.Visible = True
            End If
        ElseIf (Hedar.MonINBLK2(DevNo) And 1) = &H0 And (Hedar.MonINBLK2(DevNo) And 2) = &H2 And (Hedar.MonINBLK2(DevNo) And 4) = &H0 And (Hedar.MonINBLK2(DevNo) And 8) = &H0 Then
            LblCH2PV1.Text = My.Resources.PVmsg003
            CkbDiffCH2.Visible = True
            If CkbDiffCH2.Checked = True Then
                LblCH22PV.Visible = True
                LblCH22PV1.Visible = True
            End If
        ElseIf (Hedar.MonINBLK2(DevNo) And 1) = &H1 And (Hedar.MonINBLK2(DevNo) And 2) = &H2 And (Hedar.MonINBLK2(DevNo) And 4) = &H0 And (Hedar.MonINBLK2(DevNo) And 8) = &H0 Then
            LblCH2PV1.Text = My.Resources.PVmsg004
            CkbDiffCH2.Visible = True
            If CkbDiffCH2.Checked = True Then
                LblCH22PV.Visible = True
                LblCH22PV1.Visible = True
            End If
        End If

        '設定種別判断 流量専用は MV2 を非表示
        If (Hedar.MonSETTYPE(DevNo) And 4) = &H0 And (Hedar.MonSETTYPE(DevNo) And 8) = &H8 Then
            ' The test needs bit 4 clear and bit 8 set in MonSETTYPE. For example, 8 or 9 matches,
            ' but 12 does not.
            LblMV1.Text = My.Resources.msg291
            LblBlock.Text = My.Resources.msg416
            GrbMainCH2.Visible = False
            flgCh1 = False
            flgCh2 = False
            flgEvent = False
        End If

        'OP未使用
        If (Hedar.MonOPUSE(DevNo) And &H8000) = &H8000 Then
            ' Bit &H8000 of MonOPUSE is tested after the setting-type block. When both match,
            ' msg417 replaces msg416 as the block message.
            GrbMainCH2.Visible = False
            LblMV1.Text = My.Resources.msg291
            LblBlock.Text = My.Resources.msg417
            flgCh1 = False
            flgCh2 = False
            flgEvent = False
        End If

        'CH1がブロック中
        If (Hedar.MonCNTBLK1(DevNo) And 1) = &H1 And (Hedar.MonCNTBLK1(DevNo) And 2) = &H0 Then
            ' The test needs bit 1 set and bit 2 clear in MonCNTBLK1, so a value of 1 matches and
            ' 3 does not. Cmd_Color4 is only ever made visible in this method, never hidden.
            LblMV1.Text = My.Resources.msg289
            LblMV21.Text = My.Resources.msg290
            Cmd_Color4.Visible = True
            GrbMainCH2.Visible = False
            LblBlock.Text = My.Resources.msg390
            flgCh1 = False
            flgCh2 = False
            flgEvent = False
        End If

        '次亜_制御
        If (Hedar.MonINBLK1(DevNo) And 1) = &H0 And (Hedar.MonINBLK1(DevNo) And 2) = &H0 And (Hedar.MonINBLK1(DevNo) And 4) = &H4 Then
            ' LblSets must hold at least two entries, or this line throws.
            LblSets(1).Text = My.Resources.msg410
            ' This branch forces GrbMainCH2 visible and all three tab flags True. It therefore
            ' undoes any earlier setting-type, OP-unused or CH1 block branch that cleared them. It
            ' matches when MonINBLK1 bits 1 and 2 are clear and bit 4 is set.
            GrbMainCH2.Visible = True
            Cmd_Color3.Visible = True
            Cmd_Color7.Visible = False
            GrbMainCH1.Text = My.Resources.msg413
            GrbMainCH2.Text = My.Resources.msg412

            ' msg399 overwrites whatever block message the earlier branches wrote.
            LblBlock.Text = My.Resources.msg399

            LblMV1.Text = My.Resources.msg291

            flgCh1 = True
            flgCh2 = True
            flgEvent = True
        Else
            ' The Else path only resets LblSets(1), the two buttons and the group captions. CH2
            ' visibility, LblMV1, LblBlock and the flags stay as the earlier blocks left them.
            LblSets(1).Text = My.Resources.btn001
            Cmd_Color3.Visible = True
            Cmd_Color7.Visible = True
            GrbMainCH1.Text = My.Resources.msg414
            GrbMainCH2.Text = My.Resources.msg415
        End If

        '制御がブロック中
        If (Hedar.MonCNTBLK1(DevNo) And 1) = &H1 And (Hedar.MonCNTBLK1(DevNo) And 2) = &H0 And ((Hedar.MonINBLK1(DevNo) And 1) = &H0 And (Hedar.MonINBLK1(DevNo) And 2) = &H0 And (Hedar.MonINBLK1(DevNo) And 4) = &H4) Then
            ' This must run after the branch above, because that branch replaced msg390 with
            ' msg399. When the CH1 control block and that input type both hold, the message is
            ' rebuilt as "msg399, msg390".
            LblBlock.Text = My.Resources.msg399 & ", " & My.Resources.msg390
        End If

        '温度用設定*********************************************************************************** 参照中
        '温度用CH2未使用 
        If (Hedar.MonINBLK2(DevNo) And 1) = &H0 And (Hedar.MonINBLK2(DevNo) And 2) = &H0 And (Hedar.MonINBLK2(DevNo) And 4) = &H4 Then
            ' This matches when MonINBLK2 bits 1 and 2 are clear and bit 4 is set. It hides CH2
            ' but sets flgCh1 True, re-enabling the CH1 tab even if an earlier block cleared it.
            GrbMainCH2.Visible = False
            LblMV1.Text = My.Resources.msg291
            flgCh1 = True
            flgCh2 = False
            flgEvent = False

            'MV2(設定110)
            Select Case Hedar.setdata(DevNo, 81)
                ' Setting value 81 picks the block message. Values other than 30, 31, 32 and 34
                ' keep whatever LblBlock already held.
                Case 30
                    LblBlock.Text = My.Resources.msg391
                Case 31
                    LblBlock.Text = My.Resources.msg392
                Case 34
                    LblBlock.Text = My.Resources.msg393
                Case 32
                    LblBlock.Text = My.Resources.msg394
            End Select
        End If

        '冷水_完全停止⇒CH1/CH1&CH2制御停止中
        If (Hedar.MonOUTBLK2(DevNo) And 1) = &H1 Then
            ' This is the last state block, so bit 1 of MonOUTBLK2 clears all three tab flags and
            ' hides CH2 whatever the earlier branches chose.
            GrbMainCH2.Visible = False
            LblMV1.Text = My.Resources.msg291
            flgCh1 = False
            flgCh2 = False
            flgEvent = False

            ' Only 0, 1 and 2 set a message. Other values keep the earlier one.
            Select Case Hedar.setdata(DevNo, 51)
                Case 0
                    LblBlock.Text = My.Resources.msg401
                Case 1
                    LblBlock.Text = My.Resources.msg402
                Case 2
                    LblBlock.Text = My.Resources.msg403
            End Select
        End If

        'CH1設定
        If (Hedar.MonOPUSE(DevNo) And &H1) = &H1 Then
            ' Under CH1 enable bit &H1, the first CT label row is shown in all four branches. The
            ' second row depends only on bit &H4; bit &H2 makes no difference. For example,
            ' MonOPUSE 5 shows both rows and 3 shows only the first.
            If (Hedar.MonOPUSE(DevNo) And &H2) = &H0 And (Hedar.MonOPUSE(DevNo) And &H4) = &H0 Then
                Lbl_CH1CT1.Visible = True
                Lbl_CH1CT1_1.Visible = True
                Lbl_CH1CT1_2.Visible = True
                Lbl_CH1CT2.Visible = False
                Lbl_CH1CT2_1.Visible = False
                Lbl_CH1CT2_2.Visible = False
            ElseIf (Hedar.MonOPUSE(DevNo) And &H2) = &H2 And (Hedar.MonOPUSE(DevNo) And &H4) = &H0 Then
                Lbl_CH1CT1.Visible = True
                Lbl_CH1CT1_1.Visible = True
                Lbl_CH1CT1_2.Visible = True
                Lbl_CH1CT2.Visible = False
                Lbl_CH1CT2_1.Visible = False
                Lbl_CH1CT2_2.Visible = False
            ElseIf (Hedar.MonOPUSE(DevNo) And &H2) = &H0 And (Hedar.MonOPUSE(DevNo) And &H4) = &H4 Then
                Lbl_CH1CT1.Visible = True
                Lbl_CH1CT1_1.Visible = True
                Lbl_CH1CT1_2.Visible = True
                Lbl_CH1CT2.Visible = True
                Lbl_CH1CT2_1.Visible = True
                Lbl_CH1CT2_2.Visible = True
            ElseIf (Hedar.MonOPUSE(DevNo) And &H2) = &H2 And (Hedar.MonOPUSE(DevNo) And &H4) = &H4 Then
                Lbl_CH1CT1.Visible = True
                Lbl_CH1CT1_1.Visible = True
                Lbl_CH1CT1_2.Visible = True
                Lbl_CH1CT2.Visible = True
                Lbl_CH1CT2_1.Visible = True
                Lbl_CH1CT2_2.Visible = True
            End If
        Else
            ' With bit &H1 clear, all six CH1 CT labels are hidden regardless of bits &H2 and &H4.
            Lbl_CH1CT1.Visible = False
            Lbl_CH1CT1_1.Visible = False
            Lbl_CH1CT1_2.Visible = False
            Lbl_CH1CT2.Visible = False
            Lbl_CH1CT2_1.Visible = False
            Lbl_CH1CT2_2.Visible = False
        End If

        'CH2設定
        If (Hedar.MonOPUSE(DevNo) And &H8) = &H8 Then
            ' CH2 follows the same pattern with enable bit &H8. The second row is controlled by
            ' &H20, and &H10 has no effect on the result. For example, &H28 shows both rows and
            ' &H18 shows only the first.
            If (Hedar.MonOPUSE(DevNo) And &H10) = &H0 And (Hedar.MonOPUSE(DevNo) And &H20) = &H0 Then
                Lbl_CH2CT1.Visible = True
                Lbl_CH2CT1_1.Visible = True
                Lbl_CH2CT1_2.Visible = True
                Lbl_CH2CT2.Visible = False
                Lbl_CH2CT2_1.Visible = False
                Lbl_CH2CT2_2.Visible = False
            ElseIf (Hedar.MonOPUSE(DevNo) And &H10) = &H10 And (Hedar.MonOPUSE(DevNo) And &H20) = &H0 Then
                Lbl_CH2CT1.Visible = True
                Lbl_CH2CT1_1.Visible = True
                Lbl_CH2CT1_2.Visible = True
                Lbl_CH2CT2.Visible = False
                Lbl_CH2CT2_1.Visible = False
                Lbl_CH2CT2_2.Visible = False

            ElseIf (Hedar.MonOPUSE(DevNo) And &H10) = &H0 And (Hedar.MonOPUSE(DevNo) And &H20) = &H20 Then
                Lbl_CH2CT1.Visible = True
                Lbl_CH2CT1_1.Visible = True
                Lbl_CH2CT1_2.Visible = True
                Lbl_CH2CT2.Visible = True
                Lbl_CH2CT2_1.Visible = True
                Lbl_CH2CT2_2.Visible = True
            ElseIf (Hedar.MonOPUSE(DevNo) And &H10) = &H10 And (Hedar.MonOPUSE(DevNo) And &H20) = &H20 Then
                Lbl_CH2CT1.Visible = True
                Lbl_CH2CT1_1.Visible = True
                Lbl_CH2CT1_2.Visible = True
                Lbl_CH2CT2.Visible = True
                Lbl_CH2CT2_1.Visible = True
                Lbl_CH2CT2_2.Visible = True
            End If
        Else
            ' With bit &H8 clear, all six CH2 CT labels are hidden.
            Lbl_CH2CT1.Visible = False
            Lbl_CH2CT1_1.Visible = False
            Lbl_CH2CT1_2.Visible = False
            Lbl_CH2CT2.Visible = False
            Lbl_CH2CT2_1.Visible = False
            Lbl_CH2CT2_2.Visible = False
        End If

        ' The event tab needs a unit version of at least 3 and also one of bits &H800 or &H1000
        ' set. Otherwise it is hidden, even if a block above set the flag True.
        If Hedar.RD_VER_number(DevNo) >= 3 Then
            '_バージョンが3の場合
            If (Hedar.MonOPUSE(DevNo) And &H800) = &H0 And (Hedar.MonOPUSE(DevNo) And &H1000) = &H0 Then
                '_デフォルト時
                flgEvent = False
            End If
        Else
            '_バージョンが3未満の場合
            flgEvent = False
        End If

        ' Tab pages 3, 4 and 5 take the CH1, CH2 and event flags. They are applied once, after all
        ' the overrides above.
        ManagerTab3.ChangeTabPageVisible(3, flgCh1)
        ' Each flag is passed exactly as the last matching block left it, so the CH2 tab follows
        ' the same override order as the CH2 group's visibility.
        ManagerTab3.ChangeTabPageVisible(4, flgCh2)
        ' By this point flgEvent has also been through the version and option-bit gate. For
        ' example, with a version of 2 it is always False here.
        ManagerTab3.ChangeTabPageVisible(5, flgEvent)
    End Sub
End Class
