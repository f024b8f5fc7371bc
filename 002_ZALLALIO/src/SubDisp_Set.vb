' Builds and runs a settings form for one selected device channel (SelCh3). At load it creates 128
' rows, each a button, a value label and a unit label, indexed by item number, and places them in
' columns on several tab pages. It then fills their text and visibility from the shared setdata
' and monitor arrays. Clicking a button turns its name into SetNo, lets init_setdata work out
' range text and decimal places, and opens a modal editor dialog chosen by item number. Changing
' the channel combo reads that channel's data if it is still unread and reruns ScaleDisp,
' ItemDisplay1 and CHParaSet; TabPageManager hides tab pages by rebuilding the TabControl's page
' list.
Option Strict Off
Option Explicit On

''' <summary>
''' Item numbers index BtnSets, Lbls, LblTs, VisibleSet and LoadResString alike. In many places a
''' CH2 item sits 65 above its CH1 counterpart, for example 3 and 68, 22 and 87, 42 and 107. The
''' 138–151 and 152–165 blocks pair at an offset of 14.
''' </summary>
Public Class SubDisp_Set
    ''' <summary>
    ''' Indexed by item number, not by creation order. Load sizes these arrays to 0–165 but fills
    ''' only 128 slots: 1–42, 44–64, 66–68, 70–74, 76–90, 96–107, 109, 110 and 138–165. Every other
    ''' index stays Nothing, so code that indexes them must use a created item number.
    ''' </summary>
    Public BtnSets() As Button
    ''' <summary>
    ''' Value label beside each button; its text comes from MakeTextdata for the same item number on
    ''' SelCh3.
    ''' </summary>
    Public Lbls() As Label
    ''' <summary>
    ''' Unit label right of each value label, filled by TaneiN when CHParaSet runs or by Tanei;
    ''' CHParaSet passes the whole array to TaneiN.
    ''' </summary>
    Public LblTs() As Label

    ''' <summary>
    ''' Created near the end of Load, after every control exists. ItemDisplay1 calls it, so
    ''' ItemDisplay1 cannot run before Load has reached that point.
    ''' </summary>
    Private ManagerTab1 As TabPageManager
    ''' <summary>
    ''' Builds every item's controls, then takes the channel selected on MainDisp and runs the
    ''' display refresh chain. Order matters here: the controls and ManagerTab1 must exist before
    ''' ScaleDisp, ItemDisplay1 and CHParaSet touch them, and the combo must be filled before its
    ''' SelectedIndex is set.
    ''' </summary>
    Private Sub SubDisp_Set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim X As Integer
        Dim Fl As Boolean
        Dim j As Integer
        Dim k As Integer
        Dim cnt As Integer

        ' Becomes True once any of the 95 channels reports a device; further down it decides
        ' whether the channel picker is shown at all.
        Fl = False

        ' Cleared first so a second Load does not list channels twice.
        CmbCH.Items.Clear()


        ' Only channels with a nonzero Devicechk entry are listed, so a combo index is not a
        ' channel number. CmbCH_SelectedIndexChanged maps an entry back by matching its text
        ' against Chname.
        For cnt = 0 To 94
            If Devicechk(cnt) <> 0 Then
                Fl = True
                CmbCH.Items.Add(Chname(cnt))
            End If
        Next cnt


        ' An upper bound of 165 gives slots 0–165, which is exactly enough for the highest item
        ' number the mapping below produces (127 + 38 = 165).
        ReDim BtnSets(165)
        ReDim Lbls(165)
        ReDim LblTs(165)

        ' Maps the loop counter onto item numbers, leaving gaps between groups. For example cnt 41
        ' gives X 42 and cnt 42 gives X 44, so 43 is skipped; cnt 97 gives X 107, and cnt 100
        ' gives X 138, so 111–137 are never created.
        For cnt = 0 To 127
            Select Case cnt
                Case 0 To 41
                    X = cnt + 1
                Case 42 To 62
                    X = cnt + 2
                Case 63 To 65
                    X = cnt + 3
                Case 66 To 70
                    X = cnt + 4
                Case 71 To 85
                    X = cnt + 5
                Case 86 To 97
                    X = cnt + 10
                Case 98 To 99
                    X = cnt + 11
                Case 100 To 127
                    X = cnt + 38
            End Select
            BtnSets(X) = New Button
            Lbls(X) = New Label
            LblTs(X) = New Label

            ' Rows are 23 pixels apart, matching the Top pitch used below. A button at left 4 with
            ' width 204 ends at 208, where the value label starts.
            BtnSets(X).Height = 23
            BtnSets(X).Width = 204
            BtnSets(X).BackColor = Color.LightCyan
            ' Set once here and again below; the later assignment is the one that stays.
            LblTs(X).TextAlign = ContentAlignment.BottomLeft
            BtnSets(X).Font = New System.Drawing.Font("MS UI Gothic", 9, FontStyle.Bold)
            Lbls(X).Height = 22
            ' The items listed get a 210-pixel, left-aligned value label. Starting at 208, it
            ' reaches 418, just short of the right column at 420, and spans the spot at 284 where
            ' the unit label sits. All other items get a 73-pixel, right-aligned label that ends
            ' at 281.
            Select Case X
                Case 2, 16, 26, 33, 38, 40, 41, 46, 47, 51 _
                    , 54, 55, 60, 61, 67, 81, 98, 103, 105, 106 _
                    , 141, 142, 143, 150, 151 _
                    , 155, 156, 157, 164, 165
                    Lbls(X).Width = 210
                    Lbls(X).TextAlign = ContentAlignment.MiddleLeft
                Case Else
                    Lbls(X).Width = 73
                    Lbls(X).TextAlign = ContentAlignment.MiddleRight
            End Select
            ' Every value label gets a white, sunken look whatever its width.
            Lbls(X).BackColor = Color.White
            Lbls(X).BorderStyle = BorderStyle.Fixed3D
            LblTs(X).TextAlign = ContentAlignment.BottomLeft
            LblTs(X).Height = 22
            LblTs(X).Width = 73

            ' Names carry the zero-padded item number. BtnSets_Click reads characters 7–9 of the
            ' button name back into SetNo, so the six-character prefix and the three-digit format
            ' must stay as they are. Item 7 becomes "BtnSet007".
            BtnSets(X).Name = "BtnSet" & Format(X, "000")
            Lbls(X).Name = "Lbl" & Format(X, "000")
            LblTs(X).Name = "LblT" & Format(X, "000")
            ' The caption is looked up as resource "btn" plus the three-digit item number and kept
            ' in the shared LoadResString array. ResourceManager.GetString returns Nothing for a
            ' missing name, leaving the button blank. ScaleDisp later swaps the entries for 17,
            ' 18, 82 and 83.
            Dim rm As System.Resources.ResourceManager _
                = My.Resources.ResourceManager
            LoadResString(X) = rm.GetString("btn" & Format(X, "000"))

            BtnSets(X).Text = LoadResString(X)
            ' Placement by item number: 1–20 go in the left column of CH1Para1 and 21–40 in its
            ' right column (left 420). Then 41–45 go to CH1Para2, 46–64 to TabOther, 66–87 to the
            ' left column of CH2Para1 and 88–137 to its right column. Finally 138–151 go to
            ' CH1Para2 and 152–165 to CH2Para2.
            If X < 21 Then
                CH1Para1.Controls.Add(BtnSets(X))
                CH1Para1.Controls.Add(Lbls(X))
                CH1Para1.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            ElseIf X < 41 Then
                CH1Para1.Controls.Add(BtnSets(X))
                CH1Para1.Controls.Add(Lbls(X))
                CH1Para1.Controls.Add(LblTs(X))
                BtnSets(X).Left = 420
                Lbls(X).Left = 624
                LblTs(X).Left = 700
            ElseIf X < 46 Then
                ' Items 41–45 take rows 0–3 of CH1Para2, leaving the rows below for 138–151.
                CH1Para2.Controls.Add(BtnSets(X))
                CH1Para2.Controls.Add(Lbls(X))
                CH1Para2.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            ElseIf X < 65 Then
                ' TabOther receives 46 to 64; only one column is used there.
                TabOther.Controls.Add(BtnSets(X))
                TabOther.Controls.Add(Lbls(X))
                TabOther.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            ElseIf X < 88 Then
                CH2Para1.Controls.Add(BtnSets(X))
                CH2Para1.Controls.Add(Lbls(X))
                CH2Para1.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            ElseIf X < 138 Then
                ' Only 88–90 and 96–110 exist in this range, so the right column of CH2Para1 holds
                ' those.
                CH2Para1.Controls.Add(BtnSets(X))
                CH2Para1.Controls.Add(Lbls(X))
                CH2Para1.Controls.Add(LblTs(X))
                BtnSets(X).Left = 420
                Lbls(X).Left = 624
                LblTs(X).Left = 700
            ElseIf X < 152 Then
                CH1Para2.Controls.Add(BtnSets(X))
                CH1Para2.Controls.Add(Lbls(X))
                CH1Para2.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            ElseIf X < 166 Then
                CH2Para2.Controls.Add(BtnSets(X))
                CH2Para2.Controls.Add(Lbls(X))
                CH2Para2.Controls.Add(LblTs(X))
                BtnSets(X).Left = 4
                Lbls(X).Left = 208
                LblTs(X).Left = 284
            End If
            ' k is the row within the column. Counters 0–43 use cnt Mod 20, so cnt 20 (item 21)
            ' restarts at row 0 in the right column. cnt 40 (item 41) lands on row 0 of CH1Para2,
            ' and cnt 43 (item 45) on row 3.
            If cnt < 44 Then
                k = cnt Mod 20
            ElseIf cnt < 61 Then
                ' cnt 44 to 60 (items 46 to 62) shift down by 4, so item 46 starts TabOther at row
                ' 0 and item 62 ends at row 16.
                k = (cnt - 4) Mod 20
            ElseIf cnt >= 100 And cnt < 114 Then
                ' cnt 100 to 113 (items 138 to 151) give (104 to 117) Mod 20, rows 4 to 17, below
                ' items 41 to 45 on CH1Para2.
                k = (cnt + 4) Mod 20
            ElseIf cnt >= 114 Then
                ' cnt 114 to 127 (items 152 to 165) give (124 to 137) Mod 20, rows 4 to 17 on
                ' CH2Para2.
                k = (cnt + 10) Mod 20
            Else
                ' The rest shift by 3. cnt 61 and 62 (items 63 and 64) land on rows 18 and 19, and
                ' cnt 63 (item 66) starts CH2Para1 at row 0. cnt 82 (item 87) reaches row 19 and
                ' cnt 83 (item 88) wraps to row 0 of the right column.
                k = (cnt - 3) Mod 20
            End If
            ' The same top for all three controls keeps each row aligned; row 3 gives 3 × 23 + 2 =
            ' 71.
            BtnSets(X).Top = (k * 23) + 2
            Lbls(X).Top = (k * 23) + 2
            LblTs(X).Top = (k * 23) + 2


            ' One shared handler serves every button; it tells them apart by control name.
            AddHandler BtnSets(X).Click, AddressOf Me.BtnSets_Click

            ' Every created item starts marked visible; ItemDisplay1Sub and AUTO_MANUALDisplay
            ' later keep this array in step with the screen.
            VisibleSet(X) = True
        Next
        ' Built here because the constructor snapshots the tab pages as they are now, with all of
        ' them visible.
        ManagerTab1 = New TabPageManager(TabControl1)

        ' Mirrors MainDisp's current selection by position, so it needs both combos to list the
        ' same channels in the same order. Changing SelectedIndex raises
        ' CmbCH_SelectedIndexChanged, which may read the channel and redraw before the lines below
        ' run.
        CmbCH.SelectedIndex = MainDisp.CmbCH.SelectedIndex

        ' Button 2's caption depends on items 3, 5 and 6 of the selected channel. All three
        ' nonzero picks msg193; a zero in any of them picks msg194.
        If setdata(SelCh3, 3) <> 0 And setdata(SelCh3, 5) <> 0 And setdata(SelCh3, 6) <> 0 Then
            BtnSets(2).Text = My.Resources.msg193 '"4‐20mA入力(1点目PV)入力スケール"
        Else
            BtnSets(2).Text = My.Resources.msg194 '"4-20mA入力(1点目PV)表示スケール"
        End If
        ' Swaps the captions of 17, 18, 82 and 83 for the channel's input types after the loop set
        ' the default captions.
        ScaleDisp()

        ' Marks the form as loaded; FormClosing clears it again.
        Subdisp_SetFormLoad = True
        ' The picker and its label appear only when at least one device was found while filling
        ' the combo.
        If Fl Then
            Label1.Visible = True
            CmbCH.Visible = True
        Else
            Label1.Visible = False
            CmbCH.Visible = False
        End If

        ' One-shot: the first tick hides GrbErr and switches the timer off.
        Timer1.Enabled = True

        ' SetNo here holds whatever value it already had; no click in this form has set it yet.
        Limitchk_sensorN(SelCh3, 1, SetNo) 'センサー温度値
        Limitchk_sensorN(SelCh3, 2, SetNo)

        ' Tab visibility comes first, then item visibility and values through CHParaSet, then
        ' RangesChkTest for the same channel.
        ItemDisplay1(SelCh3)
        CHParaSet()
        'プログラム式の幅チェック規制を行う
        RangesChkTest(SelCh3)


    End Sub


    ''' <summary>
    ''' Serves every item button. It derives SetNo from the button name and lets init_setdata work
    ''' out range and decimal state for that item. It then copies the current value into setdata2
    ''' and opens the editor dialog for that kind of item. Item 64 matches no case, so clicking it
    ''' only sets EventsCheck and SetNo.
    ''' </summary>
    Private Sub BtnSets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Buf As String
        STDCom.EventsCheck = True  'ボタンが押されたのでパラメータを書き込む
        Buf = CType(sender, Button).Name
        ' Mid(Buf, 7, 3) takes the three digits after "BtnSet", and Val turns "042" into 42.
        SetNo = Val(Mid(Buf, 7, 3))
        Select Case SetNo
            ' Items edited by picking from a list, through SelectDisp.
            Case 2, 16, 19, 26, 33, 38, 40, 41, 46, 47 _
                , 51, 54, 55, 60, 61, 63, 141, 142, 143, 150, 151
                ' init_setdata gets the current value text as Para and also fills labels on
                ' SettingDisp and SettingDisp2, so it must run before ShowDialog. The live value
                ' is then copied into setdata2 under the same channel and item.
                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                ' Finally disposes the form's default instance even when ShowDialog throws, so the
                ' next use of the name gets a fresh form and nothing typed in this session carries
                ' over.
                Try
                    SelectDisp.ShowDialog()
                Finally
                    If SelectDisp IsNot Nothing Then
                        SelectDisp.Dispose()
                    End If
                End Try
            ' Item 62 uses SettingTime; both time fields are emptied before the dialog opens.
            Case 62
                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                SettingTime.Text_Time1.Text = ""
                SettingTime.Text_Time2.Text = ""
                Try
                    SettingTime.ShowDialog()
                Finally
                    If SettingTime IsNot Nothing Then
                        SettingTime.Dispose()
                    End If
                End Try
            ' Numeric CH1-side items edited by typing a value in SettingDisp.
            Case 1, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12 _
                , 13, 14, 15, 17, 18, 20, 21, 22, 23, 24 _
                , 25, 27, 28, 29, 30, 31, 32, 34, 35, 36 _
                , 37, 39, 44, 45, 48, 49, 50, 52, 53, 56 _
                , 57, 58, 59, 138, 139, 140, 144, 145, 146, 147 _
                , 148, 149
                If SetNo = 42 Then
                    ManualSetFlg = True
                Else
                    ManualSetFlg = False
                End If

                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                ' The entry box starts empty, so the dialog shows no leftover input.
                SettingDisp.ChangeData.Text = ""
                Try
                    SettingDisp.ShowDialog()
                Finally
                    If SettingDisp IsNot Nothing Then
                        SettingDisp.Dispose()
                    End If
                End Try
            ' Item 42 has its own numeric dialog, ManualSetting; its DispSetdata control is
            ' selected before the dialog is shown.
            Case 42
                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                ManualSetting.ChangeData.Text = ""
                ManualSetting.DispSetdata.Select()
                Try
                    ManualSetting.ShowDialog()
                Finally
                    If ManualSetting IsNot Nothing Then
                        ManualSetting.Dispose()
                    End If
                End Try
            ' List-type CH2-side items, through SelectDisp2.
            Case 67, 81, 84, 98, 103, 105, 106, 155, 156, 157 _
                , 164, 165
                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                Try
                    SelectDisp2.ShowDialog()
                Finally
                    If SelectDisp2 IsNot Nothing Then
                        SelectDisp2.Dispose()
                    End If
                End Try
            ' Numeric CH2-side items, through SettingDisp2.
            Case 66, 68, 70, 71, 72, 73, 74, 76, 77, 78 _
                , 79, 80, 82, 83, 85, 86, 87, 88, 89, 90 _
                , 96, 97, 99, 100, 101, 102, 104, 109, 110, 152 _
                , 153, 154, 158, 159, 160, 161, 162, 163

                If SetNo = 107 Then
                    ManualSetFlg2 = True
                Else
                    ManualSetFlg2 = False
                End If

                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                SettingDisp2.ChangeData.Text = ""
                Try
                    SettingDisp2.ShowDialog()
                Finally
                    If SettingDisp2 IsNot Nothing Then
                        SettingDisp2.Dispose()
                    End If
                End Try
            ' Item 107 is the CH2 counterpart of 42 and uses ManualSetting2 in the same way.
            Case 107
                init_setdata(MakeTextdata(SelCh3, SetNo))
                setdata2(SelCh3, SetNo) = setdata(SelCh3, SetNo)
                ManualSetting2.ChangeData.Text = ""
                ManualSetting2.DispSetdata.Select()
                Try
                    ManualSetting2.ShowDialog()
                Finally
                    If ManualSetting2 IsNot Nothing Then
                        ManualSetting2.Dispose()
                    End If
                End Try
        End Select


    End Sub
    ''' <summary>
    ''' Prepares range text and decimal places for the item in SetNo on SelCh3. Both halves run on
    ''' every call whatever the item: the CH1 rules write Label2 and Label4 of SettingDisp or
    ''' ManualSetting and set DecimalPoint. The CH2 rules do the same for SettingDisp2 or
    ''' ManualSetting2 and set DecimalPoint2. Limits stay raw integers and are divided by a power of
    ''' ten only for the text.
    ''' </summary>
    Public Sub init_setdata(ByVal Para As String)
        Dim i As Short
        Dim SetLl() As Short
        Dim SetLm() As Short

        ' Items that show one decimal place by default on the CH1 side; SetLm lists their CH2
        ' counterparts. Each SetLm entry is 65 higher except the last three, which are 14 higher
        ' (144 and 158).
        SetLl = New Short() {4, 12, 13, 42, 20, 22, 32, 8, 21, 25 _
                             , 29, 34, 144, 145, 146}

        SetLm = New Short() {69, 77, 78, 107, 85, 87, 97, 73, 86, 90 _
                             , 94, 99, 158, 159, 160}
        ' Both flags start False on every call, so nothing is left over from the item edited
        ' before.
        Setdecmflg = False
        Setdecmflg2 = False
        ' Keeps the value as it was before editing begins.
        Nowsetdata = setdata(SelCh3, SetNo)
        ' Starting limits before Makeranges(SelCh3, SetNo) runs. The range text further down is
        ' built from whatever Low_lim and High_lim hold after that call.
        High_lim = -1999
        Low_lim = 0
        Makeranges(SelCh3, SetNo)
        ' Plain membership tests; a match anywhere in the list sets the flag, and duplicates would
        ' do no harm.
        For i = 0 To UBound(SetLl)
            If SetNo = SetLl(i) Then
                Setdecmflg = True
            End If
        Next i
        For i = 0 To UBound(SetLm)
            If SetNo = SetLm(i) Then
                Setdecmflg2 = True
            End If
        Next i

        ' For these CH1 items the list result is replaced. Bit &H1 of MonSETTYPE forces whole
        ' numbers; without it, one decimal place follows only when input type setdata(..., 16) is
        ' in the listed set. For example, type 12 gives one place and type 13 none.
        Select Case SetNo
            Case 1, 3, 8, 11, 14, 17, 18, 36, 37, 39 _
                , 48, 49, 50, 52, 53, 58, 138, 139, 140
                If (MonSETTYPE(SelCh3) And &H1S) = &H1S Then
                    Setdecmflg = False
                Else
                    Select Case setdata(SelCh3, 16)
                        Case 1, 7, 11, 12, 16, 22, 26, 27, 30, 31 _
                            , 32, 33, 34, 35
                            Setdecmflg = True
                        Case Else
                            Setdecmflg = False
                    End Select
                End If
            ' CH2 side of the same rule, using bit &H4 and input type setdata(..., 81).
            Case 66, 68, 73, 76, 79, 82, 83, 101, 102, 104 _
                 , 152, 153, 154
                If (MonSETTYPE(SelCh3) And &H4S) = &H4S Then
                    Setdecmflg2 = False
                Else
                    Select Case setdata(SelCh3, 81)
                        Case 1, 7, 11, 12, 16, 22, 26, 27, 30, 31 _
                            , 32, 33, 34, 35
                            Setdecmflg2 = True
                        Case Else
                            Setdecmflg2 = False
                    End Select
                End If
        End Select
Flg_Set:
        ' Applied after the list and type checks, so these win. Item 8, like its counterpart 73,
        ' gets one decimal place whenever its type is below 30, and items 52 and 53 get one
        ' whenever item 51 is 2.
        Select Case SetNo
            Case 8
                If setdata(SelCh3, 16) < 30 Then
                    Setdecmflg = True
                End If
            Case 73
                If setdata(SelCh3, 81) < 30 Then
                    Setdecmflg2 = True
                End If
            Case 52, 53
                If setdata(SelCh3, 51) = 2 Then
                    Setdecmflg = True
                End If
        End Select
        ' Item 42 shows freshly built text on ManualSetting; every other item shows Para on
        ' SettingDisp.
        If SetNo = 42 Then
            ManualSetting.Label2.Text = MakeTextdata(SelCh3, 42)
        Else
            SettingDisp.Label2.Text = Para
        End If
        ' Types below 30 decide by the one-decimal flag alone. With Low_lim −100, High_lim 5000
        ' and Setdecmflg True, the text is "-10.0 to 500.0" and DecimalPoint is 1; with the flag
        ' False it is "-100 to 5000" and DecimalPoint is 0.
        If setdata(SelCh3, 16) < 30 Then
            If Setdecmflg Then
                If SetNo = 42 Then
                    ManualSetting.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                    DecimalPoint = 1
                Else
                    SettingDisp.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                    DecimalPoint = 1
                End If
            Else
                SettingDisp.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                DecimalPoint = 0
            End If
        Else
            ' For these items, types 30 and above take their decimal places from setdata item 19:
            ' values 0 to 3 are used directly and anything else means 4. With item 19 at 2, limits
            ' 0 and 10000 read "0.00 to 100.00".
            Select Case SetNo
                Case 1, 8, 11, 14, 17, 18, 21, 25, 29, 30 _
                    , 34, 36, 37, 44, 45, 48, 49, 50, 52, 53 _
                    , 58, 138, 139, 140, 144, 145, 146
                    ' Items 52 and 53 keep one place when item 51 is 2, matching the override
                    ' above.
                    If (SetNo = 52 Or SetNo = 53) And (setdata(SelCh3, 51) = 2) Then
                        SettingDisp.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                        DecimalPoint = 1
                    Else
                        Select Case setdata(SelCh3, 19)
                            Case 0
                                SettingDisp.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                                DecimalPoint = 0
                            Case 1
                                SettingDisp.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                                DecimalPoint = 1
                            Case 2
                                SettingDisp.Label4.Text = Format(Low_lim / 100, "0.00") & " to " & Format(High_lim / 100, "0.00")
                                DecimalPoint = 2
                            Case 3
                                SettingDisp.Label4.Text = Format(Low_lim / 1000, "0.000") & " to " & Format(High_lim / 1000, "0.000")
                                DecimalPoint = 3
                            Case Else
                                SettingDisp.Label4.Text = Format(Low_lim / 10000, "0.0000") & " to " & Format(High_lim / 10000, "0.0000")
                                DecimalPoint = 4
                        End Select
                    End If
                ' Items outside the list fall back to the one-decimal flag, as for types below 30.
                Case Else
                    If Setdecmflg Then
                        If SetNo = 42 Then
                            ManualSetting.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                            DecimalPoint = 1
                        Else
                            SettingDisp.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                            DecimalPoint = 1
                        End If
                    Else
                        SettingDisp.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                        DecimalPoint = 0
                    End If
            End Select
        End If

        ' Item 22 always shows three places, set after the type rules; 1500 shows as 1.500 and
        ' DecimalPoint becomes 3.
        If SetNo = 22 Then
            SettingDisp.Label4.Text = Format(Low_lim / 1000, "0.000") & " to " & Format(High_lim / 1000, "0.000")
            DecimalPoint = 3
        End If
        ' The CH2 half starts here and runs whatever SetNo is, so the CH2 dialog labels are
        ' refreshed on every call too.
        If SetNo = 107 Then
            ManualSetting2.Label2.Text = MakeTextdata(SelCh3, 107)
        Else
            SettingDisp2.Label2.Text = Para
        End If
        ' Same structure as the CH1 half, with type item 81 and decimal item 84 in place of 16 and
        ' 19; the result goes to DecimalPoint2.
        If setdata(SelCh3, 81) < 30 Then
            If Setdecmflg2 Then
                If SetNo = 107 Then
                    ManualSetting2.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                    DecimalPoint2 = 1
                Else
                    SettingDisp2.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                    DecimalPoint2 = 1
                End If
            Else
                SettingDisp2.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                DecimalPoint2 = 0
            End If
        Else
            Select Case SetNo
                Case 66, 73, 76, 79, 82, 83, 86, 90, 99, 101 _
                , 102, 109, 110, 152, 153, 154, 158, 159, 160
                    Select Case setdata(SelCh3, 84)
                        Case 0
                            SettingDisp2.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                            DecimalPoint2 = 0
                        Case 1
                            SettingDisp2.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                            DecimalPoint2 = 1
                        Case 2
                            SettingDisp2.Label4.Text = Format(Low_lim / 100, "0.00") & " to " & Format(High_lim / 100, "0.00")
                            DecimalPoint2 = 2
                        Case 3
                            SettingDisp2.Label4.Text = Format(Low_lim / 1000, "0.000") & " to " & Format(High_lim / 1000, "0.000")
                            DecimalPoint2 = 3
                        Case Else
                            SettingDisp2.Label4.Text = Format(Low_lim / 10000, "0.0000") & " to " & Format(High_lim / 10000, "0.0000")
                            DecimalPoint2 = 4
                    End Select
                Case Else
                    If Setdecmflg2 Then
                        If SetNo = 107 Then
                            ManualSetting2.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                            DecimalPoint2 = 1
                        Else
                            SettingDisp2.Label4.Text = Format(Low_lim / 10, "0.0") & " to " & Format(High_lim / 10, "0.0")
                            DecimalPoint2 = 1
                        End If
                    Else
                        SettingDisp2.Label4.Text = Format(Low_lim, "0") & " to " & Format(High_lim, "0")
                        DecimalPoint2 = 0
                    End If
            End Select
        End If
        ' Item 87, the CH2 counterpart of 22, likewise always shows three places.
        If SetNo = 87 Then
            SettingDisp2.Label4.Text = Format(Low_lim / 1000, "0.000") & " to " & Format(High_lim / 1000, "0.000")
            DecimalPoint2 = 3
        End If
    End Sub
    ''' <summary>
    ''' Refreshes every item for SelCh3. Unit labels are set through TaneiN for device kinds 1 and
    ''' 2, then visibility through ItemDisplay3, then value text on the CH1, CH2 and other tabs.
    ''' </summary>
    Public Sub CHParaSet()
        ' A failing statement is skipped and execution carries on with the next one, so one error
        ' does not stop the later display calls.
        On Error GoTo L0
        ' Other device kinds leave the unit labels as they are.
        If Devicechk(SelCh3) = 1 Or Devicechk(SelCh3) = 2 Then
            TaneiN(SelCh3, LblTs, 0, Nothing, Nothing)
        Else

        End If
        ' Visibility is settled before the values are written.
        ItemDisplay3(SelCh3)
        CH1Display()
        CH2Display()
        OtherDisplay()

        Exit Sub
L0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Sets all three controls of one item and records the state in VisibleSet, keeping that array
    ''' in step with the screen. ComItem must be a created item number; at a gap index the controls
    ''' are Nothing and the first line throws. ComDisp defaults to False, so a call with only the
    ''' item hides it.
    ''' </summary>
    Public Sub ItemDisplay1Sub(ByVal ComItem As Short, Optional ByVal ComDisp As Boolean = False)
        BtnSets(ComItem).Visible = ComDisp
        Lbls(ComItem).Visible = ComDisp
        LblTs(ComItem).Visible = ComDisp
        VisibleSet(ComItem) = ComDisp
    End Sub
    ''' <summary>
    ''' Decides whether the tab pages at positions 2 and 3 of the captured list are shown, from the
    ''' device's monitored bit fields. The checks run in order and later ones override earlier ones.
    ''' The MonINBLK1 test can turn both back on after the first three cleared them, and the last
    ''' checks can clear them again.
    ''' </summary>
    Public Sub ItemDisplay1(ByVal DevNo As Integer)
        Dim TabFlg1 As Boolean
        Dim TabFlg2 As Boolean

        TabFlg1 = True
        TabFlg2 = True
        ' Bit &H4 of MonSETTYPE clear together with bit &H8 set hides both pages.
        If ((MonSETTYPE(DevNo) And &H4S) = 0) And ((MonSETTYPE(DevNo) And &H8S) = &H8S) Then
            TabFlg1 = False
            TabFlg2 = False

        End If
        ' Bit &H8000 of MonOPUSE, or MonCNTBLK1 at 1 with MonINBLK1 other than 4, hides both
        ' pages.
        If (MonOPUSE(DevNo) And &H8000S) = &H8000S Then
            TabFlg1 = False
            TabFlg2 = False
        End If

        If (MonCNTBLK1(DevNo) = 1) And ((MonINBLK1(DevNo) <> 4)) Then
            TabFlg1 = False
            TabFlg2 = False
        End If
        ' When MonINBLK1 has bits 1 and 2 clear and bit 4 set, both flags are set True again,
        ' undoing the three tests above. Button 1 then shows msg410 instead of btn001.
        If ((MonINBLK1(DevNo) And 1S) = 0) And ((MonINBLK1(DevNo) And 2S) = 0) And ((MonINBLK1(DevNo) And 4S) = 4S) Then
            BtnSets(1).Text = My.Resources.msg410 '"[設定なし]"
            TabFlg1 = True
            TabFlg2 = True
        Else
            BtnSets(1).Text = My.Resources.btn001  '"[1]PV"
        End If

        ' The same bit pattern in MonINBLK2 hides only page 3.
        If ((MonINBLK2(DevNo) And 1S) = 0) And ((MonINBLK2(DevNo) And 2S) = 0) And ((MonINBLK2(DevNo) And 4S) = 4S) Then
            TabFlg2 = False
        End If

        ' Bit 1 of MonOUTBLK2 hides both pages, even after the MonINBLK1 case set them True.
        If (MonOUTBLK2(DevNo) And 1S) = 1S Then
            TabFlg1 = False
            TabFlg2 = False
        End If

        ' Below version 3, page 3 is never shown; from version 3 on, it needs bit &H800 or &H1000
        ' of MonOPUSE. RD_VER_number 2 therefore always hides page 3.
        If (RD_VER_number(DevNo) < 3) Then
            TabFlg2 = False
        Else
            If ((MonOPUSE(DevNo) And &H800S) = 0) And ((MonOPUSE(DevNo) And &H1000S) = 0) Then
                TabFlg2 = False
            End If
        End If

        ' The indexes are positions in the list captured when ManagerTab1 was built, not positions
        ' among the pages now visible.
        ManagerTab1.ChangeTabPageVisible(2, TabFlg1)
        ManagerTab1.ChangeTabPageVisible(3, TabFlg2)
    End Sub

    ''' <summary>
    ''' Applies per-item visibility after MDispItem1 and MDispItem2 run for DevNo, then refreshes
    ''' the texts of items 106 and 107.
    ''' </summary>
    Public Sub ItemDisplay3(ByVal DevNo As Integer)

        ' Any error sends control to exitsub, which ends the routine, so the remaining items and
        ' AUTO_MANUALDisplay1 are left as they were.
        On Error GoTo exitsub
        Call MDispItem1(DevNo)
        Call MDispItem2(DevNo)
        Dim i As Short
        ' Only items flagged in DispItem are changed, and each is shown only when both DispItem1
        ' and DispItem2 allow it. Items not flagged keep their current visibility.
        For i = 0 To UBound(DispItem1)
            If DispItem(i) = True Then
                Dim Temp As Boolean = DispItem1(i) And DispItem2(i)
                ItemDisplay1Sub(i, Temp)
            End If
        Next i
        AUTO_MANUALDisplay1()

        Exit Sub
exitsub:
        Dim Dmy As Boolean
        Dmy = Dmy
    End Sub

    ''' <summary>
    ''' A zero in setdata item 33 hides items 34, 35 and 11; any other value shows them.
    ''' </summary>
    Public Sub CH1AlarmDisplay(ByVal DevNo As Integer)
        Select Case setdata(DevNo, 33)
            Case 0
                ItemDisplay1Sub(34, False)
                ItemDisplay1Sub(35, False)
                ItemDisplay1Sub(11, False)

            Case Else
                ItemDisplay1Sub(34, True)
                ItemDisplay1Sub(35, True)
                ItemDisplay1Sub(11, True)

        End Select
    End Sub
    ''' <summary>
    ''' Shows item 141 when exactly one of MonOPUSE bits 2048 and 4096 is set. Items 138, 144 and
    ''' 147 also need setdata item 141 to be nonzero. With both bits set, or both clear, all four
    ''' are hidden.
    ''' </summary>
    Public Sub CH1AlarmDisplay2(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean
        itemdis = False
        itemdis2 = False
        If Not ((MonOPUSE(DeVno) And 2048S) = 2048S) And (MonOPUSE(DeVno) And 4096S) = 4096S Then

            itemdis = True
            If setdata(DeVno, 141) <> 0 Then
                itemdis2 = True
            End If
        ElseIf (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
            If setdata(DeVno, 141) <> 0 Then
                itemdis2 = True
            End If
        End If
        ItemDisplay1Sub(141, itemdis)
        ItemDisplay1Sub(138, itemdis2)
        ItemDisplay1Sub(144, itemdis2)
        ItemDisplay1Sub(147, itemdis2)
    End Sub
    ''' <summary>
    ''' Unlike CH1AlarmDisplay2, this needs bit 2048 set and 4096 clear; with 4096 alone, 142 and
    ''' its dependents 139, 145 and 148 stay hidden.
    ''' </summary>
    Public Sub CH1AlarmDisplay3(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean

        itemdis = False
        itemdis2 = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
            If setdata(DeVno, 142) <> 0 Then
                itemdis2 = True
            End If
        End If

        ItemDisplay1Sub(142, itemdis)
        ItemDisplay1Sub(139, itemdis2)
        ItemDisplay1Sub(145, itemdis2)
        ItemDisplay1Sub(148, itemdis2)
    End Sub
    ''' <summary>
    ''' &amp;H8F is item 143. The rule matches CH1AlarmDisplay3, for 143 and its dependents 140, 146
    ''' and 149.
    ''' </summary>
    Public Sub CH1AlarmDisplay4(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean

        itemdis = False
        itemdis2 = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True

            If setdata(DeVno, &H8FS) <> 0 Then
                itemdis2 = True
            End If
        End If
        ItemDisplay1Sub(&H8FS, itemdis)
        ItemDisplay1Sub(140, itemdis2)
        ItemDisplay1Sub(146, itemdis2)
        ItemDisplay1Sub(149, itemdis2)

    End Sub
    ''' <summary>
    ''' CH2 counterpart of CH1AlarmDisplay: setdata item 98 at zero hides 99, 100 and 76.
    ''' </summary>
    Public Sub CH2AlarmDisplay(ByVal DevNo As Integer)
        Select Case setdata(DevNo, 98)
            Case 0
                ItemDisplay1Sub(99, False)
                ItemDisplay1Sub(100, False)
                ItemDisplay1Sub(76, False)

            Case Else
                ItemDisplay1Sub(99, True)
                ItemDisplay1Sub(100, True)
                ItemDisplay1Sub(76, True)
        End Select
    End Sub
    ''' <summary>
    ''' CH2 form of CH1AlarmDisplay2, each item 14 higher: 155 shows on exactly one bit, and 152,
    ''' 158 and 161 also need item 155 nonzero.
    ''' </summary>
    Public Sub CH2AlarmDisplay2(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean
        itemdis = False
        itemdis2 = False
        If Not ((MonOPUSE(DeVno) And 2048S) = 2048S) And (MonOPUSE(DeVno) And 4096S) = 4096S Then
            itemdis = True
            If setdata(DeVno, 155) <> 0 Then
                itemdis2 = True
            End If
        ElseIf (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
            If setdata(DeVno, 155) <> 0 Then
                itemdis2 = True
            End If
        End If
        ItemDisplay1Sub(155, itemdis)
        ItemDisplay1Sub(152, itemdis2)
        ItemDisplay1Sub(158, itemdis2)
        ItemDisplay1Sub(161, itemdis2)
    End Sub
    ''' <summary>
    ''' Item 156 and its dependents 153, 159 and 162; only the case with bit 2048 set and 4096 clear
    ''' shows them.
    ''' </summary>
    Public Sub CH2AlarmDisplay3(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean
        itemdis = False
        itemdis2 = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
            If setdata(DeVno, 156) <> 0 Then
                itemdis2 = True
            End If
        End If
        ItemDisplay1Sub(156, itemdis)
        ItemDisplay1Sub(153, itemdis2)
        ItemDisplay1Sub(159, itemdis2)
        ItemDisplay1Sub(162, itemdis2)
    End Sub
    ''' <summary>
    ''' &amp;H9D is item 157; its dependents are 154, 160 and 163.
    ''' </summary>
    Public Sub CH2AlarmDisplay4(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        Dim itemdis2 As Boolean
        itemdis = False
        itemdis2 = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
            If setdata(DeVno, &H9DS) <> 0 Then
                itemdis2 = True
            End If
        End If
        ItemDisplay1Sub(&H9DS, itemdis)
        ItemDisplay1Sub(154, itemdis2)
        ItemDisplay1Sub(160, itemdis2)
        ItemDisplay1Sub(163, itemdis2)
    End Sub
    ''' <summary>
    ''' Item 150 appears only with bit 2048 set and 4096 clear.
    ''' </summary>
    Public Sub CH1EVTDisplay1(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        itemdis = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
        End If
        ItemDisplay1Sub(150, itemdis)
    End Sub
    ''' <summary>
    ''' Item 151 appears when exactly one of bits 2048 and 4096 is set.
    ''' </summary>
    Public Sub CH1EVTDisplay2(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        itemdis = False
        If Not ((MonOPUSE(DeVno) And 2048S) = 2048S) And (MonOPUSE(DeVno) And 4096S) = 4096S Then
            itemdis = True
        ElseIf (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
        End If
        ItemDisplay1Sub(151, itemdis)
    End Sub
    ''' <summary>
    ''' Item 164, the CH2 counterpart of 150, under the same bit rule.
    ''' </summary>
    Public Sub CH2EVTDisplay1(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        itemdis = False
        If (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
        End If
        ItemDisplay1Sub(164, itemdis)
    End Sub
    ''' <summary>
    ''' Item 165, the CH2 counterpart of 151, shown when exactly one bit is set.
    ''' </summary>
    Public Sub CH2EVTDisplay2(ByVal DeVno As Integer)
        Dim itemdis As Boolean
        itemdis = False
        If Not ((MonOPUSE(DeVno) And 2048S) = 2048S) And (MonOPUSE(DeVno) And 4096S) = 4096S Then
            itemdis = True
        ElseIf (MonOPUSE(DeVno) And 2048S) = 2048S And Not ((MonOPUSE(DeVno) And 4096S) = 4096S) Then
            itemdis = True
        End If
        ItemDisplay1Sub(165, itemdis)
    End Sub
    ''' <summary>
    ''' Refreshes only the texts of items 106 and 107 and leaves visibility alone;
    ''' AUTO_MANUALDisplay handles visibility for both channels.
    ''' </summary>
    Public Sub AUTO_MANUALDisplay1()


        Lbls(106).Text = MakeTextdata(SelCh3, 106)

        Lbls(107).Text = MakeTextdata(SelCh3, 107)


    End Sub
    ''' <summary>
    ''' Sets visibility of CH1 items 2–8 and 42 and CH2 items 67, 68, 70–73 and 107 from status bit
    ''' &amp;H4000 and the current values. It also refreshes the texts of 41, 42, 106 and 107. The
    ''' CH2 half mirrors the CH1 half 65 higher; item 4 has no mirror, since 69 is never created.
    ''' </summary>
    Public Sub AUTO_MANUALDisplay()
        Dim Dcnt As Integer
        Dim Acnt As Integer
        Dim TimeRem As Integer
        Dim tempRem As Integer
        If (MonCH1STATUS(SelCh3) And &H4000S) = &H4000S Then
            '1chﾘﾓﾄｸｾﾞﾛの有効チェックを行う 
            BtnSets(42).Visible = True
            ' With status bit &H4000 set, item 42 is shown and its text refreshed; without it, 42
            ' is hidden and only 41's text is refreshed.
            Lbls(42).Visible = True
            LblTs(42).Visible = True
            VisibleSet(42) = True
            Lbls(41).Text = MakeTextdata(SelCh3, 41)
            Lbls(42).Text = MakeTextdata(SelCh3, 42)
        Else
            BtnSets(42).Visible = False
            Lbls(42).Visible = False
            LblTs(42).Visible = False
            VisibleSet(42) = False
            Lbls(41).Text = MakeTextdata(SelCh3, 41)
        End If

        If (MonCH1STATUS(SelCh3) And &H4000S) = &H4000S Then
            ' In the &H4000 state every item from 2 to 8 is hidden, item 4 included.
            BtnSets(2).Visible = False
            BtnSets(3).Visible = False
            BtnSets(4).Visible = False
            BtnSets(5).Visible = False
            BtnSets(6).Visible = False
            BtnSets(7).Visible = False
            BtnSets(8).Visible = False
            Lbls(2).Visible = False
            Lbls(3).Visible = False
            Lbls(4).Visible = False
            Lbls(5).Visible = False
            Lbls(6).Visible = False
            Lbls(7).Visible = False
            Lbls(8).Visible = False

            LblTs(2).Visible = False
            LblTs(3).Visible = False
            LblTs(4).Visible = False
            LblTs(5).Visible = False
            LblTs(6).Visible = False
            LblTs(7).Visible = False
            LblTs(8).Visible = False

            VisibleSet(2) = False
            VisibleSet(3) = False
            VisibleSet(4) = False
            VisibleSet(5) = False
            VisibleSet(6) = False
            VisibleSet(7) = False
            VisibleSet(8) = False

        Else
            ' Item 3 is always shown here; the others follow items 3, 5 and 6.
            BtnSets(3).Visible = True
            Lbls(3).Visible = True
            LblTs(3).Visible = True
            VisibleSet(3) = True
            If setdata(SelCh3, 3) = 0 Then
                ' Item 3 at zero hides 2, 5, 6, 7 and 8.
                BtnSets(2).Visible = False
                BtnSets(5).Visible = False
                BtnSets(6).Visible = False
                BtnSets(7).Visible = False
                BtnSets(8).Visible = False
                Lbls(2).Visible = False
                Lbls(5).Visible = False
                Lbls(6).Visible = False
                Lbls(7).Visible = False
                Lbls(8).Visible = False

                LblTs(2).Visible = False
                LblTs(5).Visible = False
                LblTs(6).Visible = False
                LblTs(7).Visible = False
                LblTs(8).Visible = False

                VisibleSet(2) = False
                VisibleSet(5) = False
                VisibleSet(6) = False
                VisibleSet(7) = False
                VisibleSet(8) = False
            ElseIf setdata(SelCh3, 5) <> 0 And setdata(SelCh3, 6) <> 0 Then
                ' Items 5 and 6 both nonzero: show 2, 5, 6 and 7, hide 8. The two branches with 5
                ' at zero show 2, 5, 6 and 8 and hide 7, whatever 6 holds. 5 nonzero with 6 at
                ' zero shows only 5 and 6.
                BtnSets(2).Visible = True
                BtnSets(5).Visible = True
                BtnSets(6).Visible = True
                BtnSets(7).Visible = True
                BtnSets(8).Visible = False
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = True
                Lbls(8).Visible = False

                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = True
                LblTs(8).Visible = False

                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = True
                VisibleSet(8) = False

            ElseIf setdata(SelCh3, 5) = 0 And setdata(SelCh3, 6) <> 0 Then
                BtnSets(2).Visible = True
                BtnSets(5).Visible = True
                BtnSets(6).Visible = True
                BtnSets(7).Visible = False
                BtnSets(8).Visible = True
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = True

                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = True

                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = True

            ElseIf setdata(SelCh3, 5) = 0 And setdata(SelCh3, 6) = 0 Then
                BtnSets(2).Visible = True
                BtnSets(5).Visible = True
                BtnSets(6).Visible = True
                BtnSets(7).Visible = False
                BtnSets(8).Visible = True
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = True

                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = True

                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = True

            ElseIf setdata(SelCh3, 5) <> 0 And setdata(SelCh3, 6) = 0 Then
                BtnSets(2).Visible = False
                BtnSets(5).Visible = True
                BtnSets(6).Visible = True
                BtnSets(7).Visible = False
                BtnSets(8).Visible = False
                Lbls(2).Visible = False
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = False

                LblTs(2).Visible = False
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = False

                VisibleSet(2) = False
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = False

            End If

            ' Item 4 is only switched on here, when MonCNTBLK1 has bit 1 set and bit 2 clear;
            ' otherwise it keeps the visibility it had before this call.
            If (MonCNTBLK1(SelCh3) And 1S) = 1S And (MonCNTBLK1(SelCh3) And 2S) = 0 Then
                BtnSets(4).Visible = True
                Lbls(4).Visible = True
                LblTs(4).Visible = True
                VisibleSet(4) = True
            End If
        End If
        If (MonCH2STATUS(SelCh3) And &H4000S) = &H4000S Then
            '2chﾘﾓﾄｸｾﾞﾛの有効チェックを行う
            BtnSets(107).Visible = True
            Lbls(107).Visible = True
            LblTs(107).Visible = True
            VisibleSet(107) = True
            Lbls(106).Text = MakeTextdata(SelCh3, 106)
            Lbls(107).Text = MakeTextdata(SelCh3, 107)
        Else
            BtnSets(107).Visible = False
            Lbls(107).Visible = False
            LblTs(107).Visible = False
            VisibleSet(107) = False
            Lbls(106).Text = MakeTextdata(SelCh3, 106)
        End If
        If (MonCH2STATUS(SelCh3) And &H4000S) = &H4000S Then
            ' In the CH2 &H4000 state, 67, 68 and 70 to 73 are all hidden.
            BtnSets(67).Visible = False
            BtnSets(68).Visible = False
            BtnSets(70).Visible = False
            BtnSets(71).Visible = False
            BtnSets(72).Visible = False
            BtnSets(73).Visible = False

            Lbls(67).Visible = False
            Lbls(68).Visible = False
            Lbls(70).Visible = False
            Lbls(71).Visible = False
            Lbls(72).Visible = False
            Lbls(73).Visible = False

            LblTs(67).Visible = False
            LblTs(68).Visible = False
            LblTs(70).Visible = False
            LblTs(71).Visible = False
            LblTs(72).Visible = False
            LblTs(73).Visible = False

            VisibleSet(67) = False
            VisibleSet(68) = False
            VisibleSet(70) = False
            VisibleSet(71) = False
            VisibleSet(72) = False
            VisibleSet(73) = False

        Else
            ' Item 68 is always shown here. The rest follow items 68, 70 and 71 in the same
            ' pattern as items 3, 5 and 6 above: 68 at zero hides 67 and 70 to 73.
            BtnSets(68).Visible = True
            Lbls(68).Visible = True
            LblTs(68).Visible = True
            VisibleSet(68) = True

            '設定表示制御
            If setdata(SelCh3, 68) = 0 Then
                Lbls(67).Visible = False
                Lbls(70).Visible = False
                Lbls(71).Visible = False
                Lbls(72).Visible = False
                Lbls(73).Visible = False
                BtnSets(67).Visible = False
                BtnSets(70).Visible = False
                BtnSets(71).Visible = False
                BtnSets(72).Visible = False
                BtnSets(73).Visible = False

                LblTs(67).Visible = False
                LblTs(70).Visible = False
                LblTs(71).Visible = False
                LblTs(72).Visible = False
                LblTs(73).Visible = False

                VisibleSet(67) = False
                VisibleSet(70) = False
                VisibleSet(71) = False
                VisibleSet(72) = False
                VisibleSet(73) = False


            ElseIf setdata(SelCh3, 70) <> 0 And setdata(SelCh3, 71) <> 0 Then
                ' 70 and 71 both nonzero: show 67, 70, 71 and 72 and hide 73, like 2, 5, 6 and 7
                ' without 8 on the CH1 side.
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = True
                Lbls(73).Visible = False

                BtnSets(67).Visible = True
                BtnSets(70).Visible = True
                BtnSets(71).Visible = True
                BtnSets(72).Visible = True
                BtnSets(73).Visible = False

                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = True
                LblTs(73).Visible = False

                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = True
                VisibleSet(73) = False

            ElseIf setdata(SelCh3, 70) = 0 And setdata(SelCh3, 71) <> 0 Then
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False
                Lbls(73).Visible = True

                BtnSets(67).Visible = True
                BtnSets(70).Visible = True
                BtnSets(71).Visible = True
                BtnSets(72).Visible = False
                BtnSets(73).Visible = True

                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False
                LblTs(73).Visible = True

                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False
                VisibleSet(73) = True

            ElseIf setdata(SelCh3, 70) = 0 And setdata(SelCh3, 71) = 0 Then
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False
                Lbls(73).Visible = True

                BtnSets(67).Visible = True
                BtnSets(70).Visible = True
                BtnSets(71).Visible = True
                BtnSets(72).Visible = False
                BtnSets(73).Visible = True

                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False
                LblTs(73).Visible = True

                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False
                VisibleSet(73) = True

            ElseIf setdata(SelCh3, 70) <> 0 And setdata(SelCh3, 71) = 0 Then
                ' 70 nonzero with 71 at zero shows only 70 and 71, mirroring 5 and 6 alone on the
                ' CH1 side.
                Lbls(67).Visible = False
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False
                Lbls(73).Visible = False

                BtnSets(67).Visible = False
                BtnSets(70).Visible = True
                BtnSets(71).Visible = True
                BtnSets(72).Visible = False
                BtnSets(73).Visible = False

                LblTs(67).Visible = False
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False
                LblTs(73).Visible = False

                VisibleSet(67) = False
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False
                VisibleSet(73) = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes value text for every CH1-side item. The list has 59 entries, with 29 listed twice.
    ''' Below version 3 the loop stops 14 entries early, at item 45, so items 138 to 151 keep their
    ''' old text.
    ''' </summary>
    Public Sub CH1Display()
        Dim temp() As Short
        Dim cnt As Short
        temp = New Short() {1, 2, 3, 4, 5, 6,
                            7, 8, 9, 10, 11, 12, 13, 14, 15, 16,
                            17, 18, 19, 20, 21, 22, 23, 24, 25, 26,
                            27, 28, 29, 29, 30, 31, 32, 33, 34, 35,
                            36, 37, 38, 39, 40, 41, 42, 44, 45, 138,
                            139, 140, 141, 142, 143, 144, 145, 146, 147, 148,
                            149, 150, 151}

        If RD_VER_number(SelCh3) < 3 Then
            For cnt = 0 To UBound(temp) - 14
                Lbls(temp(cnt)).Text = MakeTextdata(SelCh3, temp(cnt))
            Next cnt
        Else
            For cnt = 0 To UBound(temp)
                Lbls(temp(cnt)).Text = MakeTextdata(SelCh3, temp(cnt))
            Next cnt

        End If

    End Sub

    ''' <summary>
    ''' CH2 counterpart with 51 entries. Below version 3 the loop ends at item 110 and leaves 152 to
    ''' 165 untouched.
    ''' </summary>
    Public Sub CH2Display()
        Dim temp() As Short
        Dim cnt As Short
        temp = New Short() {66, 67, 68, 70, 71, 72, 73, 74, 76, 77,
                            78, 79, 80, 81, 82, 83, 84, 85, 86, 87,
                            88, 89, 90, 96, 97, 98, 99, 100, 101, 102,
                            103, 104, 105, 106, 107, 109, 110, 152, 153, 154,
                            155, 156, 157, 158, 159, 160, 161, 162, 163, 164,
                            165}

        If RD_VER_number(SelCh3) < 3 Then
            For cnt = 0 To UBound(temp) - 14
                Lbls(temp(cnt)).Text = MakeTextdata(SelCh3, temp(cnt))
            Next cnt
        Else
            For cnt = 0 To UBound(temp)
                Lbls(temp(cnt)).Text = MakeTextdata(SelCh3, temp(cnt))
            Next cnt

        End If

    End Sub

    ''' <summary>
    ''' Refreshes items 46 to 63 of the other tab; item 64, also placed there, is not refreshed
    ''' here.
    ''' </summary>
    Public Sub OtherDisplay()
        'OtherTabの表示を行う
        Lbls(46).Text = MakeTextdata(SelCh3, 46)
        Lbls(47).Text = MakeTextdata(SelCh3, 47)
        Lbls(48).Text = MakeTextdata(SelCh3, 48)
        Lbls(49).Text = MakeTextdata(SelCh3, 49)
        Lbls(50).Text = MakeTextdata(SelCh3, 50)
        Lbls(51).Text = MakeTextdata(SelCh3, 51)
        Lbls(52).Text = MakeTextdata(SelCh3, 52)
        Lbls(53).Text = MakeTextdata(SelCh3, 53)
        Lbls(54).Text = MakeTextdata(SelCh3, 54)
        Lbls(55).Text = MakeTextdata(SelCh3, 55)
        Lbls(56).Text = MakeTextdata(SelCh3, 56)
        Lbls(57).Text = MakeTextdata(SelCh3, 57)
        Lbls(58).Text = MakeTextdata(SelCh3, 58)
        Lbls(59).Text = MakeTextdata(SelCh3, 59)
        Lbls(60).Text = MakeTextdata(SelCh3, 60)
        Lbls(61).Text = MakeTextdata(SelCh3, 61)
        Lbls(62).Text = MakeTextdata(SelCh3, 62)
        Lbls(63).Text = MakeTextdata(SelCh3, 63)

    End Sub
    ''' <summary>
    ''' Sets unit labels from the input types, setdata item 16 for CH1 and item 81 for CH2. Types
    ''' 0–14 or 36–43 give msg091 and msg095, and types 15–29 or 44–51 give msg092 and msg096.
    ''' Anything else, for example 30–35 or 52 and up, blanks the units except item 3 (68), which
    ''' shows "%", and items 36 and 37 (101, 102), which show msg086.
    ''' </summary>
    Public Sub Tanei(ByVal DevNo As Integer)
        Select Case setdata(DevNo, 16)
            Case 0 To 14, 36 To 43 '%
                LblTs(1).Text = My.Resources.msg091 '"%"
                LblTs(3).Text = My.Resources.msg091 '"%"
                LblTs(8).Text = My.Resources.msg091 '"%"
                LblTs(11).Text = My.Resources.msg091 '"%"
                LblTs(14).Text = My.Resources.msg091 '"%"
                LblTs(17).Text = My.Resources.msg091 '"%"
                LblTs(18).Text = My.Resources.msg091 '"%"
                LblTs(21).Text = My.Resources.msg091 '"%"
                LblTs(25).Text = My.Resources.msg091 '"%"
                LblTs(29).Text = My.Resources.msg091 '"%"
                LblTs(30).Text = My.Resources.msg091 '"%"
                LblTs(34).Text = My.Resources.msg091 '"%"

                LblTs(39).Text = My.Resources.msg091 '"%"
                LblTs(48).Text = My.Resources.msg091 '"%"
                LblTs(49).Text = My.Resources.msg091 '"%"
                LblTs(50).Text = My.Resources.msg091 '"%"
                LblTs(52).Text = My.Resources.msg091 '"%"
                LblTs(53).Text = My.Resources.msg091 '"%"
                LblTs(58).Text = My.Resources.msg091 '"%"
                LblTs(44).Text = My.Resources.msg091 '"%"
                LblTs(45).Text = My.Resources.msg091 '"%"
                LblTs(138).Text = My.Resources.msg091 '"%"
                LblTs(139).Text = My.Resources.msg091 '"%"
                LblTs(140).Text = My.Resources.msg091 '"%"
                LblTs(144).Text = My.Resources.msg091 '"%"
                LblTs(145).Text = My.Resources.msg091 '"%"
                LblTs(146).Text = My.Resources.msg091 '"%"

                LblTs(36).Text = My.Resources.msg095 '"Cd"
                LblTs(37).Text = My.Resources.msg095 '"Cd"

            Case 15 To 29, 44 To 51
                LblTs(1).Text = My.Resources.msg092
                LblTs(3).Text = My.Resources.msg092
                LblTs(8).Text = My.Resources.msg092
                LblTs(11).Text = My.Resources.msg092
                LblTs(14).Text = My.Resources.msg092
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

            Case Else  'センサーレス？
                LblTs(1).Text = ""
                LblTs(3).Text = "%"
                LblTs(8).Text = ""
                LblTs(11).Text = ""
                LblTs(14).Text = ""
                LblTs(17).Text = ""
                LblTs(18).Text = ""
                LblTs(21).Text = ""
                LblTs(25).Text = ""
                LblTs(29).Text = ""
                LblTs(30).Text = ""
                LblTs(34).Text = ""

                LblTs(39).Text = ""
                LblTs(48).Text = ""
                LblTs(49).Text = ""
                LblTs(50).Text = ""
                LblTs(52).Text = ""
                LblTs(53).Text = ""
                LblTs(58).Text = ""
                LblTs(44).Text = ""
                LblTs(45).Text = ""
                LblTs(138).Text = ""
                LblTs(139).Text = ""
                LblTs(140).Text = ""
                LblTs(144).Text = ""
                LblTs(145).Text = ""
                LblTs(146).Text = ""

                LblTs(36).Text = My.Resources.msg086
                LblTs(37).Text = My.Resources.msg086

        End Select
        ' Same three-way split for CH2, with input type item 81 and the matching CH2 items.
        Select Case setdata(DevNo, 81)
            Case 0 To 14, 36 To 43 '%
                LblTs(66).Text = My.Resources.msg091 '"%"
                LblTs(68).Text = My.Resources.msg091 '"%"
                LblTs(73).Text = My.Resources.msg091 '"%"
                LblTs(76).Text = My.Resources.msg091 '"%"
                LblTs(79).Text = My.Resources.msg091 '"%"
                LblTs(82).Text = My.Resources.msg091 '"%"
                LblTs(83).Text = My.Resources.msg091 '"%"
                LblTs(86).Text = My.Resources.msg091 '"%"
                LblTs(90).Text = My.Resources.msg091 '"%"
                LblTs(99).Text = My.Resources.msg091 '"%"
                LblTs(104).Text = My.Resources.msg091 '"%"
                LblTs(109).Text = My.Resources.msg091 '"%"
                LblTs(110).Text = My.Resources.msg091 '"%"

                LblTs(152).Text = My.Resources.msg091 '"%"
                LblTs(153).Text = My.Resources.msg091 '"%"
                LblTs(154).Text = My.Resources.msg091 '"%"
                LblTs(158).Text = My.Resources.msg091 '"%"
                LblTs(159).Text = My.Resources.msg091 '"%"
                LblTs(160).Text = My.Resources.msg091 '"%"
                LblTs(101).Text = My.Resources.msg095 '"Cd"
                LblTs(102).Text = My.Resources.msg095 '"Cd"

            Case 15 To 29, 44 To 51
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

            Case Else  'センサーレス？
                LblTs(66).Text = ""
                LblTs(68).Text = "%"
                LblTs(73).Text = ""
                LblTs(76).Text = ""
                LblTs(79).Text = ""
                LblTs(82).Text = ""
                LblTs(83).Text = ""
                LblTs(86).Text = ""
                LblTs(90).Text = ""
                LblTs(99).Text = ""
                LblTs(104).Text = ""
                LblTs(109).Text = ""
                LblTs(110).Text = ""

                LblTs(152).Text = ""
                LblTs(153).Text = ""
                LblTs(154).Text = ""
                LblTs(158).Text = ""
                LblTs(159).Text = ""
                LblTs(160).Text = ""
                LblTs(101).Text = My.Resources.msg086
                LblTs(102).Text = My.Resources.msg086
        End Select
        '設定表示中の単位テキストの変更を行う
        LblTs(4).Text = My.Resources.msg093 '"%/s"
        ' From here on the units do not depend on input type and are written to labels the two
        ' switches leave alone.
        LblTs(22).Text = My.Resources.msg093 '"%/s"
        LblTs(87).Text = My.Resources.msg093 '"%/s"
        LblTs(5).Text = My.Resources.msg274
        LblTs(6).Text = My.Resources.msg274
        LblTs(9).Text = My.Resources.msg274
        LblTs(10).Text = My.Resources.msg274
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

        LblTs(12).Text = "A"
        LblTs(13).Text = "A"
        LblTs(77).Text = "A"
        LblTs(78).Text = "A"
        LblTs(63).Text = "msec"
        LblTs(15).Text = My.Resources.msg273 '"sec"
        LblTs(80).Text = My.Resources.msg273
        LblTs(31).Text = My.Resources.msg097
        LblTs(96).Text = My.Resources.msg097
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
        ' This runs after the type switch. When setting 51 is 2, items 52 and 53 show "%"; any
        ' other value gives them the unit of item 1, taken from the input type.
        If setdata(DevNo, 51) = 2 Then
            LblTs(52).Text = "%"
            LblTs(53).Text = "%"
        Else
            LblTs(52).Text = LblTs(1).Text
            LblTs(53).Text = LblTs(1).Text
        End If
        If setdata(DevNo, 55) = 0 Then '余分に書かれていたため、0の時と１の時が逆に表示されていたのを修正
            ' Item 55 at zero gives msg273 to 56, 57 and 59; any other value gives msg274.
            LblTs(56).Text = My.Resources.msg273
            LblTs(57).Text = My.Resources.msg273
            LblTs(59).Text = My.Resources.msg273
        Else
            LblTs(56).Text = My.Resources.msg274
            LblTs(57).Text = My.Resources.msg274
            LblTs(59).Text = My.Resources.msg274
        End If
    End Sub


    ''' <summary>
    ''' Asks for a printer with fresh PrinterSettings each time, so an earlier choice is not carried
    ''' into the dialog. On OK it copies only the printer name to PrintForm1, waits through
    ''' MainDisp.WaitTime_2s, then prints the whole form window in landscape.
    ''' </summary>
    Private Sub PrintPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPToolStripMenuItem.Click
        Dim StrPrintName As String
        Dim TmpDialogResult As System.Windows.Forms.DialogResult

        PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
        PrintDialog1.AllowSelection = True

        TmpDialogResult = PrintDialog1.ShowDialog()

        If TmpDialogResult = System.Windows.Forms.DialogResult.OK Then

            StrPrintName = PrintDialog1.PrinterSettings.PrinterName

            PrintForm1.PrinterSettings.PrinterName = StrPrintName


            MainDisp.WaitTime_2s()


            PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True

            PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.FullWindow)

        End If


    End Sub


    Private Sub EndEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndEToolStripMenuItem.Click
        ' Closing raises FormClosing, which clears the loaded flag.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the other forms non-modally, so this form stays usable while they are open.
    ''' </summary>
    Private Sub SetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetToolStripMenuItem.Click
        SubDisp_Copy.Show()

    End Sub

    Private Sub UnitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitToolStripMenuItem.Click
        SubDisp_LoadSave.Show()

    End Sub

    Private Sub UnitsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitsToolStripMenuItem.Click
        SubDisp_AllLoadSave.Show()

    End Sub

    ''' <summary>
    ''' Runs once after Load enables the timer: it hides GrbErr and then switches itself off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        GrbErr.Visible = False
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the loaded flag set at the end of Load and raises datachangeflg for code outside this
    ''' form.
    ''' </summary>
    Private Sub SubDisp_Set_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        datachangeflg = True
        Subdisp_SetFormLoad = False

    End Sub

    ''' <summary>
    ''' Finds the channel whose name equals the combo text and, if it differs from SelCh3, makes it
    ''' current. It reads its data when unread, then reruns the same refresh chain as Load.
    ''' RangesChkTest runs after the loop even when no name matched or the channel did not change.
    ''' </summary>
    Private Sub CmbCH_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCH.SelectedIndexChanged
        Dim i As Integer
        Dim Range As Integer
        Dim CpStartCh As Integer
        Dim Cmd As Short
        Dim ReWrite As Integer

        For i = 0 To 94
            If CmbCH.Text = Chname(i) Then
                ' Picking the channel already shown skips both the read and the redraw.
                If SelCh3 = i Then
                    Exit For
                Else
                    SelCh3 = i
                    ' A read happens only when SetDataRead reports the channel as unread (zero).
                    If SetDataRead(SelCh3) = 0 Then

                        ' The demo path passes Range and CpStartCh at their default 0. The live
                        ' path passes 1 and 0 and shows ReadDisp with this form disabled until the
                        ' read returns.
                        If Demoflg Then
                            Setdata_read(SelCh3, Range, CpStartCh, True)
                        Else
                            ReadState = 0
                            ReadDisp.Show()
                            ReadDisp.Refresh()
                            Me.Enabled = False
                            Range = 1
                            CpStartCh = 0
                            Setdata_read(SelCh3, Range, CpStartCh, True)
                            Me.Enabled = True
                            ReadDisp.Close()
                        End If

                    End If
                    ' Same order as in Load: captions, tab pages, then items and values.
                    ScaleDisp()
                    ItemDisplay1(SelCh3)
                    CHParaSet()


                End If
                ' The first matching name wins, so duplicate channel names always resolve to the
                ' lower index.
                Exit For
            End If
        Next
        'プログラム式の幅チェック規制を行う
        RangesChkTest(SelCh3)

    End Sub
    ''' <summary>
    ''' Picks captions for 17 and 18 by input type item 16, and for 82 and 83 by item 81; types
    ''' below 30 use the "_1" resource variants. Type 12 gives btn017_1, and type 30 gives btn017.
    ''' </summary>
    Public Sub ScaleDisp()

        If setdata(SelCh3, 16) < 30 Then
            LoadResString(17) = My.Resources.ResourceManager.GetString("btn017_1")
            LoadResString(18) = My.Resources.ResourceManager.GetString("btn018_1")

        Else
            LoadResString(17) = My.Resources.ResourceManager.GetString("btn017")
            LoadResString(18) = My.Resources.ResourceManager.GetString("btn018")
        End If
        If setdata(SelCh3, 81) < 30 Then
            LoadResString(82) = My.Resources.ResourceManager.GetString("btn082_1")
            LoadResString(83) = My.Resources.ResourceManager.GetString("btn083_1")

        Else
            LoadResString(82) = My.Resources.ResourceManager.GetString("btn082")
            LoadResString(83) = My.Resources.ResourceManager.GetString("btn083")
        End If
        ' Text is assigned only when it differs, so repeated calls leave unchanged captions alone.
        If BtnSets(17).Text <> LoadResString(17) Then
            BtnSets(17).Text = LoadResString(17)
        End If
        If BtnSets(18).Text <> LoadResString(18) Then
            BtnSets(18).Text = LoadResString(18)
        End If
        If BtnSets(82).Text <> LoadResString(82) Then
            BtnSets(82).Text = LoadResString(82)
        End If
        If BtnSets(83).Text <> LoadResString(83) Then
            BtnSets(83).Text = LoadResString(83)
        End If
    End Sub
    ''' <summary>
    ''' Hides a tab page by taking it out of the TabControl and shows it by putting it back. Every
    ''' page stays referenced here, so a page returns at its first position with its controls
    ''' intact.
    ''' </summary>
    Public Class TabPageManager
        Private _tabPageInfos As TabPageInfo() = Nothing
        Private _tabControl As TabControl = Nothing

        Private Class TabPageInfo
            ''' <summary>
            ''' Pairs a page with the visibility last requested for it.
            ''' </summary>
            Public TabPage As TabPage
            Public Visible As Boolean
            Public Sub New(ByVal page As TabPage, ByVal v As Boolean)
                Me.TabPage = page
                Me.Visible = v
            End Sub
        End Class

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="crl">表示名を管理するTabControl</param>
        Public Sub New(ByVal crl As TabControl)
            ' Snapshots the pages present now, all marked visible. Pages added to the control
            ' later are not tracked, and the next rebuild would drop them.
            _tabControl = crl
            'タブの表示情報を初期化
            ReDim _tabPageInfos(_tabControl.TabPages.Count - 1)
            For indx As Integer = 0 To _tabControl.TabPages.Count - 1
                _tabPageInfos(indx) = New TabPageInfo(_tabControl.TabPages(indx), True)
            Next indx

        End Sub

        Public Sub ChangeTabPageVisible(ByVal index As Integer, ByVal v As Boolean)
            ' index is a position in the snapshot, not in the current TabPages, and an
            ' out-of-range index throws. A request that changes nothing returns at once without
            ' touching the control.
            If _tabPageInfos(index).Visible = v Then
                Exit Sub
            End If
            _tabPageInfos(index).Visible = v
            ' Layout is suspended so the clear and re-add settle in one layout pass.
            _tabControl.SuspendLayout()
            ' Every page is removed and the visible ones are re-added in snapshot order. With four
            ' pages and page 2 hidden, showing it again re-adds 0, 1, 2 and 3, so it lands back
            ' between 1 and 3.
            _tabControl.TabPages.Clear()
            For indx As Integer = 0 To _tabPageInfos.Length - 1
                If _tabPageInfos(indx).Visible Then
                    _tabControl.TabPages.Add(_tabPageInfos(indx).TabPage)
                End If
            Next indx
            _tabControl.ResumeLayout()
        End Sub
    End Class

End Class
