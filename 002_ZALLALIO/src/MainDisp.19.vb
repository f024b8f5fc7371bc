' Draws one step of a live trend chart onto PictureBox1 for up to 95 devices, each with seven
' possible traces: CH1 PV, SV, MV and MV2, and CH2 PV, SV and MV. On each call, every enabled
' trace reads its current value through Hedar.MakeTextdata and maps it to a Y pixel from 0 to 247.
' The point sits at X = Hedar.Xcount * Hedar.Scaldot_X and is joined to the point stored at index
' Dotcount - 1, so the caller is expected to advance Hedar.Dotcount and Hedar.Xcount between
' calls. Coordinates, counters and per-index draw flags live in the shared Hedar state and the
' form's TraceEx arrays, and they persist from one call to the next. Once Xcount reaches the
' picture box's maximum width, the chart is reset instead of drawn, and runtime errors go to a
' single handler.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing.Printing
Imports System.Diagnostics.Process
Imports System.Drawing.Color
#Disable Warning BC42304 ' XML ドキュメント コメントの要素 'summary' のタグ プレフィックスが解決されませんでした。宣言されていない XML 名前空間のプレフィックスを ""' という文字列を使用する参照は、'Imports' 文で対応するXML 名前空間に関連付けることで修正されています。
''' <summary>
''' メインの画面です
''' </summary>
''' <remarks></remarks>
#Enable Warning BC42304 ' XML ドキュメント コメントの要素 'summary' のタグ プレフィックスが解決されませんでした。宣言されていない XML 名前空間のプレフィックスを ""' という文字列を使用する参照は、'Imports' 文で対応するXML 名前空間に関連付けることで修正されています。
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' トレンドグラフ描画
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Trace()

        '描画領域を取得します
        Dim g As Graphics = Me.PictureBox1.CreateGraphics
        ' i is the device index 0 to 94. It addresses the first dimension of every per-device
        ' Hedar array and of the Static buffers below.
        Dim i As Integer

        'スケール
        Static dotcanmeno As Integer = 1

        'トレース回数の期間外処理
        Static pv1Data As Short(,) = New Short(95, 27000) {}
        ' Static buffers keep their contents between calls for the life of this form, indexed by
        ' device 0..95 and Dotcount 0..27000. A Dotcount above 27000 raises runtime error 9 when
        ' one of them is written, and the handler below lets that error pass with no message.
        Static sv1Data As Short(,) = New Short(95, 27000) {}
        Static mv1Data As Short(,) = New Short(95, 27000) {}
        Static pv2Data As Short(,) = New Short(95, 27000) {}
        Static sv2Data As Short(,) = New Short(95, 27000) {}
        Static mv2Data As Short(,) = New Short(95, 27000) {}


        ' Any runtime error from here on jumps to TraceErr and abandons the rest of the device
        ' loop for this call. Devices already handled in this pass keep their drawn segments and
        ' stored coordinates.
        On Error GoTo TraceErr

        ' The test uses the unscaled Xcount, not Xcount * Scaldot_X. With MaximumSize.Width 800,
        ' Xcount 799 still draws and Xcount 800 takes the reset branch at the bottom.
        If Hedar.Xcount < Me.PictureBox1.MaximumSize.Width Then

            '描画オブジェクトのスムージングモードを指定する
            g.SmoothingMode = SmoothingMode.AntiAlias


            '機器の台数分繰り返す
            For i = 0 To 94

                'Dotcount_flg1～7は全て初期化がtrueから。データが入った時点でfalseへ
                '本来はcontrolへ初期化時点で持つつもりであったがイベントが飛ばされるため初期描画がおかしくなるため
                '反対に処理する。
                Hedar.Dotcount_flg1(i, Hedar.Dotcount) = True
                ' Every flag for this device and Dotcount starts True and becomes False only where
                ' a real segment from the previous point is drawn. So True means no joined segment
                ' exists for that trace at this index.
                Hedar.Dotcount_flg2(i, Hedar.Dotcount) = True
                Hedar.Dotcount_flg3(i, Hedar.Dotcount) = True
                Hedar.Dotcount_flg4(i, Hedar.Dotcount) = True
                Hedar.Dotcount_flg5(i, Hedar.Dotcount) = True
                Hedar.Dotcount_flg6(i, Hedar.Dotcount) = True
                Hedar.Dotcount_flg7(i, Hedar.Dotcount) = True



                ' Only devices whose Devicechk is 1 or 2 are traced. Any other value, including 0,
                ' takes the Else branch, which marks the device in error and keeps its X positions
                ' in step without drawing.
                If Hedar.Devicechk(i) = 1 Or Hedar.Devicechk(i) = 2 Then
                    'CH1_PV処理
                    If Hedar.CH1PVCheck(i) = 1 Then
                        'リスタートフラグ処理
                        If Hedar.restartflg1 = False Then

                            ' Every trace on the normal path follows the same steps. It reads the
                            ' value, maps it to a Y pixel and stores the current point in the
                            ' X2/Y2 arrays. It then joins that point to the previous point held in
                            ' X1/Y1 at Dotcount - 1 and copies the current point into X1/Y1 for
                            ' the next call.
                            Hedar.Dt1(i) = Hedar.MakeTextdata(i, 112)

                            '最大最小設定処理
                            If Hedar.MAXscal < Hedar.Dt1(i) Then
                                ' A value above MAXscal is pinned to row 0, the top edge, because
                                ' Y in GDI+ grows downward and larger readings sit higher.
                                Hedar.Ydot1 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt1(i) Then
                                    ' At or below MINscal the point normally lies on the bottom
                                    ' row 247. When bit &H200 of this device's CH1 status word is
                                    ' set, it goes to row 0 instead, the same place as an
                                    ' over-range value.
                                    If (Hedar.MonCH1STATUS(i) And &H200) = &H200 Then
                                        Hedar.Ydot1 = 0
                                    Else
                                        Hedar.Ydot1 = 247
                                    End If
                                Else
                                    ' Between the limits, the pixel row is the distance below
                                    ' MAXscal divided by Scaldot_Y, the value units per pixel. For
                                    ' example, MAXscal 100, reading 40 and Scaldot_Y 0.5 give (100
                                    ' - 40) / 0.5 = 120.
                                    Hedar.Ydot1 = ((Hedar.MAXscal - Hedar.Dt1(i))) / Hedar.Scaldot_Y
                                    ' The clamp stops a small Scaldot_Y from pushing a low
                                    ' in-range reading past the bottom row. For example, (100 - 1)
                                    ' / 0.25 = 396 becomes 247.
                                    If Hedar.Ydot1 > 247 Then Hedar.Ydot1 = 247
                                End If
                            End If

                            ' Xcount 10 with Scaldot_X 3 gives X 30. Every trace of every device
                            ' computes the same X for this tick, so all lines advance together.
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH1PVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            'SVからPVのデータを流用すると起動時に表示がおかしくなる
                            'メンテナンス時にSVを変えるとグラフが起動するです
                            'イベントで判断するのは無理なのでこの中で対応する
                            Hedar.CH1PVY2(i, Hedar.Dotcount) = Hedar.Ydot1

                            '最初は無視
                            If Not Hedar.Dotcount = 0 Then
                                'ログ登録した機器かどうか
                                '接続していない
                                If Hedar.Power_flg(i) = False And Hedar.readdataset_updatePV1(i) = True And
                                   Hedar.TracePowerAcessflg(i) = 1 Then
                                    'LOG
                                    If TraceExPV1(i) < ALM2 Then
                                        ' This point is reached only when Dotcount is not 0,
                                        ' Power_flg is False, a PV1 update is flagged and
                                        ' TracePowerAcessflg is 1. The counter stops at ALM2 so it
                                        ' cannot grow without bound, and the draw test below only
                                        ' needs it to reach 2.
                                        TraceExPV1(i) += 1
                                    End If

                                    '起動ignor
                                    If Hedar.updateNo_PV1(i) >= dotcanmeno And TraceExPV1(i) >= 2 Then
                                        '線を描く
                                        DrawSegment(g, Hedar.CH1PVco(i),
                                                              Hedar.CH1PVX1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1PVY1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1PVY2(i, Hedar.Dotcount))
                                        'Dotcount_flgは、描画していいか否か
                                        '既に描画されていればfalseとしておく
                                        Hedar.Dotcount_flg1(i, Hedar.Dotcount) = False
                                    Else
                                        '初回描画
                                        DrawSegment(g, Hedar.CH1PVco(i),
                                                              Hedar.CH1PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1PVY2(i, Hedar.Dotcount),
                                                              Hedar.CH1PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1PVY2(i, Hedar.Dotcount))
                                        ' While TraceExPV1 is below 2 or updateNo_PV1 is below
                                        ' dotcanmeno, a zero-length segment is drawn at the
                                        ' current point instead of a join from Dotcount - 1. The
                                        ' flag stays True because no join was made.
                                        Hedar.Dotcount_flg1(i, Hedar.Dotcount) = True
                                    End If
                                    ' The raw reading is buffered only once updateNo_PV1 is
                                    ' positive. Otherwise the entry keeps what it held from an
                                    ' earlier pass at this Dotcount, or 0 if it was never written.
                                    If Hedar.updateNo_PV1(i) > 0 Then
                                        pv1Data(i, Hedar.Dotcount) = Hedar.Dt1(i)

                                    End If
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg1(i, Hedar.Dotcount) = True
                                End If
                            End If

                            ' This point is stored whether or not anything was drawn, so the next
                            ' tick, reading index Dotcount - 1, always starts from this tick's
                            ' position.
                            Hedar.CH1PVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH1PVY1(i, Hedar.Dotcount) = Hedar.Ydot1
                        Else

                            ' Restart path: only the start point is recorded. No segment is drawn
                            ' and X2/Y2 are left as they were, so the next tick's line begins
                            ' here.
                            Hedar.Chart_Old_CH1PV = Hedar.MakeTextdata(i, 112)

                            ' Here the result is clamped after the division instead of being
                            ' tested against MINscal, and the &H200 status bit is not consulted.
                            ' For example, MAXscal 100, reading 120 and Scaldot_Y 0.5 give -40,
                            ' raised to 0, and reading -50 gives 300, cut to 247.
                            Hedar.Ydot_old_CH1PV = (Hedar.MAXscal - Hedar.Chart_Old_CH1PV) / Hedar.Scaldot_Y
                            '再スタート処理
                            If ((Hedar.Ydot_old_CH1PV >= 247)) Then
                                Hedar.Ydot_old_CH1PV = 247
                            End If
                            If Hedar.Ydot_old_CH1PV < 0 Then
                                Hedar.Ydot_old_CH1PV = 0
                            End If

                            ' The X for the restart point uses the same scaling as the normal
                            ' path, so a restarted trace resumes in the current column.
                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1PVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH1PVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH1PV
                            ' restartflg1 is one flag for all devices. Clearing it here means only
                            ' the first device in this pass with CH1 PV enabled takes the restart
                            ' path, and later devices in the same loop take the normal path at
                            ' once.
                            Hedar.restartflg1 = False


                            ' The counter advances on the restart path too, so a device restarted
                            ' here needs only one more counted tick to reach 2 and draw a joined
                            ' line.
                            If TraceExPV1(i) < ALM2 Then
                                TraceExPV1(i) += 1
                            End If
                        End If
                    End If
                    'CH1_SV処理
                    If Hedar.CH1SVCheck(i) = 1 Then
                        'リスタートフラグ処理
                        If Hedar.restartflg2 = False Then

                            ' SV follows the PV steps with two differences. A value at or below
                            ' MINscal always goes to row 247 with no status-bit check, and the raw
                            ' value is not buffered.
                            Hedar.Dt2(i) = Hedar.MakeTextdata(i, 114)
                            '最大最小設定処理

                            If Hedar.MAXscal < Hedar.Dt2(i) Then
                                Hedar.Ydot2 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt2(i) Then
                                    Hedar.Ydot2 = 247
                                Else
                                    ' The same mapping applies. For example, MAXscal 200, reading
                                    ' 150 and Scaldot_Y 2 give row 25.
                                    Hedar.Ydot2 = ((Hedar.MAXscal - Hedar.Dt2(i))) / Hedar.Scaldot_Y

                                    If Hedar.Ydot2 > 247 Then Hedar.Ydot2 = 247
                                End If
                            End If
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1SVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH1SVY2(i, Hedar.Dotcount) = Hedar.Ydot2

                            ' At Dotcount 0 there is no earlier index to join from, so only the
                            ' point is stored.
                            If Not Hedar.Dotcount = 0 Then  '最初は無視

                                'ログ登録した機器かどうか
                                If Hedar.Power_flg(i) = False And Hedar.readdataset_updateSV1(i) = True And
                                   Hedar.TracePowerAcessflg(i) = 1 Then

                                    ' This counter is kept per device and separate from the PV
                                    ' counter, so PV and SV can start drawing joined lines on
                                    ' different ticks.
                                    If TraceExSV1(i) < ALM2 Then
                                        TraceExSV1(i) += 1
                                    End If

                                    ' This is the same gate as PV: at least dotcanmeno counted
                                    ' updates and two counted ticks before a joined line is drawn.
                                    If Hedar.updateNo_SV1(i) >= dotcanmeno And TraceExSV1(i) >= 2 Then
                                        '起動ignor
                                        DrawSegment(g, Hedar.CH1SVco(i),
                                                              Hedar.CH1SVX1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1SVY1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1SVY2(i, Hedar.Dotcount))
                                        'Dotcount_flgは、描画していいか否か
                                        '既に描画されていればfalseとしておく
                                        Hedar.Dotcount_flg2(i, Hedar.Dotcount) = False
                                    Else
                                        '初回描画
                                        DrawSegment(g, Hedar.CH1SVco(i),
                                                              Hedar.CH1SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1SVY2(i, Hedar.Dotcount),
                                                              Hedar.CH1SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1SVY2(i, Hedar.Dotcount))
                                        ' The zero-length mark keeps the point visible while the
                                        ' flag records that no join exists yet at this index.
                                        Hedar.Dotcount_flg2(i, Hedar.Dotcount) = True
                                    End If
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg2(i, Hedar.Dotcount) = True
                                End If
                            End If
                            ' The current point becomes the start of the next SV segment.
                            Hedar.CH1SVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH1SVY1(i, Hedar.Dotcount) = Hedar.Ydot2
                        Else
                            '再スタート処理
                            Hedar.Chart_Old_CH1SV = Hedar.MakeTextdata(i, 114)

                            ' The result is clamped to 0..247 below, so out-of-range set values at
                            ' restart sit on the top or bottom edge.
                            Hedar.Ydot_old_CH1SV = (Hedar.MAXscal - Hedar.Chart_Old_CH1SV) / Hedar.Scaldot_Y
                            If ((Hedar.Ydot_old_CH1SV >= 247)) Then
                                Hedar.Ydot_old_CH1SV = 247
                            End If
                            If Hedar.Ydot_old_CH1SV < 0 Then
                                Hedar.Ydot_old_CH1SV = 0
                            End If
                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1SVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH1SVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH1SV
                            ' Like restartflg1, this flag is cleared on the first device with CH1
                            ' SV enabled in this pass.
                            Hedar.restartflg2 = False

                            If TraceExSV1(i) < ALM2 Then
                                TraceExSV1(i) += 1
                            End If

                        End If
                    End If
                    'CH1_MV処理
                    If Hedar.CH1MVCheck(i) = 1 Then
                        'リスタートフラグ処理
                        If Hedar.restartflg3 = False Then
                            Hedar.Dt3(i) = Hedar.MakeTextdata(i, 113)
                            ' mv1Data records the MV reading on every normal-path tick for this
                            ' device, before any range or connection test. pv1Data, by contrast,
                            ' waits for updateNo_PV1 to be positive.
                            mv1Data(i, Hedar.Dotcount) = Hedar.Dt3(i)
                            '最大最小設定処理
                            If Hedar.MAXscal < Hedar.Dt3(i) Then
                                Hedar.Ydot3 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt3(i) Then
                                    Hedar.Ydot3 = 247
                                Else
                                    ' For example, MAXscal 100, reading 75 and Scaldot_Y 0.25 give
                                    ' row 100.
                                    Hedar.Ydot3 = ((Hedar.MAXscal - Hedar.Dt3(i))) / Hedar.Scaldot_Y
                                    If Hedar.Ydot3 > 247 Then Hedar.Ydot3 = 247
                                End If
                            End If
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく


                            Hedar.CH1MVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH1MVY2(i, Hedar.Dotcount) = Hedar.Ydot3

                            ' As with the other traces, nothing is joined on the first index.
                            If Not Hedar.Dotcount = 0 Then  '最初は無視

                                'ログ登録した機器かどうか
                                If Hedar.Power_flg(i) = False And
                                   Hedar.readdataset_updateMV1(i) = True And
                                   Hedar.TracePowerAcessflg(i) = 1 Then

                                    ' This counter is kept independently of TraceExMV2, which
                                    ' serves the MV2 and CH2 MV traces.
                                    If TraceExMV1(i) < ALM2 Then
                                        TraceExMV1(i) += 1
                                    End If

                                    If Hedar.updateNo_MV1(i) >= dotcanmeno And
                                       TraceExMV1(i) >= 2 Then
                                        '起動ignor
                                        DrawSegment(g, Hedar.CH1MVco(i),
                                                              Hedar.CH1MVX1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1MVY1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1MVX2(i, Hedar.Dotcount),
                                                              Hedar.CH1MVY2(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg3(i, Hedar.Dotcount) = False
                                    Else
                                        ' Unlike PV and SV, MV draws no zero-length mark when the
                                        ' gate fails. Only the flag records that nothing was
                                        ' joined.
                                        Hedar.Dotcount_flg3(i, Hedar.Dotcount) = True
                                    End If
                                    '既に描画されていればfalseとしておく
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg3(i, Hedar.Dotcount) = True
                                End If
                            End If
                            ' The point is stored even when nothing was drawn, so the next joined
                            ' MV line starts here.
                            Hedar.CH1MVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH1MVY1(i, Hedar.Dotcount) = Hedar.Ydot3
                        Else
                            '再スタート処理
                            Hedar.Chart_Old_CH1MV = Hedar.MakeTextdata(i, 113)
                            Hedar.Ydot_old_CH1MV = (Hedar.MAXscal - Hedar.Chart_Old_CH1MV) / Hedar.Scaldot_Y
                            If ((Hedar.Ydot_old_CH1MV >= 247)) Then
                                Hedar.Ydot_old_CH1MV = 247
                            End If
                            If Hedar.Ydot_old_CH1MV < 0 Then
                                Hedar.Ydot_old_CH1MV = 0
                            End If
                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1MVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH1MVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH1MV

                            ' Cleared after the first device with CH1 MV enabled, like the other
                            ' restart flags.
                            Hedar.restartflg3 = False
                            If TraceExMV1(i) < ALM2 Then
                                TraceExMV1(i) += 1
                            End If

                        End If
                    End If
                    'CH1_MV2処理
                    If Hedar.CH1MV2Check(i) = 1 Then
                        'リスタートフラグ処理
                        If Hedar.restartflg4 = False Then
                            ' The second CH1 MV trace uses its own array pair. X3/Y3 hold the
                            ' previous point and X4/Y4 the current one, in place of the X1/Y1 and
                            ' X2/Y2 pairs the other traces use.
                            Hedar.Dt4(i) = Hedar.MakeTextdata(i, 120)
                            '最大最小設定処理
                            If Hedar.MAXscal < Hedar.Dt4(i) Then
                                Hedar.Ydot4 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt4(i) Then
                                    Hedar.Ydot4 = 247
                                Else
                                    Hedar.Ydot4 = ((Hedar.MAXscal - Hedar.Dt4(i))) / Hedar.Scaldot_Y
                                    If Hedar.Ydot4 > 247 Then Hedar.Ydot4 = 247
                                End If
                            End If
                            ' This is the same X as every other trace at this tick.
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1MVX4(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH1MVY4(i, Hedar.Dotcount) = Hedar.Ydot4

                            If Not Hedar.Dotcount = 0 Then  '最初は無視

                                'ログ登録した機器かどうか
                                If Hedar.Power_flg(i) = False And Hedar.readdataset_updateMV2(i) = True And
                                   Hedar.TracePowerAcessflg(i) = 1 Then

                                    ' TraceExMV2, updateNo_MV2 and readdataset_updateMV2 are
                                    ' shared with the CH2 MV trace below, which also reads
                                    ' MakeTextdata index 120. When both traces are enabled for a
                                    ' device, TraceExMV2 advances twice per tick.
                                    If TraceExMV2(i) < ALM2 Then
                                        TraceExMV2(i) += 1
                                    End If
                                    ' The join runs from X3/Y3 at Dotcount - 1 to X4/Y4 at
                                    ' Dotcount and is drawn in the colour held in CH1MV2co.
                                    If Hedar.updateNo_MV2(i) >= dotcanmeno And TraceExMV2(i) >= 2 Then
                                        '起動ignor
                                        DrawSegment(g,
                                                              Hedar.CH1MV2co(i),
                                                              Hedar.CH1MVX3(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1MVY3(i, Hedar.Dotcount - 1),
                                                              Hedar.CH1MVX4(i, Hedar.Dotcount),
                                                              Hedar.CH1MVY4(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg4(i, Hedar.Dotcount) = False
                                    Else
                                        ' No zero-length mark is drawn for this trace when the
                                        ' gate fails.
                                        Hedar.Dotcount_flg4(i, Hedar.Dotcount) = True
                                    End If
                                    '既に描画されていればfalseとしておく
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg4(i, Hedar.Dotcount) = True


                                End If
                            End If
                            ' X3/Y3 receive the current point so the next MV2 join starts from it.
                            Hedar.CH1MVX3(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH1MVY3(i, Hedar.Dotcount) = Hedar.Ydot4
                        Else
                            '再スタート処理
                            Hedar.Chart_Old_CH1MV2 = Hedar.MakeTextdata(i, 120)
                            ' The restart start point goes into X3/Y3, matching the pair the
                            ' normal path reads as the previous point.
                            Hedar.Ydot_old_CH1MV2 = (Hedar.MAXscal - Hedar.Chart_Old_CH1MV2) / Hedar.Scaldot_Y
                            If ((Hedar.Ydot_old_CH1MV2 >= 247)) Then
                                Hedar.Ydot_old_CH1MV2 = 247
                            End If
                            If Hedar.Ydot_old_CH1MV2 < 0 Then
                                Hedar.Ydot_old_CH1MV2 = 0
                            End If
                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH1MVX3(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH1MVY3(i, Hedar.Dotcount) = Hedar.Ydot_old_CH1MV2

                            ' Cleared after the first device with CH1 MV2 enabled.
                            Hedar.restartflg4 = False
                            If TraceExMV2(i) < ALM2 Then
                                TraceExMV2(i) += 1
                            End If

                        End If
                    End If
                    'CH2_PV処理
                    If Hedar.CH2PVCheck(i) = 1 Then
                        'リスタートフラグ処理

                        If Hedar.restartflg5 = False Then
                            ' CH2 readings are passed through Val before scaling, while the CH1
                            ' readings above are assigned directly.
                            Hedar.Dt5(i) = Val(Hedar.MakeTextdata(i, 119))

                            '最大最小設定処理
                            If Hedar.MAXscal < Hedar.Dt5(i) Then
                                Hedar.Ydot5 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt5(i) Then
                                    ' CH2 PV uses bit &H200 of the CH2 status word the same way
                                    ' CH1 PV uses its own: at or below MINscal with the bit set,
                                    ' the point goes to the top row.
                                    If (Hedar.MonCH2STATUS(i) And &H200) = &H200 Then
                                        Hedar.Ydot5 = 0
                                    Else
                                        Hedar.Ydot5 = 247
                                    End If
                                Else
                                    ' For example, MAXscal 50, reading 10 and Scaldot_Y 0.2 give
                                    ' (50 - 10) / 0.2 = 200.
                                    Hedar.Ydot5 = ((Hedar.MAXscal - Hedar.Dt5(i))) / Hedar.Scaldot_Y
                                    If Hedar.Ydot5 > 247 Then Hedar.Ydot5 = 247
                                End If
                            End If
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH2PVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH2PVY2(i, Hedar.Dotcount) = Hedar.Ydot5

                            If Not Hedar.Dotcount = 0 Then  '最初は無視

                                'ログ登録した機器かどうか
                                If Hedar.Power_flg(i) = False And Hedar.readdataset_updatePV2(i) = True And
                                   Hedar.TracePowerAcessflg(i) = 1 Then

                                    ' This counter is separate from TraceExPV1, so the two PV
                                    ' traces of a device warm up independently.
                                    If TraceExPV2(i) < ALM2 Then
                                        TraceExPV2(i) += 1
                                    End If

                                    ' This is the same gate as CH1 PV: dotcanmeno updates and two
                                    ' counted ticks before a joined line.
                                    If Hedar.updateNo_PV2(i) >= dotcanmeno And TraceExPV2(i) >= 2 Then
                                        '起動ignor
                                        DrawSegment(g,
                                                              Hedar.CH2PVco(i),
                                                              Hedar.CH2PVX1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH2PVY1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH2PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2PVY2(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg5(i, Hedar.Dotcount) = False
                                    Else
                                        ' A zero-length mark at the current point, as for CH1 PV,
                                        ' while the trace is still warming up.
                                        DrawSegment(g,
                                                              Hedar.CH2PVco(i),
                                                              Hedar.CH2PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2PVY2(i, Hedar.Dotcount),
                                                              Hedar.CH2PVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2PVY2(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg5(i, Hedar.Dotcount) = True
                                    End If
                                    '  既に描画されていればfalseとしておく
                                    If Hedar.updateNo_PV2(i) > 0 Then
                                        ' pv2Data is filled only when updateNo_PV2 is positive,
                                        ' mirroring pv1Data.
                                        pv2Data(i, Hedar.Dotcount) = Hedar.Dt5(i)
                                    End If
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg5(i, Hedar.Dotcount) = True


                                End If
                            End If
                            ' This is the next tick's start point for the CH2 PV line.
                            Hedar.CH2PVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH2PVY1(i, Hedar.Dotcount) = Hedar.Ydot5

                        Else
                            '連続データ処理
                            Hedar.Chart_Old_CH2PV = Val(Hedar.MakeTextdata(i, 119))
                            ' Unlike the other restart paths, CH2 PV applies the full range test,
                            ' including the &H200 status bit, instead of only clamping the result
                            ' to 0..247.
                            Hedar.Ydot_old_CH2PV = (Hedar.MAXscal - Hedar.Chart_Old_CH2PV) / Hedar.Scaldot_Y

                            'PVデータが範囲外の場合は表示しない
                            If Hedar.MAXscal < Hedar.Chart_Old_CH2PV Then
                                Hedar.Ydot_old_CH2PV = 0
                            Else
                                If Hedar.MINscal >= Hedar.Chart_Old_CH2PV Then
                                    If (Hedar.MonCH2STATUS(i) And &H200) = &H200 Then
                                        Hedar.Ydot_old_CH2PV = 0
                                    Else
                                        Hedar.Ydot_old_CH2PV = 247
                                    End If
                                Else
                                    Hedar.Ydot_old_CH2PV = (Hedar.MAXscal - Hedar.Chart_Old_CH2PV) / Hedar.Scaldot_Y
                                    If Hedar.Ydot_old_CH2PV > 247 Then Hedar.Ydot_old_CH2PV = 247
                                End If
                            End If

                            ' The restart X is the current column, so the first joined CH2 PV line
                            ' after a restart spans one step.
                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく


                            Hedar.CH2PVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH2PVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH2PV
                            ' Cleared after the first device with CH2 PV enabled in this pass.
                            Hedar.restartflg5 = False
                            If TraceExPV2(i) < ALM2 Then
                                TraceExPV2(i) += 1
                            End If

                        End If
                    End If
                    'CH2_SV処理
                    If Hedar.CH2SVCheck(i) = 1 Then
                        'リスタートフラグ処理
                        If Hedar.restartflg6 = False Then
                            ' CH2 SV follows the CH1 SV rules: no status-bit check below MINscal,
                            ' and no buffering of the raw value.
                            Hedar.Dt6(i) = Val(Hedar.MakeTextdata(i, 121))
                            '最大最小設定処理
                            If Hedar.MAXscal < Hedar.Dt6(i) Then
                                Hedar.Ydot6 = 0
                            Else
                                If Hedar.MINscal >= Hedar.Dt6(i) Then
                                    Hedar.Ydot6 = 247
                                Else
                                    ' For example, MAXscal 100, reading 90 and Scaldot_Y 0.5 give
                                    ' row 20.
                                    Hedar.Ydot6 = ((Hedar.MAXscal - Hedar.Dt6(i))) / Hedar.Scaldot_Y
                                    If Hedar.Ydot6 > 247 Then Hedar.Ydot6 = 247
                                End If
                            End If
                            Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH2SVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                            Hedar.CH2SVY2(i, Hedar.Dotcount) = Hedar.Ydot6
                            If Not Hedar.Dotcount = 0 Then  '最初は無視

                                'ログ登録した機器かどうか
                                If Hedar.Power_flg(i) = False And Hedar.readdataset_updateSV2(i) = True And
                                    Hedar.TracePowerAcessflg(i) = 1 Then

                                    ' This counter is kept separate from the CH1 SV counter.
                                    If TraceExSV2(i) < ALM2 Then
                                        TraceExSV2(i) += 1
                                    End If
                                    If Hedar.updateNo_SV2(i) >= dotcanmeno And TraceExSV2(i) >= 2 Then
                                        '起動ignor
                                        DrawSegment(g,
                                                              Hedar.CH2SVco(i),
                                                              Hedar.CH2SVX1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH2SVY1(i, Hedar.Dotcount - 1),
                                                              Hedar.CH2SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2SVY2(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg6(i, Hedar.Dotcount) = False
                                    Else
                                        ' Like the PV traces, CH2 SV marks a not-yet-joined point
                                        ' with a zero-length segment.
                                        DrawSegment(g,
                                                              Hedar.CH2SVco(i),
                                                              Hedar.CH2SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2SVY2(i, Hedar.Dotcount),
                                                              Hedar.CH2SVX2(i, Hedar.Dotcount),
                                                              Hedar.CH2SVY2(i, Hedar.Dotcount))
                                        Hedar.Dotcount_flg6(i, Hedar.Dotcount) = True
                                    End If
                                Else
                                    '接続していないか設定が異なる場合は描画しない
                                    Hedar.Dotcount_flg6(i, Hedar.Dotcount) = True


                                End If
                            End If
                            ' The current point becomes the start of the next CH2 SV line.
                            Hedar.CH2SVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                            Hedar.CH2SVY1(i, Hedar.Dotcount) = Hedar.Ydot6
                        Else
                            '連続データ処理
                            Hedar.Chart_Old_CH2SV = Val(Hedar.MakeTextdata(i, 121))

                            ' The restart value is clamped to 0..247 by the two checks below.
                            Hedar.Ydot_old_CH2SV = (Hedar.MAXscal - Hedar.Chart_Old_CH2SV) / Hedar.Scaldot_Y

                            If ((Hedar.Ydot_old_CH2SV >= 247)) Then
                                Hedar.Ydot_old_CH2SV = 247
                            End If

                            If Hedar.Ydot_old_CH2SV < 0 Then
                                Hedar.Ydot_old_CH2SV = 0
                            End If

                            Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                            Hedar.CH2SVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                            Hedar.CH2SVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH2SV
                            ' Cleared after the first device with CH2 SV enabled.
                            Hedar.restartflg6 = False

                            If TraceExSV2(i) < ALM2 Then
                                TraceExSV2(i) += 1
                            End If
                        End If
                    End If

                    'CH2処理
                    If (Hedar.MonINBLK1(i) And &H1) = 0 And (Hedar.MonINBLK1(i) And &H2) = 0 And (Hedar.MonINBLK1(i) And &H4) = &H4 Then
                    Else
                        'CH2_MV処理
                        If Hedar.CH2MVCheck(i) = 1 Then
                            'リスタートフラグ処理
                            If Hedar.restartflg7 = False Then
                                ' CH2 MV is skipped for this tick when bits &H1 and &H2 of
                                ' MonINBLK1 are both clear and bit &H4 is set. Values &H4 and &HC
                                ' skip it, while &H5 and &H6 do not. When skipped, its flag stays
                                ' True from the loop head and its X1/Y1 at this index are not
                                ' written.
                                Hedar.Dt7(i) = Val(Hedar.MakeTextdata(i, 120))
                                ' mv2Data is written on every normal-path tick, before range and
                                ' connection tests, like mv1Data.
                                mv2Data(i, Hedar.Dotcount) = Hedar.Dt7(i)


                                '最大最小設定処理
                                If Hedar.MAXscal < Hedar.Dt7(i) Then
                                    Hedar.Ydot7 = 0
                                Else
                                    If Hedar.MINscal >= Hedar.Dt7(i) Then
                                        Hedar.Ydot7 = 247
                                    Else
                                        ' For example, MAXscal 100, reading 20 and Scaldot_Y 0.5
                                        ' give row 160.
                                        Hedar.Ydot7 = ((Hedar.MAXscal - Hedar.Dt7(i))) / Hedar.Scaldot_Y
                                        If Hedar.Ydot7 > 247 Then Hedar.Ydot7 = 247
                                    End If
                                End If
                                Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                                Hedar.CH2MVX2(i, Hedar.Dotcount) = Hedar.Xcount_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                                Hedar.CH2MVY2(i, Hedar.Dotcount) = Hedar.Ydot7

                                If Not Hedar.Dotcount = 0 Then  '最初は無視

                                    'ログ登録した機器かどうか
                                    If Hedar.Power_flg(i) = False And Hedar.readdataset_updateMV2(i) = True And
                                        Hedar.TracePowerAcessflg(i) = 1 Then

                                        ' This is the counter shared with the CH1 MV2 trace above.
                                        If TraceExMV2(i) < ALM2 Then
                                            TraceExMV2(i) += 1
                                        End If
                                        ' The gate reads the shared updateNo_MV2, so CH1 MV2 and
                                        ' CH2 MV pass or fail this test together on a tick.
                                        If Hedar.updateNo_MV2(i) >= dotcanmeno And TraceExMV2(i) >= 2 Then
                                            '起動ignor
                                            DrawSegment(g,
                                                                  Hedar.CH2MVco(i),
                                                                  Hedar.CH2MVX1(i, Hedar.Dotcount - 1),
                                                                  Hedar.CH2MVY1(i, Hedar.Dotcount - 1),
                                                                  Hedar.CH2MVX2(i, Hedar.Dotcount),
                                                                  Hedar.CH2MVY2(i, Hedar.Dotcount))
                                            Hedar.Dotcount_flg7(i, Hedar.Dotcount) = False
                                        Else
                                            ' No zero-length mark is drawn for this trace when the
                                            ' gate fails.
                                            Hedar.Dotcount_flg7(i, Hedar.Dotcount) = True
                                        End If
                                    Else
                                        '接続していないか設定が異なる場合は描画しない
                                        Hedar.Dotcount_flg7(i, Hedar.Dotcount) = True


                                    End If
                                End If
                                ' The point is stored for the next CH2 MV join even when nothing
                                ' was drawn.
                                Hedar.CH2MVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                                Hedar.CH2MVY1(i, Hedar.Dotcount) = Hedar.Ydot7

                            Else
                                '連続データ処理
                                Hedar.Chart_Old_CH2MV = Val(Hedar.MakeTextdata(i, 120))
                                ' The restart value is clamped to 0..247 by the checks below.
                                Hedar.Ydot_old_CH2MV = (Hedar.MAXscal - Hedar.Chart_Old_CH2MV) / Hedar.Scaldot_Y

                                If ((Hedar.Ydot_old_CH2MV >= 247)) Then
                                    Hedar.Ydot_old_CH2MV = 247
                                End If
                                If Hedar.Ydot_old_CH2MV < 0 Then
                                    Hedar.Ydot_old_CH2MV = 0
                                End If

                                Hedar.Xcount_old = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく

                                Hedar.CH2MVX1(i, Hedar.Dotcount) = Hedar.Xcount_old
                                Hedar.CH2MVY1(i, Hedar.Dotcount) = Hedar.Ydot_old_CH2MV
                                ' Cleared after the first device with CH2 MV enabled.
                                Hedar.restartflg7 = False
                                ' This shared counter is also advanced by the CH1 MV2 restart
                                ' path.
                                If TraceExMV2(i) < ALM2 Then
                                    TraceExMV2(i) += 1
                                End If

                            End If
                        End If
                    End If
                    ' Cleared for every device that passed the Devicechk test, even when none of
                    ' its traces is enabled.
                    Traceerrflg(i) = False

                Else

                    If i = 0 Then
                        i = i
                    End If
                    '接続していないか設定が異なる場合は直前の座標だと思われそれに重ならない位置にする
                    '以降同様
                    Traceerrflg(i) = True


                    ' For a device that is not traced, every X array is moved to the current
                    ' column. When tracing resumes, its join from Dotcount - 1 then starts one
                    ' step back rather than further left. The Y arrays at this index keep what
                    ' they held.
                    Hedar.Xcount_X = Hedar.Xcount * Hedar.Scaldot_X 'X軸の値をスケールに合わせた分掛けて含んでおく
                    Hedar.CH1PVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1PVX2(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1SVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1SVX2(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1MVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1MVX2(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1MVX3(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH1MVX4(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2PVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2PVX2(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2SVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2SVX2(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2MVX1(i, Hedar.Dotcount) = Hedar.Xcount_X
                    Hedar.CH2MVX2(i, Hedar.Dotcount) = Hedar.Xcount_X


                    ' Setting every flag True marks that no trace of this device has a joined
                    ' segment at this index.
                    Hedar.Dotcount_flg1(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg2(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg3(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg4(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg5(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg6(i, Hedar.Dotcount) = True
                    Hedar.Dotcount_flg7(i, Hedar.Dotcount) = True
                End If
            Next i
        Else
            ' Reached once Xcount has reached the maximum width. Tracing and both time flags are
            ' switched off before TraceSet runs, and Dotcount and Xcount are not changed here.
            Hedar.TraceStartflg = False
            Hedar.timeflg1 = False
            Hedar.timeflg2 = False

            '画面初期化
            TraceSet()
            ' The logging reset runs only when CkbSynchro2 is ticked and logging was started.
            ' LogStartflg is cleared first, so a repeat call that lands here again does not run
            ' LoggingSet a second time.
            If CkbSynchro2.Checked = True And Hedar.LogStartflg = True Then
                Hedar.LogStartflg = False
                '画面初期化
                LoggingSet()
            End If

        End If
        ' The Graphics from CreateGraphics is released on this normal exit, and Exit Sub keeps the
        ' normal path from falling into the handler.
        g.Dispose()
        Exit Sub

TraceErr:
        ' Error 75 is the runtime path/file access error and shows msg054. Error 9, subscript out
        ' of range, ends the call with no message. Any other error shows msg055.
        If Err.Number = 75 Then
            ' LogErrflg stays True while the modal box is open, so any call reaching the handler
            ' meanwhile shows no second box. It is cleared once the user closes the box.
            If Hedar.LogErrflg = False Then
                Hedar.LogErrflg = True
                MsgBox(My.Resources.msg054, MsgBoxStyle.OkOnly)
                Hedar.LogErrflg = False
            End If
        ElseIf Err.Number = 9 Then

        Else
            If Hedar.LogErrflg = False Then
                Hedar.LogErrflg = True
                MsgBox(My.Resources.msg055, MsgBoxStyle.OkOnly)
                Hedar.LogErrflg = False
            End If
        End If
        ' Disposed here as well, because the jump into the handler skips the Dispose on the normal
        ' path.
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one trend segment in the given colour with a pen of its own, disposed once drawn.
    ''' </summary>
    Private Sub DrawSegment(ByVal g As Graphics, ByVal co As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        ' A new pen per segment picks up the colour stored for that trace at the moment of
        ' drawing. Using disposes it even if DrawLine throws, and the error then reaches Trace's
        ' handler.
        Using linePen As New Pen(co)
            g.DrawLine(linePen, x1, y1, x2, y2)
        End Using
    End Sub


End Class
