''' <summary>
''' Shows a dialog listing the choices for one setting as radio buttons, and stores the chosen index
''' back into the shared settings table. On Load, the global SetNo picks how many choices there are
''' (ItemNo), the first resource number (rno) and the caption. One button is built per resource
''' string from rno to rno+ItemNo, and the button matching setdata(SelCh3, SetNo) is preselected. OK
''' writes the checked index into setdata, mirrors settings 2 and 41 into MonCH1STATUS bits, and in
''' demo mode redoes range-dependent values and MainDisp/SubDisp_Set visibility for setting 16. Load
''' must run before OK, because OK reads ItemNo and the buttons Load built; Cancel only closes.
''' </summary>
Public Class SelectDisp
    ''' <summary>
    ''' Sized to 61 slots on Load, but only indexes 0 to ItemNo hold buttons; later slots stay
    ''' Nothing.
    ''' </summary>
    Public MyRadioButtones As RadioButton()
    ''' <summary>
    ''' The setting value as it stood when the dialog opened, captured at the end of Load.
    ''' </summary>
    Private OldChkNo As Short

    ''' <summary>
    ''' Fills ItemNo, the highest choice index so ItemNo+1 buttons appear, and rno, the number of
    ''' the first resource string; then builds, places and preselects the buttons.
    ''' </summary>
    Private Sub SelectDisp_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim loopindex, rno As Short

        ' A SetNo with no Case here leaves the global ItemNo at its previous value and the local
        ' rno at 0.
        Select Case SetNo
            Case 2
                ItemNo = 1
                ' When item 3 is nonzero, rno is 242 if items 5 and 6 are both nonzero and 244
                ' otherwise; when item 3 is zero no branch matches, so rno stays 0 and the caption
                ' is unchanged.
                If (setdata(SelCh3, 3) <> 0) And (setdata(SelCh3, 5) <> 0) And (setdata(SelCh3, 6) <> 0) Then
                    rno = 242
                    Lbl_Type.Text = My.Resources.msg350
                ElseIf (setdata(SelCh3, 3) <> 0) And (setdata(SelCh3, 5) = 0) And (setdata(SelCh3, 6) <> 0) Then
                    rno = 244
                    Lbl_Type.Text = My.Resources.msg408
                ElseIf (setdata(SelCh3, 3) <> 0) And (setdata(SelCh3, 6) = 0) And (setdata(SelCh3, 6) = 0) Then
                    rno = 244
                    Lbl_Type.Text = My.Resources.msg408

                End If
            Case 16
                ' Bit 0 of MonSETTYPE picks the list: set gives 16 choices starting at srenge36,
                ' clear gives 36 choices starting at srenge0.
                If (MonSETTYPE(SelCh3) And &H1S) = &H1S Then
                    ItemNo = 15
                    rno = 36
                Else
                    ItemNo = 35
                    rno = 0
                End If
                Lbl_Type.Text = My.Resources.msg351

            Case 19
                ItemNo = 3
                rno = 195

                Lbl_Type.Text = My.Resources.msg352
            Case 26
                ItemNo = 2
                rno = 246
                Lbl_Type.Text = My.Resources.msg356

            ' Four setting numbers share one ten-entry list.
            Case 33, 141, 142, 143
                ItemNo = 9
                rno = 200
                Lbl_Type.Text = My.Resources.msg353
            Case 38
                ItemNo = 1
                rno = 220
                Lbl_Type.Text = My.Resources.msg354
            Case 40
                ItemNo = 1
                rno = 226
                Lbl_Type.Text = My.Resources.msg355
            Case 41
                ItemNo = 1
                rno = 254
                Lbl_Type.Text = My.Resources.msg384

            Case 51
                ItemNo = 2
                rno = 286
                Lbl_Type.Text = My.Resources.msg376
            Case 46
                ' Devices with RD_VER_number 3 or higher get four choices instead of two.
                If RD_VER_number(SelCh3) >= 3 Then
                    ItemNo = 3

                Else
                    ItemNo = 1
                End If
                rno = 249
                Lbl_Type.Text = My.Resources.msg377

            Case 47
                ItemNo = 1
                rno = 284
                Lbl_Type.Text = My.Resources.msg375
            Case 54
                ItemNo = 2
                rno = 228
                Lbl_Type.Text = My.Resources.msg378
            Case 55
                ItemNo = 1
                rno = 273
                Lbl_Type.Text = My.Resources.msg379
            Case 60
                ItemNo = 1
                rno = 231
                Lbl_Type.Text = My.Resources.msg380
            Case 61
                ItemNo = 12
                rno = 357
                Lbl_Type.Text = My.Resources.msg381
            Case 62
                ItemNo = 1
                rno = 300
                Lbl_Type.Text = My.Resources.msg382
            Case 63
                ItemNo = 2
                rno = 302
                Lbl_Type.Text = My.Resources.msg383
            Case 150
                ItemNo = 2
                rno = 600
                Lbl_Type.Text = My.Resources.msg700
            Case 151
                ' Settings 150 and 151 share the list at 600; with bit 0 of MonOPUSE set, 151
                ' offers seven entries instead of three.
                If (MonOPUSE(SelCh3) And &H1S) = &H1S Then
                    ItemNo = 6
                Else
                    ItemNo = 2

                End If
                rno = 600
                Lbl_Type.Text = My.Resources.msg700
        End Select

        ' 61 slots bound ItemNo to 60 at most; the largest value chosen above is 35.
        ReDim MyRadioButtones(60)
        ' Inclusive bounds: ItemNo 2 with rno 246 builds three buttons with text msg246, msg247
        ' and msg248.
        For loopindex = 0 To ItemNo
            MyRadioButtones(loopindex) = New RadioButton()

            MyRadioButtones(loopindex).Height = 16
            MyRadioButtones(loopindex).Width = 370
            If SetNo = 16 Then
                MyRadioButtones(loopindex).Name = "MyRadioButton" + loopindex.ToString
                ' Only setting 16 reads from the srenge resource names; the text is also kept in
                ' the global LoadResString at the same index. GetString returns Nothing for a
                ' missing name, which leaves the button blank.
                LoadResString(loopindex) = My.Resources.ResourceManager.GetString("srenge" + CStr(rno + loopindex))
                MyRadioButtones(loopindex).Text = LoadResString(loopindex)
            Else
                MyRadioButtones(loopindex).Name = "MyRadioButton" + loopindex.ToString
                LoadResString(loopindex) = My.Resources.ResourceManager.GetString("msg" + CStr(rno + loopindex))
                MyRadioButtones(loopindex).Text = LoadResString(loopindex)
            End If
            ' All buttons go into the form's own Controls, so they act as one exclusive group and
            ' at most one stays checked.
            Controls.Add(MyRadioButtones(loopindex))

            ' Indexes 0 to 21 stack down a left column at x=16, 22 pixels apart from y=40, so
            ' index 21 sits at 502. From index 22 a second column at x=406 starts over at 40, so
            ' index 23 sits at 62.
            If loopindex < 22 Then
                MyRadioButtones(loopindex).Left = 16
                MyRadioButtones(loopindex).Top = loopindex * 22 + 40
            Else
                MyRadioButtones(loopindex).Top = (loopindex - 22) * 22 + 40
                MyRadioButtones(loopindex).Left = 406

            End If
        Next loopindex

        ' A stored value above ItemNo leaves no button checked, and OK then keeps the old value.
        If setdata(SelCh3, SetNo) <= ItemNo Then
            MyRadioButtones(setdata(SelCh3, SetNo)).Checked = True
            MyRadioButtones(setdata(SelCh3, SetNo)).Select()
        End If
        OldChkNo = setdata(SelCh3, SetNo)

    End Sub

    ''' <summary>
    ''' Saves the choice, updates status bits and, in demo mode after a range change, recomputes
    ''' dependent settings before closing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim loopindex As Short
        ' If no button is checked, setdata keeps its previous value.
        For loopindex = 0 To ItemNo
            If MyRadioButtones(loopindex).Checked Then
                setdata(SelCh3, SetNo) = loopindex
            End If
        Next loopindex

        ' Setting 2 drives bit &H2000 of MonCH1STATUS: zero clears it and also clears ATflg, while
        ' any other index sets it.
        If SetNo = 2 Then
            If setdata(SelCh3, 2) = 0 Then
                ATflg(SelCh3) = False
                MonCH1STATUS(SelCh3) = MonCH1STATUS(SelCh3) And Not &H2000S
            Else
                MonCH1STATUS(SelCh3) = MonCH1STATUS(SelCh3) Or &H2000S
            End If
        End If

        ' Setting 41 drives bit &H4000 in the same way, without touching ATflg.
        If SetNo = 41 Then
            If setdata(SelCh3, 41) = 0 Then
                MonCH1STATUS(SelCh3) = MonCH1STATUS(SelCh3) And Not &H4000S
            Else
                MonCH1STATUS(SelCh3) = MonCH1STATUS(SelCh3) Or &H4000S
            End If
        End If

        ' Only in demo mode does a new range for setting 16 recompute the dependent items here.
        If Demoflg And SetNo = 16 Then

            'レンジ上限　下限をロード
            Limitchk_sensorN(CShort(SelCh3), 1, SetNo)
            ' The limits loaded into High_lim and Low_lim become the bounds for three item pairs:
            ' 17/18, 48/49 and 44/45.
            setdata(SelCh3, 17) = High_lim
            setdata(SelCh3, 18) = Low_lim
            setdata(SelCh3, 48) = High_lim
            setdata(SelCh3, 49) = Low_lim
            setdata(SelCh3, 44) = High_lim
            setdata(SelCh3, 45) = Low_lim

            ' The range code picks Setdecmflg, DecimalPoint and item 3.
            Select Case setdata(SelCh3, 16)

                ' For ranges 30 to 35, item 3 becomes 25 and DecimalPoint copies item 19 when it
                ' is 0 to 3. Any other value, such as 7 or -1, gives 4.
                Case 30 To 35
                    Setdecmflg = True

                    setdata(SelCh3, 3) = 25


                    Select Case setdata(SelCh3, 19)
                        Case 0
                            DecimalPoint = 0
                        Case 1
                            DecimalPoint = 1
                        Case 2
                            DecimalPoint = 2
                        Case 3
                            DecimalPoint = 3
                        Case Else
                            DecimalPoint = 4
                    End Select

                    ' Only the low four bits of MonINBLK1 count here. Values 0, 1, 2 and 3 each
                    ' set their own PV caption; any pattern with bit &H4 or &H8 set matches no
                    ' branch and leaves the displays as they were.
                    If ((MonINBLK1(SelCh3) And &H1S) = 0) And ((MonINBLK1(SelCh3) And &H2S) = 0) And ((MonINBLK1(SelCh3) And &H4S) = 0) And ((MonINBLK1(SelCh3) And &H8S) = 0) Then

                        ' With no bits set, the difference checkbox, the CH12 labels and items 44
                        ' and 45 are hidden on both forms, and VisibleSet is cleared to match.
                        MainDisp.LblCH1PV1.Text = My.Resources.PVmsg001

                        MainDisp.CkbDiffCH1.Visible = False
                        MainDisp.LblCH12PV.Visible = False
                        MainDisp.LblCH12PV1.Visible = False
                        MainDisp.LblSets(44).Visible = False
                        MainDisp.Lbls(44).Visible = False
                        MainDisp.LblTs(44).Visible = False
                        MainDisp.LblSets(45).Visible = False
                        MainDisp.Lbls(45).Visible = False
                        MainDisp.LblTs(45).Visible = False
                        SubDisp_Set.BtnSets(44).Visible = False
                        SubDisp_Set.Lbls(44).Visible = False
                        SubDisp_Set.LblTs(44).Visible = False
                        SubDisp_Set.BtnSets(45).Visible = False
                        SubDisp_Set.Lbls(45).Visible = False
                        SubDisp_Set.LblTs(45).Visible = False
                        VisibleSet(44) = False
                        VisibleSet(45) = False
                        'CH2出力なし時
                    ElseIf ((MonINBLK1(SelCh3) And &H1S) = &H1S) And ((MonINBLK1(SelCh3) And &H2S) = 0) And ((MonINBLK1(SelCh3) And &H4S) = 0) And ((MonINBLK1(SelCh3) And &H8S) = 0) Then

                        MainDisp.LblCH1PV1.Text = My.Resources.PVmsg002

                        MainDisp.CkbDiffCH1.Visible = True
                        ' The CH12 labels are shown only when the checkbox is already checked;
                        ' when it is not, they keep whatever visibility they had.
                        If MainDisp.CkbDiffCH1.Checked = True Then


                            MainDisp.LblCH12PV.Visible = True
                            MainDisp.LblCH12PV1.Visible = True

                        End If
                        ' Inside Case 30 To 35 the range tests always hold, so showing items 44
                        ' and 45 depends only on RD_VER_number being 2 or more. This block and the
                        ' one in each later branch must keep both forms and VisibleSet in step.
                        If (RD_VER_number(SelCh3) >= 2) And (setdata(SelCh3, 16) > 29) And (setdata(SelCh3, 16) < 36) Then
                            MainDisp.LblSets(44).Visible = True
                            MainDisp.Lbls(44).Visible = True
                            MainDisp.LblTs(44).Visible = True
                            MainDisp.LblSets(45).Visible = True
                            MainDisp.Lbls(45).Visible = True
                            MainDisp.LblTs(45).Visible = True
                            SubDisp_Set.BtnSets(44).Visible = True
                            SubDisp_Set.Lbls(44).Visible = True
                            SubDisp_Set.LblTs(44).Visible = True
                            SubDisp_Set.BtnSets(45).Visible = True
                            SubDisp_Set.Lbls(45).Visible = True
                            SubDisp_Set.LblTs(45).Visible = True
                            VisibleSet(44) = True
                            VisibleSet(45) = True

                        Else
                            MainDisp.LblSets(44).Visible = False
                            MainDisp.Lbls(44).Visible = False
                            MainDisp.LblTs(44).Visible = False
                            MainDisp.LblSets(45).Visible = False
                            MainDisp.Lbls(45).Visible = False
                            MainDisp.LblTs(45).Visible = False
                            SubDisp_Set.BtnSets(44).Visible = False
                            SubDisp_Set.Lbls(44).Visible = False
                            SubDisp_Set.LblTs(44).Visible = False
                            SubDisp_Set.BtnSets(45).Visible = False
                            SubDisp_Set.Lbls(45).Visible = False
                            SubDisp_Set.LblTs(45).Visible = False
                            VisibleSet(44) = False
                            VisibleSet(45) = False

                        End If
                    ElseIf ((MonINBLK1(SelCh3) And &H1S) = 0) And ((MonINBLK1(SelCh3) And &H2S) = &H2S) And ((MonINBLK1(SelCh3) And &H4S) = 0) And ((MonINBLK1(SelCh3) And &H8S) = 0) Then
                        '2CH

                        MainDisp.LblCH1PV1.Text = My.Resources.PVmsg003

                        MainDisp.CkbDiffCH1.Visible = True
                        If MainDisp.CkbDiffCH1.Checked = True Then


                            MainDisp.LblCH12PV.Visible = True
                            MainDisp.LblCH12PV1.Visible = True

                        End If
                        If (RD_VER_number(SelCh3) >= 2) And (setdata(SelCh3, 16) > 29) And (setdata(SelCh3, 16) < 36) Then
                            MainDisp.LblSets(44).Visible = True
                            MainDisp.Lbls(44).Visible = True
                            MainDisp.LblTs(44).Visible = True
                            MainDisp.LblSets(45).Visible = True
                            MainDisp.Lbls(45).Visible = True
                            MainDisp.LblTs(45).Visible = True
                            SubDisp_Set.BtnSets(44).Visible = True
                            SubDisp_Set.Lbls(44).Visible = True
                            SubDisp_Set.LblTs(44).Visible = True
                            SubDisp_Set.BtnSets(45).Visible = True
                            SubDisp_Set.Lbls(45).Visible = True
                            SubDisp_Set.LblTs(45).Visible = True
                            VisibleSet(44) = True
                            VisibleSet(45) = True
                        Else
                            MainDisp.LblSets(44).Visible = False
                            MainDisp.Lbls(44).Visible = False
                            MainDisp.LblTs(44).Visible = False
                            MainDisp.LblSets(45).Visible = False
                            MainDisp.Lbls(45).Visible = False
                            MainDisp.LblTs(45).Visible = False
                            SubDisp_Set.BtnSets(44).Visible = False
                            SubDisp_Set.Lbls(44).Visible = False
                            SubDisp_Set.LblTs(44).Visible = False
                            SubDisp_Set.BtnSets(45).Visible = False
                            SubDisp_Set.Lbls(45).Visible = False
                            SubDisp_Set.LblTs(45).Visible = False
                            VisibleSet(44) = False
                            VisibleSet(45) = False
                        End If
                    ElseIf ((MonINBLK1(SelCh3) And &H1S) = &H1S) And ((MonINBLK1(SelCh3) And &H2S) = &H2S) And ((MonINBLK1(SelCh3) And &H4S) = 0) And ((MonINBLK1(SelCh3) And &H8S) = 0) Then
                        '2CH PID1　DI1入力

                        MainDisp.LblCH1PV1.Text = My.Resources.PVmsg004

                        MainDisp.CkbDiffCH1.Visible = True
                        If MainDisp.CkbDiffCH1.Checked = True Then

                            MainDisp.LblCH12PV.Visible = True
                            MainDisp.LblCH12PV1.Visible = True
                        End If
                        If (RD_VER_number(SelCh3) >= 2) And (setdata(SelCh3, 16) > 29) And (setdata(SelCh3, 16) < 36) Then
                            MainDisp.LblSets(44).Visible = True
                            MainDisp.Lbls(44).Visible = True
                            MainDisp.LblTs(44).Visible = True
                            MainDisp.LblSets(45).Visible = True
                            MainDisp.Lbls(45).Visible = True
                            MainDisp.LblTs(45).Visible = True
                            SubDisp_Set.BtnSets(44).Visible = True
                            SubDisp_Set.Lbls(44).Visible = True
                            SubDisp_Set.LblTs(44).Visible = True
                            SubDisp_Set.BtnSets(45).Visible = True
                            SubDisp_Set.Lbls(45).Visible = True
                            SubDisp_Set.LblTs(45).Visible = True
                            VisibleSet(44) = True
                            VisibleSet(45) = True
                        Else
                            MainDisp.LblSets(44).Visible = False
                            MainDisp.Lbls(44).Visible = False
                            MainDisp.LblTs(44).Visible = False
                            MainDisp.LblSets(45).Visible = False
                            MainDisp.Lbls(45).Visible = False
                            MainDisp.LblTs(45).Visible = False
                            SubDisp_Set.BtnSets(44).Visible = False
                            SubDisp_Set.Lbls(44).Visible = False
                            SubDisp_Set.LblTs(44).Visible = False
                            SubDisp_Set.BtnSets(45).Visible = False
                            SubDisp_Set.Lbls(45).Visible = False
                            SubDisp_Set.LblTs(45).Visible = False
                            VisibleSet(44) = False
                            VisibleSet(45) = False
                        End If
                    End If


                ' These two groups give the same result: one decimal place and item 3 set to 100.
                Case 1, 7, 11, 12

                    Setdecmflg = True

                    DecimalPoint = 1
                    setdata(SelCh3, 3) = 100
                Case 16, 22, 26, 27
                    Setdecmflg = True
                    DecimalPoint = 1
                    setdata(SelCh3, 3) = 100
                ' This list and Case Else match, so every other range code, including 0 and any
                ' above 35, gets no decimal places and item 3 set to 10.
                Case 15, 17, 18, 19, 20, 21, 23, 24, 25, 28, 29

                    Setdecmflg = False
                    DecimalPoint = 0
                    setdata(SelCh3, 3) = 10
                Case Else
                    Setdecmflg = False
                    DecimalPoint = 0
                    setdata(SelCh3, 3) = 10

            End Select
            'レンジを設定されたら上限下限ソフトリミットを初期化
            Select Case setdata(SelCh3, 51)
                ' Values 0 and 1 copy the loaded limits into items 52 and 53. Value 2 uses fixed
                ' bounds and forces one decimal place, overriding the choice made above. Any other
                ' value leaves 52 and 53 unchanged.
                Case 0, 1
                    setdata(SelCh3, 52) = High_lim
                    setdata(SelCh3, 53) = Low_lim
                Case 2
                    setdata(SelCh3, 52) = 1050
                    setdata(SelCh3, 53) = -50
                    DecimalPoint = 1
            End Select

            ' After a range change, items 36, 37, 1, 11 and 8 and the monitored MonCH1SV are reset
            ' to 0, so no old value carries over to the new range.
            setdata(SelCh3, 36) = 0
            setdata(SelCh3, 37) = 0

            setdata(SelCh3, 1) = 0
            MonCH1SV(SelCh3) = 0
            setdata(SelCh3, 11) = 0
            setdata(SelCh3, 8) = 0

        End If
        ' Records which channel was just edited, for code that runs after the dialog closes.
        SetDevNo = SelCh3

        ' Marks the data as changed; outside demo mode, CommState is also set to 5.
        datachangeflg = True
        If Demoflg = False Then
            CommState = 5
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Cancel closes without writing setdata or any status bits, so the radio choice is dropped.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()

    End Sub


End Class
