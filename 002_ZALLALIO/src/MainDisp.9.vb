' Refreshes the bar gauges on the current tab from the values held in Hedar, choosing a layout by
' Hedar.ChannelNo: 3 fills the two-bar BGraph2 gauges with both channels, 1 fills the single-bar
' BGraph gauges with channel 1, and 2 fills the same BGraph gauges with channel 2. Each branch
' walks one block of indices picked by tabNo2 and calls Hedar.DispMax for each index. It then
' works out a cascade flag, the scale texts and the over-range flags, and after that sets
' visibility, the tag number, the labels and the bar geometry. Hedar.tabNo2Flg is cleared once a
' tag number has been written.
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    'タブN0.用の変数を定義

    '---------------------------------------------------------------------------
    '   機能：データのセット(2)
    '   引数：なし
    '   戻値：なし
    '---------------------------------------------------------------------------
    Private Sub MainDispSet2()
        ' Gauge index into the Hedar arrays and into co_ini; each loop runs it across the current
        ' tab's block.
        Dim w As Short
        ' Over-range flags for channel 1, reset for every index; High draws a full bar and Low an
        ' empty one.
        Dim Ch1Low, Ch1High As Boolean
        ' Same flags for channel 2, used by ChannelNo 3 for the second bar and by ChannelNo 2 for
        ' the only bar.
        Dim Ch2Low, Ch2High As Boolean

        ' Indexed by gauge number w, so it holds indices 0 to 94; every loop returns at w = 94 and
        ' never reads past that.
        Dim co_ini(94) As Boolean            '制御入出力エリア初期化エラーフラグ
        Dim w_err As Boolean            '作業用エラーフラグ

        ' First and last gauge index of the current tab's block, both inclusive.
        Dim set_start As Short          'リスト出力開始No.
        Dim set_end As Short            'リスト出力終了No.
        Dim Error_flg1 As Boolean       '計装警報1状態(IN1)
        Dim Error_flg3 As Boolean       '計装警報3状態(IN1)
        Dim Error_flg2 As Boolean       '計装警報2状態(IN2)
        Dim Error_flg4 As Boolean       '計装警報4状態(IN2)

        ' Any runtime error, such as CDbl on text that is not a number, jumps to EndSub and Resume
        ' Next continues at the statement after the failing one. A bad reading therefore skips
        ' only that one assignment, and the gauge keeps its previous height or position.
        On Error GoTo EndSub
        ' Max and Min are channel 1's scale texts, Max2 and Min2 channel 2's; they are written to
        ' the scale labels and the bar calculation reads them back from there, so they must parse
        ' as numbers for the bar to move.
        Dim Max, Min, Max2, Min2 As String

        '-----------------------------------------------------ゲージ表示(2CH時)
        If Hedar.ChannelNo = 3 Then
            ' ChannelNo 3 covers ten consecutive indices per tab starting at ALM2 * tabNo2; with
            ' tabNo2 = 1 the loop runs from ALM2 to ALM2 + 9.
            set_start = 0 + ALM2 * tabNo2
            set_end = 9 + ALM2 * tabNo2
            ' Each index is handled in full before the next, and Hedar.DispMax(w) runs before any
            ' of that index's Hedar values are read.
            For w = set_start To set_end
                'カスケードフラグ設定
                Call Hedar.DispMax(w)
                ' Cascade flag: it starts False and the first matching branch below decides it, so
                ' the order of the tests matters; when no branch matches it stays False. In this
                ' layout True hides the channel 2 name, bar, scale and value labels.
                co_ini(w) = False
                ' Example: MonSETTYPE = &H8 has bit &H4 clear and bit &H8 set, so the flag is
                ' True; &HC has both bits set and falls through to the MonOPUSE test.
                If (((Hedar.MonSETTYPE(w) And &H4) = 0) And ((Hedar.MonSETTYPE(w) And &H8) = &H8)) Then
                    co_ini(w) = True
                ElseIf ((Hedar.MonOPUSE(w) And &H8000S) = &H8000S) Then
                    ' Reached when bit &H8000 of MonOPUSE is set. The next test compares the whole
                    ' of MonCNTBLK1 with 1, not a single bit: MonCNTBLK1 = 1 with MonINBLK1 = &H2
                    ' gives True, while MonINBLK1 = &H4 drops to the test after it, where bits &H1
                    ' and &H2 clear with &H4 set give False.
                    co_ini(w) = True
                ElseIf ((Hedar.MonCNTBLK1(w) = 1) And (Hedar.MonINBLK1(w) <> &H4)) Then
                    ' OUT1=1,IN1≠電動MODE = maunal
                    co_ini(w) = True
                ElseIf (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4)) Then
                    ' IN1:AUTOMODE　IN2:OPCLOSEの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonCNTBLK1(w) And &H1) = 1) And ((Hedar.MonCNTBLK1(w) And &H2) = 0) _
                 And (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4))) Then
                    ' OUT=1:IN1:AUTO esiteの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonINBLK2(w) And &H1) = 0) And ((Hedar.MonINBLK2(w) And &H2) = 0) And ((Hedar.MonINBLK2(w) And &H4) = &H4)) Then
                    ' An IN2 value whose low three bits are only &H4, such as MonINBLK2 = &H4,
                    ' gives True; failing that, bit &H1 of MonOUTBLK2 alone sets True.
                    co_ini(w) = True   'IN2:OPCLOSEの状態
                ElseIf (((Hedar.MonOUTBLK2(w) And &H1) = 1)) Then
                    ' OUT2=1
                    co_ini(w) = True
                End If

                '1CH目データセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK1(w) <> &H0) And (Hedar.MonINBLK1(w) <> &H4) And (Hedar.setdata(w, 16) >= &H1E)) Then
                    ' Items 44 and 45 are used only when all four conditions hold: RD_VER_number
                    ' at least 2, MonINBLK1 neither 0 nor &H4, and setdata(w, 16) at least &H1E.
                    ' Example: version 2, MonINBLK1 = &H1 and setdata(w, 16) = &H1E pick 44 and
                    ' 45, while setdata(w, 16) = &H1D falls back to 17 and 18.
                    Max = Hedar.MakeTextdata(w, 44)
                    Min = Hedar.MakeTextdata(w, 45)
                Else
                    Max = Hedar.MakeTextdata(w, 17)
                    Min = Hedar.MakeTextdata(w, 18)
                End If
                'コモンバージョン2の場合、CH2のデータセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK2(w) <> &H0) And (Hedar.MonINBLK2(w) <> &H4) And (Hedar.setdata(w, 81) >= &H1E)) Then
                    ' Channel 2 follows the same rule using MonINBLK2 and setdata(w, 81), picking
                    ' items 109 and 110 or else 82 and 83.
                    Max2 = Hedar.MakeTextdata(w, 109)
                    Min2 = Hedar.MakeTextdata(w, 110)
                Else
                    Max2 = Hedar.MakeTextdata(w, 82)
                    Min2 = Hedar.MakeTextdata(w, 83)
                End If

                ' Reset for every index so flags from the previous gauge do not carry over.
                Ch1Low = False
                Ch1High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH1STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH1STATUS2(w) And &H10) = &H10) Then
                    ' Bit &H200 of MonCH1STATUS or bit &H10 of MonCH1STATUS2 marks channel 1 high;
                    ' the matching low marks are &H400 and &H20.
                    Ch1High = True
                End If
                If ((Hedar.MonCH1STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH1STATUS2(w) And &H20) = &H20) Then
                    Ch1Low = True
                End If
                ' The reading is also compared with the limits held in Hedar; the tests are
                ' strict, so a reading equal to CH1PVHigh_lim still counts as in range.
                If (Hedar.MonCH1PV(w) > Hedar.CH1PVHigh_lim) Then
                    Ch1High = True
                End If
                If (Hedar.MonCH1PV(w) < Hedar.CH1PVLow_lim) Then
                    Ch1Low = True
                End If
                ' Channel 2 uses the same status bits with its own status words and the limits
                ' CH2PVHigh_lim and CH2PVLow_lim.
                Ch2Low = False
                Ch2High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH2STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH2STATUS2(w) And &H10) = &H10) Then
                    Ch2High = True
                End If
                If ((Hedar.MonCH2STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH2STATUS2(w) And &H20) = &H20) Then
                    Ch2Low = True
                End If
                If (Hedar.MonCH2PV(w) > Hedar.CH2PVHigh_lim) Then
                    Ch2High = True
                End If
                If (Hedar.MonCH2PV(w) < Hedar.CH2PVLow_lim) Then
                    Ch2Low = True
                End If
                Dim kaisu As Integer
                ' kaisu is w Mod ALM2, the gauge's position on the tab, used to pick the BGraph2
                ' control for this index.
                kaisu = w Mod ALM2
                With DataGridView1
                    ' The gauge is filled only when w belongs to the current tab, meaning w / ALM2
                    ' truncated equals tabNo2; otherwise it is hidden.
                    If tabNo2 = Fix(w / ALM2) Then
                        ' Devicechk 1 or 2 shows and fills the gauge, and 0 or -1 hides it; any
                        ' other value leaves the gauge exactly as it was.
                        If (Hedar.Devicechk(w) = 1 Or Hedar.Devicechk(w) = 2) Then
                            ' Here the cascade flag controls only the channel 2 parts; the channel
                            ' 1 bar is drawn either way.
                            If co_ini(w) = False Then
                                'チャンネル名称,バー,下に出る数字表示
                                BGraph2(kaisu).LblCH2.Visible = True
                                BGraph2(kaisu).LBack2.Visible = True
                                BGraph2(kaisu).LBar2.Visible = True
                                BGraph2(kaisu).LMin2.Visible = True
                                BGraph2(kaisu).LMax2.Visible = True
                                BGraph2(kaisu).CH2LCrtVal.Visible = True
                            Else
                                'チャンネル名称,バー,下に出る数字非表示
                                BGraph2(kaisu).LblCH2.Visible = False
                                BGraph2(kaisu).LBack2.Visible = False
                                BGraph2(kaisu).LBar2.Visible = False
                                BGraph2(kaisu).LMin2.Visible = False
                                BGraph2(kaisu).LMax2.Visible = False
                                BGraph2(kaisu).CH2LCrtVal.Visible = False
                            End If
                            'タグNo.表示
                            If Hedar.tabNo2Flg(w) = True Then
                                ' The tag number is written only while tabNo2Flg is raised, and
                                ' clearing the flag stops later refreshes from rewriting it.
                                ' Example: tabNo2 = 0 and kaisu = 7 give the caption "07".
                                BGraph2(kaisu).GroupBox1.Text = Format(ALM2 * tabNo2 + kaisu, "00")
                                Hedar.tabNo2Flg(w) = False
                            End If
                            ' The scale labels are set before the bar calculation because that
                            ' calculation reads its scale back from them.
                            BGraph2(kaisu).LMax.Text = Max
                            BGraph2(kaisu).LMin.Text = Min
                            BGraph2(kaisu).LMax2.Text = Max2
                            BGraph2(kaisu).LMin2.Text = Min2

                            BGraph2(kaisu).Visible = True
                            ' Channel 1 is drawn to scale only when neither flag is set; otherwise
                            ' one of the fixed bars below is used.
                            If Ch1Low = False And Ch1High = False Then
                                ' Starting at NaN, a failed conversion leaves NaN rather than the
                                ' previous gauge's value, so the CInt calls below fail too and the
                                ' bar keeps its earlier geometry.
                                Dim CHLmv As Double = Double.NaN
                                Dim Scale_Max As Double = Double.NaN
                                Dim Scale_Min As Double = Double.NaN
                                Dim Graph_hight As Double
                                Dim No_Gun As Double
                                Dim Bar_Hgt As Double
                                Dim Bar_Bottom As Double
                                Dim Bar_Top As Double

                                ' The label shows the text as given, even when it cannot be parsed
                                ' as a number.
                                BGraph2(kaisu).CH1LCrtVal.Text = Hedar.MakeTextdata(w, 112) 'コモンバージョン2から追加(小数点考慮)
                                ' CDbl keeps the decimals of the reading, so "12.6" stays 12.6.
                                ' Text that is "----" or empty fails here and goes to the
                                ' handler.
                                CHLmv = CDbl(Hedar.MakeTextdata(w, 112))      '現在値を浮動小数点型に変換
                                Scale_Max = CDbl(BGraph2(kaisu).LMax.Text)                 '最大目盛り値を浮動小数点型に変換
                                Scale_Min = CDbl(BGraph2(kaisu).LMin.Text)                 '最小目盛り値を浮動小数点型に変換
                                Graph_hight = BGraph2(kaisu).LBack.Height       '(黒い部分の)背景の高さを浮動小数点型に変換
                                ' Example: LMax "100", LMin "0", LBack height 120 and reading 25
                                ' give 100 units, 1.2 pixels per unit, a bar 30 high and a
                                ' 90-pixel gap, so the bar top is y = 30 + 90 = 120. The bottom
                                ' edge always lands at y = 30 + LBack height, whatever the
                                ' reading.
                                No_Gun = Scale_Max - Scale_Min                              '目盛り数 = 最大目盛り値 - 最少目盛り値
                                ' When LMax equals LMin the division gives an infinite or NaN
                                ' scale; CInt then raises an error, and the handler skips both the
                                ' height and the location assignments.
                                Bar_Hgt = Graph_hight / No_Gun                  '１目盛り分の大きさを算出
                                Bar_Top = (CHLmv - Scale_Min) * Bar_Hgt               '(現在値 - 最少目盛り値)* １目盛り分の大きさを算出
                                BGraph2(kaisu).LBar.Height = CInt(Bar_Top)
                                Bar_Bottom = Graph_hight - Bar_Top   '白い部分
                                ' X stays at ALM4, so only the height and the vertical position
                                ' change.
                                BGraph2(kaisu).LBar.Location = New Point(ALM4, CInt(30 + Bar_Bottom))
                            End If
                            ' High over-range: the value label shows "----" and the bar is the
                            ' full 129 pixels tall at y = 31.
                            If Ch1High = True Then
                                BGraph2(kaisu).CH1LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph2(kaisu).LBar.Size = New Point(16, 129)     '----と大きさ及び
                                BGraph2(kaisu).LBar.Location = New Point(ALM4, 31)      '位置を設定
                            End If
                            ' Tested after the high case, so when both flags are set the empty bar
                            ' is what remains.
                            If Ch1Low = True Then
                                BGraph2(kaisu).CH1LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph2(kaisu).LBar.Size = New Point(16, 0)       '----と大きさ及び
                                BGraph2(kaisu).LBar.Location = New Point(ALM4, 31)      '位置を設定
                            End If
                            ' The channel 2 bar uses LMax2, LMin2, LBack2 and item 119 at x = 87,
                            ' with the same formula. Example: LMax2 "50", LMin2 "10", LBack2
                            ' height 80 and reading 30 give 2 pixels per unit, a height of 40 and
                            ' a top at y = 30 + 40 = 70. It is worked out even when the cascade
                            ' flag has hidden these parts.
                            If Ch2Low = False And Ch2High = False Then
                                Dim CH2Lmv As Double = Double.NaN
                                Dim Scale_Max As Double = Double.NaN
                                Dim Scale_Min As Double = Double.NaN
                                Dim Graph_hight As Double
                                Dim No_Gun As Double
                                Dim Bar_Hgt As Double
                                Dim Bar_Bottom As Double
                                Dim Bar_Top As Double

                                BGraph2(kaisu).CH2LCrtVal.Text = Hedar.MakeTextdata(w, 119) 'コモンバージョン2から追加(小数点考慮)
                                CH2Lmv = CDbl(Hedar.MakeTextdata(w, 119))     '現在値を浮動小数点型に変換
                                Scale_Max = CDbl(BGraph2(kaisu).LMax2.Text)                '最大目盛り値を浮動小数点型に変換
                                Scale_Min = CDbl(BGraph2(kaisu).LMin2.Text)                '最小目盛り値を浮動小数点型に変換
                                Graph_hight = BGraph2(kaisu).LBack2.Height      '(黒い部分の)背景の高さを浮動小数点型に変換
                                No_Gun = Scale_Max - Scale_Min                              '目盛り数 = 最大目盛り値 - 最少目盛り値
                                Bar_Hgt = Graph_hight / No_Gun                  '１目盛り分の大きさを算出
                                Bar_Top = (CH2Lmv - Scale_Min) * Bar_Hgt              '(現在値 - 最少目盛り値)* １目盛り分の大きさを算出
                                BGraph2(kaisu).LBar2.Height = CInt(Bar_Top)
                                Bar_Bottom = Graph_hight - Bar_Top   '白い部分
                                BGraph2(kaisu).LBar2.Location = New Point(87, CInt(30 + Bar_Bottom))
                            End If
                            ' Channel 2 over-range uses the same fixed sizes as channel 1, at x =
                            ' 87; the low case runs last here as well.
                            If Ch2High = True Then
                                BGraph2(kaisu).CH2LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph2(kaisu).LBar2.Size = New Point(16, 129)    '----と大きさ及び
                                BGraph2(kaisu).LBar2.Location = New Point(87, 31)       '位置を設定
                            End If
                            If Ch2Low = True Then
                                BGraph2(kaisu).CH2LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph2(kaisu).LBar2.Size = New Point(16, 0)      '----と大きさ及び
                                BGraph2(kaisu).LBar2.Location = New Point(87, 31)       '位置を設定
                            End If
                        ElseIf Hedar.Devicechk(w) = -1 Then
                            BGraph2(kaisu).Visible = False
                        ElseIf Hedar.Devicechk(w) = 0 Then
                            BGraph2(kaisu).Visible = False
                        End If
                    Else
                        BGraph2(kaisu).Visible = False
                    End If
                    '20130730 #2 <S147> -----------------------------------------START
                    If w = 94 Then
                        ' co_ini ends at index 94, so the routine stops there; a tab whose block
                        ' runs past 94 refreshes only its gauges up to 94 and leaves the rest
                        ' untouched.
                        Return
                    End If
                    '20130730 #2 <S147> -----------------------------------------E N D

                End With
            Next w
            Exit Sub
        ElseIf Hedar.ChannelNo = 1 Then

            ' ChannelNo 1 uses blocks of 20: tabNo2 = 2 covers indices 40 to 59, and kaisu 0 to 19
            ' selects BGraph(0) to BGraph(19).
            set_start = 0 + 20 * tabNo2
            set_end = 19 + 20 * tabNo2
            For w = set_start To set_end
                'カスケードフラグ設定
                Call Hedar.DispMax(w)
                ' The cascade flag and the channel 2 values follow the same rules as the two-bar
                ' layout, but the drawing below uses channel 1 only.
                co_ini(w) = False
                If (((Hedar.MonSETTYPE(w) And &H4) = 0) And ((Hedar.MonSETTYPE(w) And &H8) = &H8)) Then
                    co_ini(w) = True
                ElseIf ((Hedar.MonOPUSE(w) And &H8000S) = &H8000S) Then
                    co_ini(w) = True
                ElseIf ((Hedar.MonCNTBLK1(w) = 1) And (Hedar.MonINBLK1(w) <> &H4)) Then
                    ' OUT1=1,IN1≠電動MODE = maunal
                    co_ini(w) = True
                ElseIf (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4)) Then
                    ' IN1:AUTOMODE　IN2:OPLOSEの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonCNTBLK1(w) And &H1) = 1) And ((Hedar.MonCNTBLK1(w) And &H2) = 0) _
                 And (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4))) Then
                    ' OUT=1:IN1:AUTO esiteの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonINBLK2(w) And &H1) = 0) And ((Hedar.MonINBLK2(w) And &H2) = 0) And ((Hedar.MonINBLK2(w) And &H4) = &H4)) Then
                    co_ini(w) = True   'IN2:OPLOSEの状態
                ElseIf (((Hedar.MonOUTBLK2(w) And &H1) = 1)) Then
                    ' OUT2=1
                    co_ini(w) = True
                End If

                '1CH目データセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK1(w) <> &H0) And (Hedar.MonINBLK1(w) <> &H4) And (Hedar.setdata(w, 16) >= &H1E)) Then
                    Max = Hedar.MakeTextdata(w, 44)
                    Min = Hedar.MakeTextdata(w, 45)
                Else
                    Max = Hedar.MakeTextdata(w, 17)
                    Min = Hedar.MakeTextdata(w, 18)
                End If
                'コモンバージョン2の場合、CH2のデータセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK2(w) <> &H0) And (Hedar.MonINBLK2(w) <> &H4) And (Hedar.setdata(w, 81) >= &H1E)) Then
                    Max2 = Hedar.MakeTextdata(w, 109)
                    Min2 = Hedar.MakeTextdata(w, 110)
                Else
                    Max2 = Hedar.MakeTextdata(w, 82)
                    Min2 = Hedar.MakeTextdata(w, 83)
                End If

                Ch1Low = False
                Ch1High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH1STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH1STATUS2(w) And &H10) = &H10) Then
                    Ch1High = True
                End If
                If ((Hedar.MonCH1STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH1STATUS2(w) And &H20) = &H20) Then
                    Ch1Low = True
                End If
                If (Hedar.MonCH1PV(w) > Hedar.CH1PVHigh_lim) Then
                    Ch1High = True
                End If
                If (Hedar.MonCH1PV(w) < Hedar.CH1PVLow_lim) Then
                    Ch1Low = True
                End If
                Ch2Low = False
                Ch2High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH2STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH2STATUS2(w) And &H10) = &H10) Then
                    Ch2High = True
                End If
                If ((Hedar.MonCH2STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH2STATUS2(w) And &H20) = &H20) Then
                    Ch2Low = True
                End If
                If (Hedar.MonCH2PV(w) > Hedar.CH2PVHigh_lim) Then
                    Ch2High = True
                End If
                If (Hedar.MonCH2PV(w) < Hedar.CH2PVLow_lim) Then
                    Ch2Low = True
                End If
                Dim kaisu As Integer
                kaisu = w Mod 20
                With DataGridView1
                    If tabNo2 = Fix(w / 20) Then
                        If (Hedar.Devicechk(w) = 1 Or Hedar.Devicechk(w) = 2) Then
                            'タグNo.表示
                            If Hedar.tabNo2Flg(w) = True Then
                                ' Example: tabNo2 = 1 and kaisu = 5 give the caption "25".
                                BGraph(kaisu).GroupBox1.Text = Format(20 * tabNo2 + kaisu, "00")
                                Hedar.tabNo2Flg(w) = False
                            End If
                            BGraph(kaisu).LMax.Text = Max
                            BGraph(kaisu).LMin.Text = Min
                            BGraph(kaisu).Visible = True
                            ' Same scale formula as the two-bar layout, but the top is offset by
                            ' 14 and x is ALM2, so the bottom edge sits at y = 14 + LBack height.
                            If Ch1Low = False And Ch1High = False Then
                                Dim CHLmv As Double = Double.NaN
                                Dim Scale_Max As Double = Double.NaN
                                Dim Scale_Min As Double = Double.NaN
                                Dim Graph_hight As Double
                                Dim No_Gun As Double
                                Dim Bar_Hgt As Double
                                Dim Bar_Bottom As Double
                                Dim Bar_Top As Double

                                BGraph(kaisu).LCrtVal.Text = Hedar.MakeTextdata(w, 112) 'コモンバージョン2から追加(小数点考慮)
                                CHLmv = CDbl(Hedar.MakeTextdata(w, 112))     '現在値を浮動小数点型に変換
                                Scale_Max = CDbl(BGraph(kaisu).LMax.Text)                 '最大目盛り値を浮動小数点型に変換
                                Scale_Min = CDbl(BGraph(kaisu).LMin.Text)                 '最小目盛り値を浮動小数点型に変換
                                Graph_hight = BGraph(kaisu).LBack.Height       '(黒い部分の)背景の高さを浮動小数点型に変換
                                No_Gun = Scale_Max - Scale_Min                              '目盛り数 = 最大目盛り値 - 最少目盛り値
                                Bar_Hgt = Graph_hight / No_Gun                      '１目盛り分の大きさを算出
                                Bar_Top = (CHLmv - Scale_Min) * Bar_Hgt              '(現在値 - 最少目盛り値)* １目盛り分の大きさを算出
                                BGraph(kaisu).LBar.Height = CInt(Bar_Top)
                                Bar_Bottom = Graph_hight - Bar_Top   '白い部分
                                BGraph(kaisu).LBar.Location = New Point(ALM2, CInt(14 + Bar_Bottom))
                            End If
                            ' The fixed bars here are 24 wide, 149 tall for high and 0 for low,
                            ' placed at y = DOWN; the low case again runs last and wins when both
                            ' flags are set.
                            If Ch1High = True Then
                                BGraph(kaisu).LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph(kaisu).LBar.Size = New Point(24, 149)      '----と大きさ及び
                                BGraph(kaisu).LBar.Location = New Point(ALM2, DOWN)       '位置を設定
                            End If
                            If Ch1Low = True Then
                                BGraph(kaisu).LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                BGraph(kaisu).LBar.Size = New Point(24, 0)        '----と大きさ及び
                                BGraph(kaisu).LBar.Location = New Point(ALM2, DOWN)       '位置を設定
                            End If
                        ElseIf Hedar.Devicechk(w) = -1 Then
                            BGraph(kaisu).Visible = False
                        ElseIf Hedar.Devicechk(w) = 0 Then
                            BGraph(kaisu).Visible = False
                        End If
                    Else
                        BGraph(kaisu).Visible = False
                    End If
                    '20130730 #2 <S147> -----------------------------------------START
                    If w = 94 Then
                        Return
                    End If
                    '20130730 #2 <S147> -----------------------------------------E N D

                End With
            Next w
            Exit Sub
        ElseIf Hedar.ChannelNo = 2 Then
            ' ChannelNo 2 uses the same blocks of 20 and the same BGraph gauges, but shows channel
            ' 2's scale, reading and flags.
            set_start = 0 + 20 * tabNo2
            set_end = 19 + 20 * tabNo2
            For w = set_start To set_end
                'カスケードフラグ設定
                Call Hedar.DispMax(w)
                co_ini(w) = False
                If (((Hedar.MonSETTYPE(w) And &H4) = 0) And ((Hedar.MonSETTYPE(w) And &H8) = &H8)) Then
                    co_ini(w) = True
                ElseIf ((Hedar.MonOPUSE(w) And &H8000S) = &H8000S) Then
                    co_ini(w) = True
                ElseIf ((Hedar.MonCNTBLK1(w) = 1) And (Hedar.MonINBLK1(w) <> &H4)) Then
                    ' OUT1=1,IN1≠電動MODE = maunal
                    co_ini(w) = True
                ElseIf (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4)) Then
                    ' IN1:AUTOMODE　IN2:OPLOSEの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonCNTBLK1(w) And &H1) = 1) And ((Hedar.MonCNTBLK1(w) And &H2) = 0) _
                 And (((Hedar.MonINBLK1(w) And &H1) = 0) And ((Hedar.MonINBLK1(w) And &H2) = 0) And ((Hedar.MonINBLK1(w) And &H4) = &H4))) Then
                    ' OUT=1:IN1:AUTO esiteの状態→AUTO
                    co_ini(w) = False
                ElseIf (((Hedar.MonINBLK2(w) And &H1) = 0) And ((Hedar.MonINBLK2(w) And &H2) = 0) And ((Hedar.MonINBLK2(w) And &H4) = &H4)) Then
                    co_ini(w) = True   'IN2:OPLOSEの状態
                ElseIf (((Hedar.MonOUTBLK2(w) And &H1) = 1)) Then
                    ' OUT2=1
                    co_ini(w) = True
                End If

                '1CH目データセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK1(w) <> &H0) And (Hedar.MonINBLK1(w) <> &H4) And (Hedar.setdata(w, 16) >= &H1E)) Then
                    Max = Hedar.MakeTextdata(w, 44)
                    Min = Hedar.MakeTextdata(w, 45)
                Else
                    Max = Hedar.MakeTextdata(w, 17)
                    Min = Hedar.MakeTextdata(w, 18)
                End If
                'コモンバージョン2の場合、CH2のデータセット
                If ((Hedar.RD_VER_number(w) >= 2) And (Hedar.MonINBLK2(w) <> &H0) And (Hedar.MonINBLK2(w) <> &H4) And (Hedar.setdata(w, 81) >= &H1E)) Then
                    Max2 = Hedar.MakeTextdata(w, 109)
                    Min2 = Hedar.MakeTextdata(w, 110)
                Else
                    Max2 = Hedar.MakeTextdata(w, 82)
                    Min2 = Hedar.MakeTextdata(w, 83)
                End If

                Ch1Low = False
                Ch1High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH1STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH1STATUS2(w) And &H10) = &H10) Then
                    Ch1High = True
                End If
                If ((Hedar.MonCH1STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH1STATUS2(w) And &H20) = &H20) Then
                    Ch1Low = True
                End If
                If (Hedar.MonCH1PV(w) > Hedar.CH1PVHigh_lim) Then
                    Ch1High = True
                End If
                If (Hedar.MonCH1PV(w) < Hedar.CH1PVLow_lim) Then
                    Ch1Low = True
                End If
                Ch2Low = False
                Ch2High = False
                '計装誤差&PVオーバー判定(2-CH用)
                If ((Hedar.MonCH2STATUS(w) And &H200) = &H200) Or ((Hedar.MonCH2STATUS2(w) And &H10) = &H10) Then
                    Ch2High = True
                End If
                If ((Hedar.MonCH2STATUS(w) And &H400) = &H400) Or ((Hedar.MonCH2STATUS2(w) And &H20) = &H20) Then
                    Ch2Low = True
                End If
                If (Hedar.MonCH2PV(w) > Hedar.CH2PVHigh_lim) Then
                    Ch2High = True
                End If
                If (Hedar.MonCH2PV(w) < Hedar.CH2PVLow_lim) Then
                    Ch2Low = True
                End If
                Dim kaisu As Integer
                kaisu = w Mod 20
                With DataGridView1
                    If tabNo2 = Fix(w / 20) Then
                        If (Hedar.Devicechk(w) = 1 Or Hedar.Devicechk(w) = 2) Then
                            ' Here a True cascade flag hides the whole gauge; the tag number is
                            ' then not written, and tabNo2Flg stays raised until a refresh where
                            ' the flag is False.
                            If co_ini(w) = False Then
                                'タグNo.表示
                                If Hedar.tabNo2Flg(w) = True Then
                                    BGraph(kaisu).GroupBox1.Text = Format(20 * tabNo2 + kaisu, "00")
                                    Hedar.tabNo2Flg(w) = False
                                End If
                                ' Channel 2's scale goes into the single LMax and LMin labels,
                                ' which the bar calculation below reads back.
                                BGraph(kaisu).LMax.Text = Max2
                                BGraph(kaisu).LMin.Text = Min2
                                BGraph(kaisu).Visible = True
                                If Ch2Low = False And Ch2High = False Then
                                    Dim CH2Lmv As Double = Double.NaN
                                    Dim Scale_Max As Double = Double.NaN
                                    Dim Scale_Min As Double = Double.NaN
                                    Dim Graph_hight As Double
                                    Dim No_Gun As Double
                                    Dim Bar_Hgt As Double
                                    Dim Bar_Bottom As Double
                                    Dim Bar_Top As Double

                                    ' Item 119 is channel 2's reading; the formula and the
                                    ' 14-pixel offset match the ChannelNo 1 layout.
                                    BGraph(kaisu).LCrtVal.Text = Hedar.MakeTextdata(w, 119) 'コモンバージョン2から追加(小数点考慮)
                                    CH2Lmv = CDbl(Hedar.MakeTextdata(w, 119))     '現在値を浮動小数点型に変換
                                    Scale_Max = CDbl(BGraph(kaisu).LMax.Text)                '最大目盛り値を浮動小数点型に変換
                                    Scale_Min = CDbl(BGraph(kaisu).LMin.Text)                '最小目盛り値を浮動小数点型に変換
                                    Graph_hight = BGraph(kaisu).LBack.Height      '(黒い部分の)背景の高さを浮動小数点型に変換
                                    No_Gun = Scale_Max - Scale_Min                            '目盛り数 = 最大目盛り値 - 最少目盛り値
                                    Bar_Hgt = Graph_hight / No_Gun                     '１目盛り分の大きさを算出
                                    Bar_Top = (CH2Lmv - Scale_Min) * Bar_Hgt             '(現在値 - 最少目盛り値)* １目盛り分の大きさを算出
                                    BGraph(kaisu).LBar.Height = CInt(Bar_Top)
                                    Bar_Bottom = Graph_hight - Bar_Top   '白い部分
                                    BGraph(kaisu).LBar.Location = New Point(ALM2, CInt(14 + Bar_Bottom))
                                End If
                                ' Channel 2 over-range draws the same fixed bars as ChannelNo 1,
                                ' with the low case taking effect last.
                                If Ch2High = True Then
                                    BGraph(kaisu).LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                    BGraph(kaisu).LBar.Size = New Point(24, 149)      '----と大きさ及び
                                    BGraph(kaisu).LBar.Location = New Point(ALM2, DOWN)       '位置を設定
                                End If
                                If Ch2Low = True Then
                                    BGraph(kaisu).LCrtVal.Text = "----"         '上限,下限オーバーの時 
                                    BGraph(kaisu).LBar.Size = New Point(24, 0)        '----と大きさ及び
                                    BGraph(kaisu).LBar.Location = New Point(ALM2, DOWN)       '位置を設定
                                End If
                            Else
                                ' With the flag True the gauge is only hidden, and its labels and
                                ' bar keep whatever they showed before.
                                BGraph(kaisu).Visible = False
                            End If
                        ElseIf Hedar.Devicechk(w) = -1 Then
                            BGraph(kaisu).Visible = False
                        ElseIf Hedar.Devicechk(w) = 0 Then
                            BGraph(kaisu).Visible = False
                        End If
                    Else
                        BGraph(kaisu).Visible = False
                    End If
                    '20130730 #2 <S147> -----------------------------------------START
                    If w = 94 Then
                        Return
                    End If
                    '20130730 #2 <S147> -----------------------------------------E N D
                End With
            Next w
            ' Reached only when the loop ends without reaching index 94.
            Exit Sub
        End If
EndSub:
        Resume Next
    End Sub

End Class
