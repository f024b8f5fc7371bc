' Paints the trend chart in PictureBox1: first a silver grid, then one polyline for each enabled
' trace. There are seven traces for each of 95 entries, and their values are read through
' MakeTextdata and drawn with DrawSegment. Each point's pixel position is kept in form-level
' arrays indexed by entry and Dotcount, with one array pair for segment starts and another for
' segment ends, and every paint redraws the whole stored history from them. While TraceStartflg is
' True, each paint also samples the current values, scales them into a 0 to 247 pixel band with
' MAXscal, MINscal and Scaldot_Y, and records them at index Dotcount. Otherwise it only replays
' what is stored, and the restartflg flags and Dotcount_flg arrays decide where a line starts over
' and which segments are left out.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO.Ports
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms calls this whenever PictureBox1 must be repainted, so it rebuilds the full
    ''' chart each time rather than adding to an earlier image. In tracing mode a paint at an
    ''' unchanged Dotcount writes the same slot again instead of adding a point, so the spacing of
    ''' points depends on Dotcount advancing between paints.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' i walks the 95 entries. t is reused both for grid offsets and for segment indexes. j is
        ' the last segment index joined in tracing mode.
        Dim i, j, t As Integer

        ' j is Dotcount - 1 but never below 0. With Dotcount at 0 or 1 the segment loops reach
        ' only t = 0, which they skip, so nothing is joined until at least two points exist.
        j = 0
        If (Dotcount >= 1) Then
            j = Dotcount - 1
        End If

        '2008. 6. 5  アンチエイリアス設定
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' The locals below place the horizontal grid lines inside a 250-pixel band split into
        ' Chart_Y rows. Chart_Y is text read with Val, so it must hold a nonzero number for the
        ' divisions to give a usable step. The anti-aliasing set above applies to these grid lines
        ' as well as to every trace segment.
        Dim tt As Integer
        Dim Chart_SPACE As Integer
        Dim CHart_CNT As Integer
        Dim CHart_CNT2 As Integer

        tt = Val(Chart_Y)                                                               '2008.11.24
        ' Under Option Strict Off the Double quotient is rounded to the nearest Integer on
        ' assignment, while the step below is truncated with Int, so the first line can sit one
        ' pixel off the regular spacing. For example, Chart_Y = 7 gives 250 / 7 = 35.71, which
        ' rounds to 36 here.
        Chart_SPACE = 250 / (Val(Chart_Y))                                              '2008.11.24
        ' This is the offset of the topmost inner line, Chart_Y - 1 rows up, so the loop never
        ' draws on the bottom or top edge. With Chart_Y = 5 the step is 50, and lines fall at 50,
        ' 100, 150 and 200 pixels above the bottom.
        CHart_CNT = Int((250 / (Val(Chart_Y))) * (Val(Chart_Y) - 1))                    '2008.11.24
        ' This is the truncated row height used as the loop step. With Chart_Y = 7 the start is
        ' 36, the step 35 and the limit Int(35.71 * 6) = 214, which gives lines at 36, 71, 106,
        ' 141, 176 and 211.
        CHart_CNT2 = Int((250 / (Val(Chart_Y))))                                        '2008.11.24

        'グラフ横線の描画表示処理
        For t = Chart_SPACE To CHart_CNT Step CHart_CNT2
            ' Offsets are counted up from the bottom of the picture box, so the grid stays
            ' anchored to its lower edge. Each line spans x 0 to 700 whatever the control's width.
            e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, PictureBox1.Size.Height - t, 700, PictureBox1.Size.Height - t)
        Next t

        'グラフ縦線の描画表示処理
        For t = 1 To 9
            ' Nine vertical lines at x = 70, 140 and so on up to 630 split the 700-pixel width
            ' into ten equal columns, each running from y 0 to 250.
            e.Graphics.DrawLine(System.Drawing.Pens.Silver, t * 70, 0, t * 70, 250)
        Next t

        ' In tracing mode each enabled trace is sampled, scaled, stored and redrawn. The Else
        ' branch only replays points already held in the arrays.
        If TraceStartflg = True Then
            ' The seven trace blocks in this loop share one pattern. When the trace's check value
            ' is 1 and its restart flag is False, the current value becomes a new end point at
            ' Dotcount, earlier segments are redrawn, and the same point is stored as the start of
            ' the next segment. When the restart flag is True, only a start point is stored and
            ' the flag is cleared.
            For i = 0 To 94
                ' Only an entry whose check value equals exactly 1 is sampled and drawn. Any other
                ' value leaves its stored points untouched.
                If CH1PVCheck(i) = 1 Then
                    ' restartflg1 is a single flag for all 95 entries. The first checked entry in
                    ' a pass takes the restart branch and clears it, so the entries after it go
                    ' through the normal branch in that same pass.
                    If restartflg1 = False Then
                        ' The value read with selector 112 is converted to Single and also kept in
                        ' Dt1 for this entry.
                        Dt1(i) = CSng(MakeTextdata(i, 112))                                        '###0088
                        ' Y is measured down from the top. Values above MAXscal pin to 0, values
                        ' at or below MINscal pin to 247, and anything in between is scaled
                        ' linearly. A value exactly equal to MAXscal falls through to the formula
                        ' and also gives 0.
                        If MAXscal < Dt1(i) Then                'MWスケーリング
                            Ydot1 = 0                           'MWスケーリング
                        ElseIf MINscal >= Dt1(i) Then           'MWスケーリング
                            '2014.07.07
                            If (MonCH1STATUS(i) And &H200) = &H200 Then
                                ' When bit &H200 of MonCH1STATUS is set for this entry, a value at
                                ' or below MINscal is drawn at the top of the band instead of the
                                ' bottom.
                                Ydot1 = 0                           'MWスケーリング
                            Else
                                Ydot1 = 247                           'MWスケーリング
                            End If
                        Else                                    'MWスケーリング
                            ' For example, MAXscal 100, Scaldot_Y 0.5 and a value of 40 give (100
                            ' - 40) / 0.5 = 120 pixels from the top. Scaldot_Y must be nonzero
                            ' because it is the divisor.
                            Ydot1 = ((MAXscal - Dt1(i)) / Scaldot_Y)                       'MWスケーリング
                            ' This clamp keeps the point at or above the bottom of the band
                            ' whatever ratio MAXscal, MINscal and Scaldot_Y have.
                            If Ydot1 > 247 Then                 'MWスケーリング
                                Ydot1 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        ' X depends only on Xcount and Scaldot_X, so every trace sampled in one
                        ' paint gets the same x. For example, Xcount 10 with Scaldot_X 7 places
                        ' the point at x = 70.
                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        ' The X2 and Y2 arrays hold segment end points. Index Dotcount is
                        ' overwritten if this paint runs again before Dotcount changes.
                        CH1PVX2(i, Dotcount) = Xcount_X                 '###0088
                        CH1PVY2(i, Dotcount) = Ydot1                    'MWスケーリング

                        ' Segment t joins the start point saved at t - 1 to the end point saved at
                        ' t, so the whole line is rebuilt from stored points. The loop stops at j
                        ' = Dotcount - 1, so the point just stored at Dotcount is not joined on
                        ' this paint.
                        For t = 0 To j Step 1                            '###0088
                            ' t = 0 has no earlier point to start from, so it is skipped.
                            If t <> 0 Then                                                       '###0088  2008.12.12
                                ' A True entry in Dotcount_flg1 leaves that one segment out, which
                                ' shows as a gap in the line.
                                If Dotcount_flg1(i, t) <> True Then                          '###0088
                                    DrawSegment(e.Graphics, CH1PVco(i), CH1PVX1(i, (t - 1)), CH1PVY1(i, (t - 1)), CH1PVX2(i, t), CH1PVY2(i, t))
                                End If
                            End If
                        Next t

                        ' Storing the same point in X1 and Y1 makes it the start of the segment
                        ' that ends at index Dotcount + 1.
                        CH1PVX1(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH1PVY1(i, Dotcount) = Ydot1                                              'MWスケーリング
                    Else


                        ' In the restart branch the current value only seeds a start point at
                        ' Dotcount. No end point is written, and nothing is drawn for this entry's
                        ' trace on this paint.
                        Chart_Old_CH1PV = CSng(MakeTextdata(i, 112))                  '2009.05.18
                        ' Unlike the normal branch, there is no MAXscal or MINscal test and no
                        ' status-bit case. The scaled value is simply clamped to 0 through 247, so
                        ' a value above MAXscal gives a negative result that becomes 0.
                        Ydot_old_CH1PV = ((MAXscal - Chart_Old_CH1PV) / Scaldot_Y)
                        If Ydot_old_CH1PV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH1PV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH1PV < 0 Then                    'MWスケーリング
                            Ydot_old_CH1PV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        ' The next segment, ending at Dotcount + 1, starts here, so the line
                        ' resumes from this point and is not joined to the one before the restart.
                        CH1PVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH1PVY1(i, Dotcount) = Ydot_old_CH1PV
                        ' Clearing the flag here means the restart path is taken once, until the
                        ' flag is set True again.
                        restartflg1 = False
                    End If
                End If

                ' CH1SV follows the same steps with selector 114, Dt2, Ydot2 and restartflg2. It
                ' has no status-bit case, so a value at or below MINscal always goes to 247.
                If CH1SVCheck(i) = 1 Then                                   '###0088
                    If restartflg2 = False Then                             '###0088
                        Dt2(i) = CSng(MakeTextdata(i, 114))                                        '###0088
                        If MAXscal < Dt2(i) Then                 'MWスケーリング            '###0088
                            Ydot2 = 0                            'MWスケーリング            '###0088
                        ElseIf MINscal >= Dt2(i) Then               'MWスケーリング            '###0088
                            Ydot2 = 247                             'MWスケーリング            '###0088
                        Else                                        'MWスケーリング            '###0088
                            Ydot2 = (MAXscal - Dt2(i)) / Scaldot_Y                       'MWスケーリング    '###0088
                            If Ydot2 > 247 Then                       'MWスケーリング            '###0088
                                Ydot2 = 247                           'MWスケーリング            '###0088
                            End If                                  'MWスケーリング            '###0088
                        End If

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        ' As with CH1PV, end points go to CH1SVX2 and CH1SVY2, and start points to
                        ' CH1SVX1 and CH1SVY1.
                        CH1SVX2(i, Dotcount) = Xcount_X             '###0088
                        CH1SVY2(i, Dotcount) = Ydot2                'MWスケーリング    '###0088

                        ' This is the same full redraw as for CH1PV, with Dotcount_flg2 marking
                        ' the segments to skip.
                        For t = 0 To j Step 1                        '###0088
                            If t <> 0 Then                                                  '###0088  2008.12.12
                                If Dotcount_flg2(i, t) <> True Then                          '###0088
                                    DrawSegment(e.Graphics, CH1SVco(i), CH1SVX1(i, (t - 1)), CH1SVY1(i, (t - 1)), CH1SVX2(i, t), CH1SVY2(i, t))                       '###0088
                                End If
                            End If
                        Next t

                        CH1SVX1(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH1SVY1(i, Dotcount) = Ydot2                 'MWスケーリング    '###0088
                    Else

                        ' A restart for CH1SV seeds only the start point, clamped to 0 through 247
                        ' without the MAXscal and MINscal tests.
                        Chart_Old_CH1SV = CSng(MakeTextdata(i, 114))                  '2009.05.18
                        Ydot_old_CH1SV = (MAXscal - Chart_Old_CH1SV) / Scaldot_Y
                        If Ydot_old_CH1SV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH1SV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH1SV < 0 Then                    'MWスケーリング
                            Ydot_old_CH1SV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH1SVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH1SVY1(i, Dotcount) = Ydot_old_CH1SV

                        ' Like restartflg1, this flag is shared by all 95 entries and is cleared
                        ' by the first checked one.
                        restartflg2 = False
                    End If
                End If

                ' CH1MV uses selector 113 with Dt3, Ydot3, restartflg3 and Dotcount_flg3, and
                ' follows the same scaling rules as CH1SV.
                If CH1MVCheck(i) = 1 Then                                   '###0088
                    If restartflg3 = False Then                             '###0088
                        Dt3(i) = CSng(MakeTextdata(i, 113))                                        '###0027     2009.09.28
                        If MAXscal < Dt3(i) Then                'MWスケーリング
                            Ydot3 = 0                           'MWスケーリング
                        ElseIf MINscal >= Dt3(i) Then           'MWスケーリング
                            Ydot3 = 247                           'MWスケーリング
                        Else                                    'MWスケーリング
                            Ydot3 = ((MAXscal - Dt3(i)) / Scaldot_Y)                       'MWスケーリング
                            If Ydot3 > 247 Then                 'MWスケーリング
                                Ydot3 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        CH1MVX2(i, Dotcount) = Xcount_X                 'MWスケーリング
                        CH1MVY2(i, Dotcount) = Ydot3                    'MWスケーリング
                        ' Segments ending at index t are redrawn for t from 1 to j, starting from
                        ' the CH1MVX1 and CH1MVY1 points.
                        For t = 0 To j Step 1                                    '2008.12.12
                            If t <> 0 Then                                                       '2008.12.12
                                If Dotcount_flg3(i, t) <> True Then                          '2008.12.19
                                    DrawSegment(e.Graphics, CH1MVco(i), CH1MVX1(i, (t - 1)), CH1MVY1(i, (t - 1)), CH1MVX2(i, t), CH1MVY2(i, t))
                                End If
                            End If
                        Next t
                        CH1MVX1(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH1MVY1(i, Dotcount) = Ydot3                                              'MWスケーリング
                    Else

                        ' A restart for CH1MV seeds only the start point at Dotcount and draws
                        ' nothing for this trace on this paint.
                        Chart_Old_CH1MV = CSng(MakeTextdata(i, 113))                 '2009.05.18
                        Ydot_old_CH1MV = (MAXscal - Chart_Old_CH1MV) / Scaldot_Y
                        If Ydot_old_CH1MV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH1MV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH1MV < 0 Then                    'MWスケーリング
                            Ydot_old_CH1MV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH1MVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH1MVY1(i, Dotcount) = Ydot_old_CH1MV

                        restartflg3 = False
                    End If
                End If

                ' CH1MV2 reads selector 120, the same selector the CH2MV block reads, and is
                ' scaled with the same rules.
                If CH1MV2Check(i) = 1 Then                                  '###0088
                    If restartflg4 = False Then                             '###0088
                        Dt4(i) = CSng(MakeTextdata(i, 120))                                        '###0088
                        If MAXscal < Dt4(i) Then                'MWスケーリング
                            Ydot4 = 0                           'MWスケーリング
                        ElseIf MINscal >= Dt4(i) Then           'MWスケーリング
                            Ydot4 = 247                           'MWスケーリング
                        Else                                    'MWスケーリング
                            Ydot4 = ((MAXscal - Dt4(i)) / Scaldot_Y)                       'MWスケーリング
                            If Ydot4 > 247 Then                 'MWスケーリング
                                Ydot4 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        ' This trace keeps its end points in CH1MVX4 and CH1MVY4 and its start
                        ' points in CH1MVX3 and CH1MVY3, separate from the CH1MVX1 and CH1MVX2
                        ' arrays used by CH1MV. A change to one trace's arrays must not touch the
                        ' other's.
                        CH1MVX4(i, Dotcount) = Xcount_X                 'MWスケーリング
                        CH1MVY4(i, Dotcount) = Ydot4                    'MWスケーリング
                        For t = 0 To j Step 1                                    '2008.12.12
                            If t <> 0 Then                                                       '2008.12.12
                                If Dotcount_flg4(i, t) <> True Then                          '2008.12.19
                                    DrawSegment(e.Graphics, CH1MV2co(i), CH1MVX3(i, (t - 1)), CH1MVY3(i, (t - 1)), CH1MVX4(i, t), CH1MVY4(i, t))
                                End If
                            End If
                        Next t

                        ' The stored start point opens the segment that ends at Dotcount + 1 in
                        ' CH1MVX4 and CH1MVY4.
                        CH1MVX3(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH1MVY3(i, Dotcount) = Ydot4                                              'MWスケーリング
                    Else

                        ' A restart for CH1MV2 seeds CH1MVX3 and CH1MVY3 only, clamped to 0
                        ' through 247.
                        Chart_Old_CH1MV2 = CSng(MakeTextdata(i, 120))                 '2009.05.18
                        Ydot_old_CH1MV2 = (MAXscal - Chart_Old_CH1MV2) / Scaldot_Y
                        If Ydot_old_CH1MV2 >= 247 Then                 'MWスケーリング
                            Ydot_old_CH1MV2 = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH1MV2 < 0 Then                    'MWスケーリング
                            Ydot_old_CH1MV2 = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH1MVX3(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH1MVY3(i, Dotcount) = Ydot_old_CH1MV2

                        restartflg4 = False
                    End If
                End If

                ' CH2PV mirrors CH1PV with selector 119, Dt5 and restartflg5.
                If CH2PVCheck(i) = 1 Then                                   '###0088
                    If restartflg5 = False Then                             '###0088
                        Dt5(i) = CSng(MakeTextdata(i, 119))                                        '###0088
                        If MAXscal < Dt5(i) Then                 'MWスケーリング
                            Ydot5 = 0                            'MWスケーリング
                        ElseIf MINscal >= Dt5(i) Then           'MWスケーリング
                            '2014.07.07
                            If (MonCH2STATUS(i) And &H200) = &H200 Then
                                ' Bit &H200 of MonCH2STATUS moves a value at or below MINscal to
                                ' the top, as MonCH1STATUS does for CH1PV.
                                Ydot5 = 0                           'MWスケーリング
                            Else
                                Ydot5 = 247                           'MWスケーリング
                            End If
                        Else                                    'MWスケーリング
                            Ydot5 = ((MAXscal - Dt5(i)) / Scaldot_Y)                       'MWスケーリング
                            If Ydot5 > 247 Then                 'MWスケーリング
                                Ydot5 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        CH2PVX2(i, Dotcount) = Xcount_X                             'MWスケーリング
                        CH2PVY2(i, Dotcount) = Ydot5                                'MWスケーリング
                        ' This redraws every stored CH2PV segment except those flagged in
                        ' Dotcount_flg5.
                        For t = 0 To j Step 1                        '2008.12.12
                            If t <> 0 Then                                                  '2008.12.12
                                If Dotcount_flg5(i, t) <> True Then                          '2008.12.19
                                    DrawSegment(e.Graphics, CH2PVco(i), CH2PVX1(i, (t - 1)), CH2PVY1(i, (t - 1)), CH2PVX2(i, t), CH2PVY2(i, t))                       'MWスケーリング
                                End If
                            End If
                        Next t

                        CH2PVX1(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH2PVY1(i, Dotcount) = Ydot5
                    Else

                        ' A restart for CH2PV stores only a start point, with no status-bit case.
                        Chart_Old_CH2PV = CSng(MakeTextdata(i, 119))                 '2009.05.18
                        Ydot_old_CH2PV = (MAXscal - Chart_Old_CH2PV) / Scaldot_Y
                        If Ydot_old_CH2PV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH2PV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH2PV < 0 Then                    'MWスケーリング
                            Ydot_old_CH2PV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH2PVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH2PVY1(i, Dotcount) = Ydot_old_CH2PV

                        restartflg5 = False
                    End If
                End If

                ' CH2SV uses selector 121 with Dt6, Ydot6, restartflg6 and Dotcount_flg6, and has
                ' no status-bit case.
                If CH2SVCheck(i) = 1 Then                                   '###0088
                    If restartflg6 = False Then
                        Dt6(i) = CSng(MakeTextdata(i, 121))                                        '###0088
                        If MAXscal < Dt6(i) Then                 'MWスケーリング
                            Ydot6 = 0                            'MWスケーリング
                        ElseIf MINscal >= Dt6(i) Then           'MWスケーリング
                            Ydot6 = 247                           'MWスケーリング
                        Else                                    'MWスケーリング
                            Ydot6 = ((MAXscal - Dt6(i)) / Scaldot_Y)                       'MWスケーリング
                            If Ydot6 > 247 Then                 'MWスケーリング
                                Ydot6 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        CH2SVX2(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH2SVY2(i, Dotcount) = Ydot6
                        For t = 0 To j Step 1                             '2008.12.12
                            If t <> 0 Then                                                       '2008.12.12
                                If Dotcount_flg6(i, t) <> True Then                          '###0088
                                    DrawSegment(e.Graphics, CH2SVco(i), CH2SVX1(i, (t - 1)), CH2SVY1(i, (t - 1)), CH2SVX2(i, t), CH2SVY2(i, t))
                                End If
                            End If
                        Next t

                        CH2SVX1(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH2SVY1(i, Dotcount) = Ydot6
                    Else

                        ' A restart for CH2SV seeds the start point only, clamped to 0 through
                        ' 247.
                        Chart_Old_CH2SV = CSng(MakeTextdata(i, 121))                  '2009.05.18
                        Ydot_old_CH2SV = (MAXscal - Chart_Old_CH2SV) / Scaldot_Y
                        If Ydot_old_CH2SV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH2SV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH2SV < 0 Then                    'MWスケーリング
                            Ydot_old_CH2SV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH2SVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH2SVY1(i, Dotcount) = Ydot_old_CH2SV

                        restartflg6 = False
                    End If
                End If

                ' CH2MV uses selector 120 with Dt7, Ydot7, restartflg7 and Dotcount_flg7.
                If CH2MVCheck(i) = 1 Then                                   '###0088
                    If restartflg7 = False Then
                        Dt7(i) = CSng(MakeTextdata(i, 120))                                        '###0088
                        If MAXscal < Dt7(i) Then                'MWスケーリング
                            Ydot7 = 0                           'MWスケーリング
                        ElseIf MINscal >= Dt7(i) Then           'MWスケーリング
                            Ydot7 = 247                           'MWスケーリング
                        Else                                    'MWスケーリング
                            Ydot7 = ((MAXscal - Dt7(i)) / Scaldot_Y)                       'MWスケーリング
                            If Ydot7 > 247 Then                 'MWスケーリング
                                Ydot7 = 247                     'MWスケーリング
                            End If                              'MWスケーリング
                        End If                                  'MWスケーリング

                        Xcount_X = (Xcount * Scaldot_X)                                          'MWスケーリング

                        CH2MVX2(i, Dotcount) = Xcount_X                                           'MWスケーリング
                        CH2MVY2(i, Dotcount) = Ydot7
                        For t = 0 To j Step 1                                      '2008.12.12
                            If t <> 0 Then                                                       '2008.12.12
                                If Dotcount_flg7(i, t) <> True Then                          '###0088
                                    DrawSegment(e.Graphics, CH2MVco(i), CH2MVX1(i, (t - 1)), CH2MVY1(i, (t - 1)), CH2MVX2(i, t), CH2MVY2(i, t))
                                End If
                            End If
                        Next t

                        ' This start point opens the segment that ends at Dotcount + 1.
                        CH2MVX1(i, Dotcount) = Xcount_X
                        CH2MVY1(i, Dotcount) = Ydot7                  'MWスケーリング
                    Else

                        Chart_Old_CH2MV = CSng(MakeTextdata(i, 120))                  '2009.05.18
                        Ydot_old_CH2MV = (MAXscal - Chart_Old_CH2MV) / Scaldot_Y
                        If Ydot_old_CH2MV >= 247 Then                 'MWスケーリング
                            Ydot_old_CH2MV = 247                      'MWスケーリング
                        End If

                        If Ydot_old_CH2MV < 0 Then                    'MWスケーリング
                            Ydot_old_CH2MV = 0                      'MWスケーリング
                        End If

                        Xcount_old = (Xcount * Scaldot_X)

                        CH2MVX1(i, Dotcount) = Xcount_old                                     'MWスケーリング とりあえず
                        CH2MVY1(i, Dotcount) = Ydot_old_CH2MV

                        ' Like the other restart flags, this one is cleared by the first checked
                        ' entry in the pass.
                        restartflg7 = False
                    End If

                End If
            Next i
        Else
            ' When not tracing, nothing is sampled and no point array changes. Every stored
            ' segment from t = 1 to Dotcount - 1 is redrawn, so the chart comes back on every
            ' repaint.
            For i = 0 To 94
                ' With Dotcount at 0 or 1 this loop draws nothing. Here the seven traces of an
                ' entry are interleaved segment by segment, whereas the tracing branch draws all
                ' segments of one trace before moving to the next.
                For t = 0 To Dotcount - 1 Step 1
                    If t <> 0 Then                                                          '###0088
                        ' A trace whose restart flag is still True is left out entirely until a
                        ' tracing paint clears the flag. The plain And evaluates both the check
                        ' and the flag, and AndAlso then skips the Dotcount_flg1 lookup when
                        ' either fails.
                        If CH1PVCheck(i) = 1 And restartflg1 = False AndAlso Dotcount_flg1(i, t) <> True Then      '###0088
                            DrawSegment(e.Graphics, CH1PVco(i), CH1PVX1(i, (t - 1)), CH1PVY1(i, (t - 1)), CH1PVX2(i, t), CH1PVY2(i, t))                       '###0088
                        End If

                        ' Each trace is tested on its own, so any mix of the seven traces can be
                        ' shown for an entry.
                        If CH1SVCheck(i) = 1 And restartflg2 = False AndAlso Dotcount_flg2(i, t) <> True Then                                                 '###0088
                            DrawSegment(e.Graphics, CH1SVco(i), CH1SVX1(i, (t - 1)), CH1SVY1(i, (t - 1)), CH1SVX2(i, t), CH1SVY2(i, t))                       '###0088
                        End If

                        If CH1MVCheck(i) = 1 And restartflg3 = False AndAlso Dotcount_flg3(i, t) <> True Then                                                 '###0088
                            DrawSegment(e.Graphics, CH1MVco(i), CH1MVX1(i, (t - 1)), CH1MVY1(i, (t - 1)), CH1MVX2(i, t), CH1MVY2(i, t))                       '###0088
                        End If

                        If CH1MV2Check(i) = 1 And restartflg4 = False AndAlso Dotcount_flg4(i, t) <> True Then                                                 '###0088
                            ' CH1MV2 is replayed from its own CH1MVX3 and CH1MVY3 start points and
                            ' CH1MVX4 and CH1MVY4 end points.
                            DrawSegment(e.Graphics, CH1MV2co(i), CH1MVX3(i, (t - 1)), CH1MVY3(i, (t - 1)), CH1MVX4(i, t), CH1MVY4(i, t))                       '###0088
                        End If

                        If CH2PVCheck(i) = 1 And restartflg5 = False AndAlso Dotcount_flg5(i, t) <> True Then                                                 '###0088
                            ' CH2PV is replayed from CH2PVX1 and CH2PVY1 to CH2PVX2 and CH2PVY2,
                            ' skipping segments flagged in Dotcount_flg5.
                            DrawSegment(e.Graphics, CH2PVco(i), CH2PVX1(i, (t - 1)), CH2PVY1(i, (t - 1)), CH2PVX2(i, t), CH2PVY2(i, t))                       '###0088
                        End If

                        If CH2SVCheck(i) = 1 And restartflg6 = False AndAlso Dotcount_flg6(i, t) <> True Then
                            DrawSegment(e.Graphics, CH2SVco(i), CH2SVX1(i, (t - 1)), CH2SVY1(i, (t - 1)), CH2SVX2(i, t), CH2SVY2(i, t))
                        End If

                        ' CH2MV is the last trace replayed for each segment, so where lines
                        ' overlap it is drawn over the others of the same entry.
                        If CH2MVCheck(i) = 1 And restartflg7 = False AndAlso Dotcount_flg7(i, t) <> True Then
                            DrawSegment(e.Graphics, CH2MVco(i), CH2MVX1(i, (t - 1)), CH2MVY1(i, (t - 1)), CH2MVX2(i, t), CH2MVY2(i, t))
                        End If
                    End If
                Next t
            Next i
        End If

    End Sub

End Class
