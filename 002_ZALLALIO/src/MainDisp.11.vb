' Fills in the unit captions of this form's setting labels for the DevNo passed in, and shows or
' hides one setting row at a time. Tanei reads two input-type values from Hedar.setdata and picks
' a unit text for each of two label groups. For each group that text is msg091, msg092, or the
' matching Hedar.ChTemp or ChTemp2 text. It then writes units that never depend on the input type,
' and finishes with two more setdata checks that rewrite some labels. Because later assignments
' replace earlier ones at the same index, the order of these steps decides what is shown.
' ItemDisplay1Sub switches the LblSets, Lbls and LblTs entries at one index together and stores
' the same flag in Hedar.VisibleSet.
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

#Region "設定の初期化"
    Public Sub Tanei(ByVal DevNo As Integer) 'Ver.1.07c
        ' Setdata index 16 picks the first label group's unit. The two Case lists leave gaps, so a
        ' value of 30 to 35, any value above 51, or a negative value falls to Case Else. For
        ' example, 20 lands in 15 To 29 and gives msg092, while 32 gives the ChTemp text.
        Select Case Hedar.setdata(DevNo, 16)            'Ver.1.07c 入力種別によって単位を代入
            ' Values 0 to 14 and 36 to 43 put msg091 on LblTani and the group's labels. The group
            ' is 1, 3, 8, 17, 18, 21 and so on, plus the ALM3 and UP indexes.
            Case 0 To 14, 36 To 43
                LblTani.Text = My.Resources.msg091
                LblTs(1).Text = My.Resources.msg091
                LblTs(3).Text = My.Resources.msg091
                LblTs(8).Text = My.Resources.msg091
                LblTs(ALM3).Text = My.Resources.msg091
                LblTs(UP).Text = My.Resources.msg091
                LblTs(17).Text = My.Resources.msg091
                LblTs(18).Text = My.Resources.msg091
                LblTs(21).Text = My.Resources.msg091
                LblTs(25).Text = My.Resources.msg091
                LblTs(29).Text = My.Resources.msg091
                LblTs(30).Text = My.Resources.msg091
                LblTs(34).Text = My.Resources.msg091
                LblTs(39).Text = My.Resources.msg091
                LblTs(48).Text = My.Resources.msg091
                LblTs(49).Text = My.Resources.msg091
                LblTs(50).Text = My.Resources.msg091
                LblTs(52).Text = My.Resources.msg091
                LblTs(53).Text = My.Resources.msg091
                LblTs(58).Text = My.Resources.msg091
                LblTs(44).Text = My.Resources.msg091
                LblTs(45).Text = My.Resources.msg091
                LblTs(138).Text = My.Resources.msg091
                LblTs(139).Text = My.Resources.msg091
                LblTs(140).Text = My.Resources.msg091
                LblTs(144).Text = My.Resources.msg091
                LblTs(145).Text = My.Resources.msg091
                LblTs(146).Text = My.Resources.msg091
                ' Labels 36 and 37 get msg095, not msg091, in this branch. msg096 and msg086 play
                ' the same part in the other branches.
                LblTs(36).Text = My.Resources.msg095
                LblTs(37).Text = My.Resources.msg095
            ' The labels are the same ones as in the branch above, with msg092 in place of msg091
            ' and msg096 in place of msg095.
            Case 15 To 29, 44 To 51
                LblTani.Text = My.Resources.msg092
                LblTs(1).Text = My.Resources.msg092
                LblTs(3).Text = My.Resources.msg092
                LblTs(8).Text = My.Resources.msg092
                LblTs(ALM3).Text = My.Resources.msg092
                LblTs(UP).Text = My.Resources.msg092
                LblTs(17).Text = My.Resources.msg092
                LblTs(18).Text = My.Resources.msg092
                LblTs(21).Text = My.Resources.msg092
                LblTs(25).Text = My.Resources.msg092
                LblTs(29).Text = My.Resources.msg092
                LblTs(30).Text = My.Resources.msg092
                LblTs(34).Text = My.Resources.msg092
                LblTs(39).Text = My.Resources.msg092
                LblTs(48).Text = My.Resources.msg092
                LblTs(49).Text = My.Resources.msg092
                LblTs(50).Text = My.Resources.msg092
                LblTs(52).Text = My.Resources.msg092
                LblTs(53).Text = My.Resources.msg092
                LblTs(58).Text = My.Resources.msg092
                LblTs(44).Text = My.Resources.msg092
                LblTs(45).Text = My.Resources.msg092
                LblTs(138).Text = My.Resources.msg092
                LblTs(139).Text = My.Resources.msg092
                LblTs(140).Text = My.Resources.msg092
                LblTs(144).Text = My.Resources.msg092
                LblTs(145).Text = My.Resources.msg092
                LblTs(146).Text = My.Resources.msg092
                LblTs(36).Text = My.Resources.msg096
                LblTs(37).Text = My.Resources.msg096
            ' Outside both ranges, the unit comes from Hedar.ChTemp for this DevNo. There are
            ' three exceptions: label 3 is fixed to "%", labels 44 and 45 are blanked, and labels
            ' 36 and 37 use msg086.
            Case Else
                LblTani.Text = Hedar.ChTemp(DevNo)
                LblTs(1).Text = Hedar.ChTemp(DevNo)
                LblTs(3).Text = "%"
                LblTs(8).Text = Hedar.ChTemp(DevNo)
                LblTs(ALM3).Text = Hedar.ChTemp(DevNo)
                LblTs(UP).Text = Hedar.ChTemp(DevNo)
                LblTs(17).Text = Hedar.ChTemp(DevNo)
                LblTs(18).Text = Hedar.ChTemp(DevNo)
                LblTs(21).Text = Hedar.ChTemp(DevNo)
                LblTs(25).Text = Hedar.ChTemp(DevNo)
                LblTs(29).Text = Hedar.ChTemp(DevNo)
                LblTs(30).Text = Hedar.ChTemp(DevNo)
                LblTs(34).Text = Hedar.ChTemp(DevNo)
                LblTs(39).Text = Hedar.ChTemp(DevNo)
                LblTs(48).Text = Hedar.ChTemp(DevNo)
                LblTs(49).Text = Hedar.ChTemp(DevNo)
                LblTs(50).Text = Hedar.ChTemp(DevNo)
                LblTs(52).Text = Hedar.ChTemp(DevNo)
                LblTs(53).Text = Hedar.ChTemp(DevNo)
                LblTs(58).Text = Hedar.ChTemp(DevNo)
                LblTs(44).Text = ""
                LblTs(45).Text = ""
                LblTs(138).Text = Hedar.ChTemp(DevNo)
                LblTs(139).Text = Hedar.ChTemp(DevNo)
                LblTs(140).Text = Hedar.ChTemp(DevNo)
                LblTs(144).Text = Hedar.ChTemp(DevNo)
                LblTs(145).Text = Hedar.ChTemp(DevNo)
                LblTs(146).Text = Hedar.ChTemp(DevNo)
                LblTs(36).Text = My.Resources.msg086           'Ver.1.07c
                LblTs(37).Text = My.Resources.msg086           'Ver.1.07c
        End Select

        ' Setdata index 81 drives the second label group (LblTani2 and labels 66 to 160) with the
        ' same ranges as index 16. Values 0 to 14 and 36 to 43 give msg091, 15 to 29 and 44 to 51
        ' give msg092, and anything else gives the ChTemp2 text.
        Select Case Hedar.setdata(DevNo, 81)
            Case 0 To 14, 36 To 43
                LblTani2.Text = My.Resources.msg091
                LblTs(66).Text = My.Resources.msg091
                LblTs(68).Text = My.Resources.msg091
                LblTs(73).Text = My.Resources.msg091
                LblTs(76).Text = My.Resources.msg091
                LblTs(79).Text = My.Resources.msg091
                LblTs(82).Text = My.Resources.msg091
                LblTs(83).Text = My.Resources.msg091
                LblTs(86).Text = My.Resources.msg091
                LblTs(90).Text = My.Resources.msg091
                LblTs(99).Text = My.Resources.msg091
                LblTs(104).Text = My.Resources.msg091
                LblTs(109).Text = My.Resources.msg091
                LblTs(110).Text = My.Resources.msg091
                LblTs(152).Text = My.Resources.msg091
                LblTs(153).Text = My.Resources.msg091
                LblTs(154).Text = My.Resources.msg091
                LblTs(158).Text = My.Resources.msg091
                LblTs(159).Text = My.Resources.msg091
                LblTs(160).Text = My.Resources.msg091
                ' Labels 101 and 102 take the place of 36 and 37 in the first group, so they get
                ' msg095, msg096 or msg086 by branch.
                LblTs(101).Text = My.Resources.msg095
                LblTs(102).Text = My.Resources.msg095
            Case 15 To 29, 44 To 51
                LblTani2.Text = My.Resources.msg092
                LblTs(66).Text = My.Resources.msg092
                LblTs(68).Text = My.Resources.msg092
                LblTs(73).Text = My.Resources.msg092
                LblTs(76).Text = My.Resources.msg092
                LblTs(79).Text = My.Resources.msg092
                LblTs(82).Text = My.Resources.msg092
                LblTs(83).Text = My.Resources.msg092
                LblTs(86).Text = My.Resources.msg092
                LblTs(90).Text = My.Resources.msg092
                LblTs(99).Text = My.Resources.msg092
                LblTs(104).Text = My.Resources.msg092
                LblTs(109).Text = My.Resources.msg092
                LblTs(110).Text = My.Resources.msg092
                LblTs(152).Text = My.Resources.msg092
                LblTs(153).Text = My.Resources.msg092
                LblTs(154).Text = My.Resources.msg092
                LblTs(158).Text = My.Resources.msg092
                LblTs(159).Text = My.Resources.msg092
                LblTs(160).Text = My.Resources.msg092
                LblTs(101).Text = My.Resources.msg096
                LblTs(102).Text = My.Resources.msg096
            ' Here label 68 is fixed to "%", and labels 109 and 110 are blanked. This mirrors what
            ' labels 3, 44 and 45 get in the first group's Case Else.
            Case Else
                LblTani2.Text = Hedar.ChTemp2(DevNo)
                LblTs(66).Text = Hedar.ChTemp2(DevNo)
                LblTs(68).Text = "%"
                LblTs(73).Text = Hedar.ChTemp2(DevNo)
                LblTs(76).Text = Hedar.ChTemp2(DevNo)
                LblTs(79).Text = Hedar.ChTemp2(DevNo)
                LblTs(82).Text = Hedar.ChTemp2(DevNo)
                LblTs(83).Text = Hedar.ChTemp2(DevNo)
                LblTs(86).Text = Hedar.ChTemp2(DevNo)
                LblTs(90).Text = Hedar.ChTemp2(DevNo)
                LblTs(99).Text = Hedar.ChTemp2(DevNo)
                LblTs(104).Text = Hedar.ChTemp2(DevNo)
                LblTs(109).Text = ""
                LblTs(110).Text = ""
                LblTs(152).Text = Hedar.ChTemp2(DevNo)
                LblTs(153).Text = Hedar.ChTemp2(DevNo)
                LblTs(154).Text = Hedar.ChTemp2(DevNo)
                LblTs(158).Text = Hedar.ChTemp2(DevNo)
                LblTs(159).Text = Hedar.ChTemp2(DevNo)
                LblTs(160).Text = Hedar.ChTemp2(DevNo)
                LblTs(101).Text = My.Resources.msg086           'Ver.1.07c
                LblTs(102).Text = My.Resources.msg086           'Ver.1.07c
        End Select

        ' From here to the end of the method, these labels get the same text whatever the
        ' input-type values are. Some of them (4, 22 and 87) hold msg093 for the input-type item
        ' itself.
        LblTs(4).Text = My.Resources.msg093            '入力種別の単位'Ver.1.07c
        LblTs(22).Text = My.Resources.msg093
        LblTs(87).Text = My.Resources.msg093
        LblTs(5).Text = My.Resources.msg274            'Ver.1.07c
        LblTs(6).Text = My.Resources.msg274
        LblTs(9).Text = My.Resources.msg274
        LblTs(ALM2).Text = My.Resources.msg274
        LblTs(20).Text = My.Resources.msg274
        LblTs(35).Text = My.Resources.msg274
        LblTs(62).Text = My.Resources.msg274
        LblTs(70).Text = My.Resources.msg274
        LblTs(71).Text = My.Resources.msg274
        LblTs(74).Text = My.Resources.msg274
        LblTs(85).Text = My.Resources.msg274
        LblTs(100).Text = My.Resources.msg274
        LblTs(147).Text = My.Resources.msg274
        LblTs(148).Text = My.Resources.msg274
        LblTs(149).Text = My.Resources.msg274
        LblTs(161).Text = My.Resources.msg274
        LblTs(162).Text = My.Resources.msg274
        LblTs(163).Text = My.Resources.msg274
        ' Labels ALM4, xLOOP, 77 and 78 get the literal "A", and label 63 gets "msec". These
        ' literals are fixed strings, not resource texts, so they do not follow the resource
        ' language.
        LblTs(ALM4).Text = "A"
        LblTs(xLOOP).Text = "A"
        LblTs(77).Text = "A"
        LblTs(78).Text = "A"
        LblTs(63).Text = "msec"
        ' DOWN and label 80 share msg273. The setdata index 55 check below also uses msg273, for
        ' labels 56, 57 and 59.
        LblTs(DOWN).Text = My.Resources.msg273
        LblTs(80).Text = My.Resources.msg273                  'Ver.1.07c

        LblTs(31).Text = My.Resources.msg097
        LblTs(96).Text = My.Resources.msg097

        ' Each of these labels always shows a literal "%". Labels 3 and 68 show "%" only when
        ' their input type reaches Case Else.
        LblTs(7).Text = "%"
        LblTs(23).Text = "%"
        LblTs(24).Text = "%"
        LblTs(27).Text = "%"
        LblTs(28).Text = "%"
        LblTs(42).Text = "%"
        LblTs(72).Text = "%"
        LblTs(88).Text = "%"
        LblTs(89).Text = "%"
        LblTs(97).Text = "%"
        LblTs(107).Text = "%"

        ' Runs after the input-type select. When setting 51 is 2, labels 52 and 53 show "%";
        ' any other value gives them the same unit as label 1, taken from the input type.
        If Hedar.setdata(DevNo, 51) = 2 Then
            ' Both branches write labels 52 and 53. Whatever the first input-type select put there
            ' is therefore always replaced.
            LblTs(52).Text = "%"
            LblTs(53).Text = "%"
        Else
            ' This copies the text already placed on label 1. It must stay after the first Select,
            ' or labels 52 and 53 would pick up a stale unit.
            LblTs(52).Text = LblTs(1).Text
            LblTs(53).Text = LblTs(1).Text
        End If

        ' Only a value of exactly 0 at setdata index 55 gives labels 56, 57 and 59 msg273. Every
        ' other value, negatives included, gives msg274.
        If Hedar.setdata(DevNo, 55) = 0 Then
            LblTs(56).Text = My.Resources.msg273
            LblTs(57).Text = My.Resources.msg273
            LblTs(59).Text = My.Resources.msg273
        Else
            LblTs(56).Text = My.Resources.msg274
            LblTs(57).Text = My.Resources.msg274
            LblTs(59).Text = My.Resources.msg274
        End If
    End Sub
#End Region

    ''' <summary>
    ''' ComItem is used as an index into LblSets, Lbls, LblTs and Hedar.VisibleSet, so it must be
    ''' valid for all four. If ComDisp is left out, it defaults to False and the row is hidden.
    ''' </summary>
    Public Sub ItemDisplay1Sub(ByVal ComItem As Short, Optional ByVal ComDisp As Boolean = False)
        LblSets(ComItem).Visible = ComDisp
        Lbls(ComItem).Visible = ComDisp
        LblTs(ComItem).Visible = ComDisp
        ' Hedar.VisibleSet keeps the same visibility flag as the three labels. This keeps the
        ' stored state in step with what the form shows for that index.
        Hedar.VisibleSet(ComItem) = ComDisp
    End Sub

End Class
