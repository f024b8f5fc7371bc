' Refreshes one tab page of the monitoring grid DataGridView1 from per-device monitor arrays that
' live elsewhere in the form. For each device index on the current tab (tabNo2), MainDispSet picks
' a grid row and writes the channel name and a status message. It then fills the value cells and
' the output, alarm, HB, loop and column-6 lamps from status bit fields, following the ChannelNo
' case. ChannelNo 1 and 2 give each device one row for that channel, while ChannelNo 3 gives each
' device two rows, channel 1 above channel 2, with alternating shading. The AlmEnaFlg result of
' the message step decides whether channel 2 data is drawn, and devices whose Devicechk is 0 or -1
' get blank or error rows instead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class MainDisp
	Inherits System.Windows.Forms.Form
#Region "Display Set"

	''' <summary>
	''' Takes no parameters. It reads ChannelNo, tabNo2 and the Mon*, setdata, Devicechk, DiffFlg
	''' and RD_VER_number arrays, and writes cell values and styles of DataGridView1. Every live
	''' device calls DispMax once before its own cells are filled.
	''' </summary>
	Private Sub MainDispSet()
		' Two stripe colours indexed by device parity (i Mod 2). In two-row mode both rows of one
		' device share a shade and neighbouring devices alternate: device 6 uses White and device
		' 7 uses WhiteSmoke.
		Dim BC(1) As System.Drawing.Color
		Dim Mgstr As String
		Dim i As Integer
		Dim c As Short
		Dim ItmBuff As Integer
		Dim ItmBuff2 As Integer
		Dim Max As Integer
		' Per-device result of the message step. When True, ChannelNo 2 and 3 skip or blank the
		' channel 2 cells. Its 0 to 94 bound matches the exit at device 94 at the bottom of the
		' loop.
		Dim AlmEnaFlg(94) As Boolean

		BC(0) = Color.White
		BC(1) = Color.WhiteSmoke

		' ItmBuff2 is the number of devices per tab: ALM2 in two-row mode and 20 otherwise. The
		' same ALM2 value also serves as a grid column index further down, so changing it moves
		' both.
		If ChannelNo = 3 Then
			ItmBuff2 = ALM2
		Else
			ItmBuff2 = 20
		End If

		' Walks the devices of the current tab. With 20 per tab and tabNo2 = 2, i runs from 40 to
		' 59 and lands on rows 0 to 19.
		For i = 0 + ItmBuff2 * tabNo2 To (ItmBuff2 - 1) + ItmBuff2 * tabNo2
			' Re-armed on every pass. A run-time error jumps to FuncEnd, whose Resume Next
			' continues after the failing statement, so one bad cell write skips just that write
			' and the loop carries on.
			On Error GoTo FuncEnd

			' Reset for each device so that column 1 is emptied when none of the message
			' conditions below match.
			Mgstr = Nothing
			' Works out the grid row of the device's first line. In two-row mode the offset within
			' the tab is doubled, so the k-th device of the tab owns rows 2k and 2k+1. Max is the
			' matching upper bound for the name check below.
			If ChannelNo = 3 Then
				ItmBuff = (i Mod ItmBuff2) * 2
				Max = 98
			Else
				ItmBuff = (i Mod ItmBuff2)
				Max = 95
			End If
			With Me.DataGridView1
				' Holds for every i the loop produces when tabNo2 is non-negative, since i lies
				' between ItmBuff2 * tabNo2 and ItmBuff2 * tabNo2 + ItmBuff2 - 1.
				If tabNo2 = Fix(i / ItmBuff2) Then


					' A name is written for every device state except 0, so error devices (-1)
					' keep their name in column 0.
					If Devicechk(i) <> 0 Then

						' The name index works out to i in both modes, because in two-row mode
						' ItmBuff \ 2 undoes the doubling (2k \ 2 = k). The bound test compares
						' the tab base plus the doubled offset with 98 there, and the base plus
						' the plain offset with 95 otherwise. The second row's name cell is
						' emptied.
						If ItmBuff2 * tabNo2 + ItmBuff <= Max Then
							If ChannelNo = 3 Then   'Ver5.7
								.Rows(ItmBuff).Cells(0).Value = Chname(ItmBuff2 * tabNo2 + ItmBuff \ 2)
								.Rows(ItmBuff + 1).Cells(0).Value = ""
							Else
								.Rows(ItmBuff).Cells(0).Value = Chname(ItmBuff2 * tabNo2 + ItmBuff)
							End If
						End If

					End If
					' Only Devicechk 1 or 2 gets live data; 0 and -1 fall through to the Else
					' branch near the end of the loop.
					If Devicechk(i) = 1 Or Devicechk(i) = 2 Then


						' The checks below run in a fixed order, and each match overwrites Mgstr
						' and sets or clears AlmEnaFlg, so the last match decides both. Example:
						' MonCNTBLK1 = 1 and MonINBLK1 = 4 first matches the msg390 check (flag
						' True), then msg399 (flag False), then the combined check. The result is
						' the text msg399 + ", " + msg390 with the flag False.
						AlmEnaFlg(i) = False
						If (MonSETTYPE(i) And &H4S) = 0 And (MonSETTYPE(i) And &H8S) = &H8S Then
							Mgstr = My.Resources.msg416
							AlmEnaFlg(i) = True
						End If

						' &H8000S is the Short with only its top bit set, so this tests the sign
						' bit of MonOPUSE.
						If (MonOPUSE(i) And &H8000S) = &H8000S Then
							Mgstr = My.Resources.msg417
							AlmEnaFlg(i) = True
						End If

						If (MonCNTBLK1(i) And 1) = 1 And (MonCNTBLK1(i) And 2) = 0 Then
							Mgstr = My.Resources.msg390
							AlmEnaFlg(i) = True
						End If


						' Unlike the earlier checks this one clears AlmEnaFlg, so channel 2 cells
						' stay active even if an earlier check had set it.
						If (MonINBLK1(i) And 1) = 0 And (MonINBLK1(i) And 2) = 0 And (MonINBLK1(i) And 4) = 4 Then
							Mgstr = My.Resources.msg399
							AlmEnaFlg(i) = False
						End If

						' Both previous conditions at once. It sits after them so the joined text
						' replaces either single message.
						If (MonCNTBLK1(i) And 1) = 1 And (MonCNTBLK1(i) And 2) = 0 And ((MonINBLK1(i) And 1) = 0 And (MonINBLK1(i) And 2) = 0 And (MonINBLK1(i) And 4) = 4) Then
							Mgstr = My.Resources.msg399 + ", " + My.Resources.msg390
							AlmEnaFlg(i) = False
						End If

						' setdata(i, 81) picks one of four messages (30, 31, 34, 32). Any other
						' value keeps the earlier Mgstr while the flag still turns True.
						If (MonINBLK2(i) And 1) = 0 And (MonINBLK2(i) And 2) = 0 And (MonINBLK2(i) And 4) = 4 Then
							Select Case setdata(i, 81)
								Case 30
									Mgstr = My.Resources.msg391
								Case 31
									Mgstr = My.Resources.msg392
								Case 34
									Mgstr = My.Resources.msg393
								Case 32
									Mgstr = My.Resources.msg394
							End Select
							AlmEnaFlg(i) = True
						End If

						' Same pattern, keyed on setdata(i, 51) with cases 0 to 2. Another value
						' keeps the earlier text but still sets the flag.
						If (MonOUTBLK2(i) And 1) = 1 Then

							Select Case setdata(i, 51)
								Case 0
									Mgstr = My.Resources.msg401

								Case 1
									Mgstr = My.Resources.msg402

								Case 2
									Mgstr = My.Resources.msg403

							End Select
							AlmEnaFlg(i) = True

						End If

						' Column 1 receives whichever message matched last, or Nothing if none
						' did.
						.Rows(ItmBuff).Cells(1).Value = Mgstr

						' Two-row mode shades both rows of the device with its parity colour;
						' single-row modes use plain white for columns 0 and 1.
						If ChannelNo = 3 Then  'Ver5.7
							.Rows(ItmBuff).Cells(0).Style.BackColor = BC(i Mod 2)
							.Rows(ItmBuff).Cells(1).Style.BackColor = BC(i Mod 2)
							.Rows(ItmBuff + 1).Cells(0).Style.BackColor = BC(i Mod 2)
							.Rows(ItmBuff + 1).Cells(1).Style.BackColor = BC(i Mod 2)
						Else

							.Rows(ItmBuff).Cells(0).Style.BackColor = Color.White
							.Rows(ItmBuff).Cells(1).Style.BackColor = Color.White

						End If

						If ChannelNo <> 2 Then
							If (MonCH1STATUS(i) And 1) = 1 Then
								.Rows(ItmBuff).Cells(4).Style.BackColor = co7
							Else
								If ChannelNo = 3 Then  'Ver5.7
									.Rows(ItmBuff).Cells(4).Style.BackColor = BC(i Mod 2)
								Else
									.Rows(ItmBuff).Cells(4).Style.BackColor = Color.White
								End If

							End If
						End If
						' Each case fills the value and lamp columns. Cases 1 and 2 read the
						' channel 1 or channel 2 arrays into row ItmBuff. Case 3 writes channel 1
						' to row ItmBuff and channel 2 to row ItmBuff + 1.
						Select Case ChannelNo
							Case 1

								' DispMax receives the device index as a Short before the rest of
								' this row is set.
								Call DispMax(CShort(i))
								' MonCH1STATUS2 bit 16 or MonCH1STATUS bit 512 lights UP with co1
								' and turns the value cell into a red dashed placeholder;
								' otherwise UP goes white.
								If (MonCH1STATUS2(i) And 16) = 16 Then
									.Rows(ItmBuff).Cells(UP).Style.BackColor = co1
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----"

								ElseIf (MonCH1STATUS(i) And 512) = 512 Then '2013/02/17 Ver5.6
									.Rows(ItmBuff).Cells(UP).Style.BackColor = co1
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----"
								Else
									.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
								End If
								' The lower lamp is checked after the upper one. Its bit-32 branch
								' also whitens UP, so with bits 16 and 32 both set only DOWN stays
								' lit. The bit-1024 branch leaves UP as the upper check left it.
								If (MonCH1STATUS2(i) And 32) = 32 Then
									.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2

									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----"


								ElseIf (MonCH1STATUS(i) And 1024) = 1024 Then  '2013/02/17 Ver5.6
									.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2

									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----"
								Else
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White

								End If


								' A real value appears only when all four limit bits are clear;
								' any one of them keeps the dashes written above.
								If (MonCH1STATUS(i) And 512) <> 512 And (MonCH1STATUS(i) And 1024) <> 1024 And (MonCH1STATUS2(i) And 16) <> 16 And (MonCH1STATUS2(i) And 32) <> 32 Then
									.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
									' When DiffFlg(i, 1) is set, the second present value is shown
									' with its own limits, text code 118 and chocolate colour.
									' Otherwise the first value is shown with code 112 in fuchsia.
									' A value above the high limit or below the low limit shows
									' dashes instead of text.
									If DiffFlg(i, 1) Then
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Chocolate
										If (MonCH1PV2(i) > CH1PVSHHigh_lim) Or (MonCH1PV2(i) < CH1PVSHLow_lim) Then
											.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

										Else

											.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 118)  'デバイス種別依存(PVデータ) Ver5.7
										End If

									Else
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Fuchsia
										If (MonCH1PV(i) > CH1PVHigh_lim) Or (MonCH1PV(i) < CH1PVLow_lim) Then
											.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

										Else

											.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 112) 'デバイス種別依存(PVデータ) Ver5.6

										End If

									End If

								End If


								' Column 3 gets its text from MakeTextdata code 114 and is drawn
								' green on white further down.
								.Rows(ItmBuff).Cells(3).Value = MakeTextdata(i, 114)
								' With MonCNTBLK1 bit 1 set and bit 2 clear, two output lamps are
								' shown: OUT1 follows MonCH1STATUS bit 1 and OUT2 follows
								' MonCH2STATUS bit 1, both in co8. Otherwise column 4 is a single
								' OUT lamp and column 5 is blanked and whitened.
								If (MonCNTBLK1(i) And 1) = 1 And (MonCNTBLK1(i) And 2) = 0 Then
									.Rows(ItmBuff).Cells(4).Value = "OUT1" 'VER3.4
									.Rows(ItmBuff).Cells(5).Value = "OUT2" 'VER3.4
									If (MonCH1STATUS(i) And 1) = 1 Then
										.Rows(ItmBuff).Cells(4).Style.BackColor = co8
									Else
										.Rows(ItmBuff).Cells(4).Style.BackColor = Color.White
									End If

									If (MonCH2STATUS(i) And 1) = 1 Then
										.Rows(ItmBuff).Cells(5).Style.BackColor = co8
									Else
										.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White
									End If
								Else
									.Rows(ItmBuff).Cells(4).Value = "OUT" 'VER3.4
									.Rows(ItmBuff).Cells(5).Value = ""
									'Ver5.3 OutPut2 Flash Data Delete
									.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White
									If (MonCH1STATUS(i) And 1) = 1 Then 'VER3.6
										.Rows(ItmBuff).Cells(4).Style.BackColor = co8
									Else
										.Rows(ItmBuff).Cells(4).Style.BackColor = Color.White
									End If


								End If

								' With RD_VER_number below 3 there is one alarm lamp, in column 9,
								' from MonCH1STATUS bit 4, and ALM2 to ALM4 are forced white. From
								' 3 up, MonCH1STATUS2 bits 1, 2, 4 and 8 drive columns 9, ALM2,
								' ALM3 and ALM4.
								If RD_VER_number(i) < 3 Then

									If (MonCH1STATUS(i) And 4) = 4 Then
										.Rows(ItmBuff).Cells(9).Style.BackColor = co4

									Else
										.Rows(ItmBuff).Cells(9).Style.BackColor = Color.White
									End If

									.Rows(ItmBuff).Cells(ALM2).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(ALM3).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(ALM4).Style.BackColor = Color.White


								Else

									If (MonCH1STATUS2(i) And 1) = 1 Then
										.Rows(ItmBuff).Cells(9).Style.BackColor = co4

									Else
										.Rows(ItmBuff).Cells(9).Style.BackColor = Color.White
									End If

									If (MonCH1STATUS2(i) And 2) = 2 Then
										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = co4

									Else
										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = Color.White
									End If

									If (MonCH1STATUS2(i) And 4) = 4 Then
										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = co4

									Else
										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = Color.White
									End If

									If (MonCH1STATUS2(i) And 8) = 8 Then
										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = co4

									Else
										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = Color.White
									End If

								End If

								' RD_VER_number 1 gets a single HB lamp from MonCH1STATUS bit 128
								' with column 8 empty. Any other value gets HB1 and HB2 lamps from
								' bits 32 and 64.
								If RD_VER_number(i) = 1 Then
									.Rows(ItmBuff).Cells(7).Value = "HB"
									.Rows(ItmBuff).Cells(8).Value = ""


									If (MonCH1STATUS(i) And 128) = 128 Then
										.Rows(ItmBuff).Cells(7).Style.BackColor = co3

										.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
									Else
										.Rows(ItmBuff).Cells(7).Style.BackColor = Color.White

										.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
									End If

								Else

									.Rows(ItmBuff).Cells(7).Value = "HB1"
									.Rows(ItmBuff).Cells(8).Value = "HB2"

									If (MonCH1STATUS(i) And 32) = 32 Then
										.Rows(ItmBuff).Cells(7).Style.BackColor = co3

									Else
										.Rows(ItmBuff).Cells(7).Style.BackColor = Color.White
									End If

									If (MonCH1STATUS(i) And 64) = 64 Then
										.Rows(ItmBuff).Cells(8).Style.BackColor = co3

									Else
										.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
									End If

								End If

								' The xLOOP lamp follows bit 256 in co5, and column 6 follows bit
								' 8192 in co6.
								If (MonCH1STATUS(i) And 256) = 256 Then
									.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = co5
								Else
									.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = Color.White
								End If

								If (MonCH1STATUS(i) And 8192) = 8192 Then
									.Rows(ItmBuff).Cells(6).Style.BackColor = co6
								Else
									.Rows(ItmBuff).Cells(6).Style.BackColor = Color.White
								End If

								.Rows(ItmBuff).Cells(3).Style.ForeColor = Color.Green
								.Rows(ItmBuff).Cells(3).Style.BackColor = Color.White

							' Channel 2 on one row, with the same layout as case 1 but reading the
							' MonCH2 arrays and text codes 125, 119 and 121. Everything after
							' DispMax depends on AlmEnaFlg being False.
							Case 2

								Call DispMax(CShort(i))
								If Not (AlmEnaFlg(i)) Then
									' Unlike case 1, the lower-lamp branch here does not whiten
									' UP, so bits 16 and 32 together light both lamps.
									If (MonCH2STATUS2(i) And 16) = 16 Then

										.Rows(ItmBuff).Cells(UP).Style.BackColor = co1

										.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff).Cells(2).Value = "-----"

									ElseIf (MonCH2STATUS(i) And 512) = 512 Then '2013/02/17 Ver5.6

										.Rows(ItmBuff).Cells(UP).Style.BackColor = co1
										.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff).Cells(2).Value = "-----"

									Else
										.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
									End If

									If (MonCH2STATUS2(i) And 32) = 32 Then
										.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2
										.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff).Cells(2).Value = "-----"
									ElseIf (MonCH2STATUS(i) And 1024) = 1024 Then '2013/02/17 Ver5.6

										.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2
										.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff).Cells(2).Value = "-----"
									Else
										.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White

									End If
									If (MonCH2STATUS(i) And 512) <> 512 And (MonCH2STATUS(i) And 1024) <> 1024 And (MonCH2STATUS2(i) And 16) <> 16 And (MonCH2STATUS2(i) And 32) <> 32 Then
										.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
										.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White

										.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White
										If DiffFlg(i, 2) Then
											.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Chocolate
											If (MonCH2PV2(i) > CH2PVSHHigh_lim) Or (MonCH2PV2(i) < CH2PVSHLow_lim) Then
												.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

											Else

												.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 125) 'デバイス種別依存(PVデータ) Ver5.7

											End If

										Else
											.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Fuchsia
											If (MonCH2PV(i) > CH2PVHigh_lim) Or (MonCH2PV(i) < CH2PVLow_lim) Then
												.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

											Else

												.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 119) 'デバイス種別依存(PVデータ) Ver5.6

											End If

										End If

									End If

									.Rows(ItmBuff).Cells(3).Value = MakeTextdata(i, 121)
									' In the two-output layout only column 5 is coloured here,
									' from MonCH2STATUS bit 1. In the single-output layout that
									' same bit drives column 4.
									If (MonCNTBLK1(i) And 1) = 1 And (MonCNTBLK1(i) And 2) = 0 Then

										.Rows(ItmBuff).Cells(4).Value = "OUT1"
										.Rows(ItmBuff).Cells(5).Value = "OUT2"

										If (MonCH2STATUS(i) And 1) = 1 Then
											.Rows(ItmBuff).Cells(5).Style.BackColor = co8
										Else
											.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White
										End If
									Else
										.Rows(ItmBuff).Cells(4).Value = "OUT"
										.Rows(ItmBuff).Cells(5).Value = ""
										.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White

										If (MonCH2STATUS(i) And 1) = 1 Then
											.Rows(ItmBuff).Cells(4).Style.BackColor = co8
										Else
											.Rows(ItmBuff).Cells(4).Style.BackColor = Color.White
										End If
									End If

									If RD_VER_number(i) < 3 Then

										If (MonCH2STATUS(i) And 4) = 4 Then
											.Rows(ItmBuff).Cells(9).Style.BackColor = co4

										Else
											.Rows(ItmBuff).Cells(9).Style.BackColor = Color.White
										End If

										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = Color.White

										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = Color.White

										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = Color.White


									Else

										If (MonCH2STATUS2(i) And 1) = 1 Then
											.Rows(ItmBuff).Cells(9).Style.BackColor = co4

										Else
											.Rows(ItmBuff).Cells(9).Style.BackColor = Color.White
										End If

										If (MonCH2STATUS2(i) And 2) = 2 Then
											.Rows(ItmBuff).Cells(ALM2).Style.BackColor = co4

										Else
											.Rows(ItmBuff).Cells(ALM2).Style.BackColor = Color.White
										End If

										If (MonCH2STATUS2(i) And 4) = 4 Then
											.Rows(ItmBuff).Cells(ALM3).Style.BackColor = co4

										Else
											.Rows(ItmBuff).Cells(ALM3).Style.BackColor = Color.White
										End If

										If (MonCH2STATUS2(i) And 8) = 8 Then
											.Rows(ItmBuff).Cells(ALM4).Style.BackColor = co4

										Else
											.Rows(ItmBuff).Cells(ALM4).Style.BackColor = Color.White
										End If

									End If


									If RD_VER_number(i) = 1 Then

										.Rows(ItmBuff).Cells(7).Value = "HB"
										.Rows(ItmBuff).Cells(8).Value = ""

										If (MonCH2STATUS(i) And 128) = 128 Then
											.Rows(ItmBuff).Cells(7).Style.BackColor = co3
											.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
										Else
											.Rows(ItmBuff).Cells(7).Style.BackColor = Color.White
											.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
										End If

									Else

										.Rows(ItmBuff).Cells(7).Value = "HB1"
										.Rows(ItmBuff).Cells(8).Value = "HB2"

										If (MonCH2STATUS(i) And 32) = 32 Then
											.Rows(ItmBuff).Cells(7).Style.BackColor = co3
										Else
											.Rows(ItmBuff).Cells(7).Style.BackColor = Color.White
										End If

										If (MonCH2STATUS(i) And 64) = 64 Then
											.Rows(ItmBuff).Cells(8).Style.BackColor = co3
										Else
											.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White
										End If

									End If

									If (MonCH2STATUS(i) And 256) = 256 Then
										.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = co5
									Else
										.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = Color.White
									End If

									If (MonCH2STATUS(i) And 8192) = 8192 Then
										.Rows(ItmBuff).Cells(6).Style.BackColor = co6
									Else
										.Rows(ItmBuff).Cells(6).Style.BackColor = Color.White
									End If

									.Rows(ItmBuff).Cells(3).Style.ForeColor = Color.Green
									.Rows(ItmBuff).Cells(3).Style.BackColor = Color.White
								Else

									' AlmEnaFlg is True here: the value and setting text are
									' cleared and every lamp column returns to white, so colours
									' from an earlier refresh do not remain.
									.Rows(ItmBuff).Cells(2).Value = ""
									.Rows(ItmBuff).Cells(UP).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(2).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(3).Value = ""

									.Rows(ItmBuff).Cells(3).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(5).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(4).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(9).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(ALM2).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(ALM3).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(ALM4).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(7).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(8).Style.BackColor = Color.White

									.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = Color.White
									.Rows(ItmBuff).Cells(6).Style.BackColor = Color.White

								End If
							' Row ItmBuff carries channel 1 and row ItmBuff + 1 carries channel 2.
							' Every plain background uses BC(i Mod 2) instead of white, so both
							' rows keep the device's stripe.
							Case 3

								Call DispMax(CShort(i))    '上下限値 表示処理
								If (MonCH1STATUS2(i) And 16) = 16 Then
									.Rows(ItmBuff).Cells(UP).Style.BackColor = co1
									.Rows(ItmBuff).Cells(2).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7
								ElseIf (MonCH1STATUS(i) And 512) = 512 Then '2013/02/17 Ver5.6
									.Rows(ItmBuff).Cells(UP).Style.BackColor = co1
									.Rows(ItmBuff).Cells(2).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7
								Else
									.Rows(ItmBuff).Cells(UP).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5 Up Lamp

								End If
								' As in case 1 the lower check runs after the upper one, but here
								' its bit-32 branch does not reset UP.
								If (MonCH1STATUS2(i) And 32) = 32 Then
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2

									.Rows(ItmBuff).Cells(2).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7


								ElseIf (MonCH1STATUS(i) And 1024) = 1024 Then  '2013/02/17 Ver5.6
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = co2

									.Rows(ItmBuff).Cells(2).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Red
									.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7


								Else
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5 Down lamp

								End If


								' With no limit bit set, both lamps and the value cell return to
								' the stripe colour. The value text is then chosen by DiffFlg(i,
								' 1) as in case 1, with the text colour applied after the text.
								If (MonCH1STATUS(i) And 512) <> 512 And (MonCH1STATUS(i) And 1024) <> 1024 And (MonCH1STATUS2(i) And 16) <> 16 And (MonCH1STATUS2(i) And 32) <> 32 Then

									.Rows(ItmBuff).Cells(UP).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5
									.Rows(ItmBuff).Cells(DOWN).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5
									.Rows(ItmBuff).Cells(2).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5
									If DiffFlg(i, 1) Then
										If (MonCH1PV2(i) > CH1PVSHHigh_lim) Or (MonCH1PV2(i) < CH1PVSHLow_lim) Then
											.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

										Else
											.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 118)  'デバイス種別依存(PVデータ) Ver5.6
										End If
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Chocolate
									Else
										If (MonCH1PV(i) > CH1PVHigh_lim) Or (MonCH1PV(i) < CH1PVLow_lim) Then
											.Rows(ItmBuff).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

										Else
											.Rows(ItmBuff).Cells(2).Value = MakeTextdata(i, 112) 'デバイス種別依存(PVデータ) Ver5.6
										End If
										.Rows(ItmBuff).Cells(2).Style.ForeColor = Color.Fuchsia
									End If
								End If

								' The channel 1 setting text (code 114) always goes to the upper
								' row; the channel 2 block that follows depends on AlmEnaFlg.
								.Rows(ItmBuff).Cells(3).Value = MakeTextdata(i, 114)
								'Ver5.5
								If Not (AlmEnaFlg(i)) Then
									' Reached only when AlmEnaFlg(i) is False. Channel 2 limit
									' lamps and value go to row ItmBuff + 1, in the same order and
									' with the same codes (125, 119, 121) as case 2.
									If (MonCH2STATUS2(i) And 16) = 16 Then

										.Rows(ItmBuff + 1).Cells(UP).Style.BackColor = co1
										.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

									ElseIf (MonCH2STATUS(i) And 512) = 512 Then

										.Rows(ItmBuff + 1).Cells(UP).Style.BackColor = co1
										.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

									Else
										.Rows(ItmBuff + 1).Cells(UP).Style.BackColor = BC(i Mod 2)  'Ver5.1.3.5 Up Lamp
									End If

									If (MonCH2STATUS2(i) And 32) = 32 Then
										.Rows(ItmBuff + 1).Cells(DOWN).Style.BackColor = co2
										.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7
									ElseIf (MonCH2STATUS(i) And 1024) = 1024 Then
										.Rows(ItmBuff + 1).Cells(DOWN).Style.BackColor = co2
										.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Red
										.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7
									Else
										.Rows(ItmBuff + 1).Cells(DOWN).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5 Down lamp
									End If
									If (MonCH2STATUS(i) And 512) <> 512 And (MonCH2STATUS(i) And 1024) <> 1024 And (MonCH2STATUS2(i) And 16) <> 16 And (MonCH2STATUS2(i) And 32) <> 32 Then
										.Rows(ItmBuff + 1).Cells(UP).Style.BackColor = BC(i Mod 2) 'Ver5.1.3.5
										.Rows(ItmBuff + 1).Cells(DOWN).Style.BackColor = BC(i Mod 2)  'Ver5.1.3.5
										.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2) 'デバイス種別依存(PVデータ) Ver5.6
										If DiffFlg(i, 2) Then
											.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Chocolate
											If (MonCH2PV2(i) > CH2PVSHHigh_lim) Or (MonCH2PV2(i) < CH2PVSHLow_lim) Then
												.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

											Else
												.Rows(ItmBuff + 1).Cells(2).Value = MakeTextdata(i, 125)  'デバイス種別依存(PVデータ) Ver5.7

											End If

										Else
											.Rows(ItmBuff + 1).Cells(2).Style.ForeColor = Color.Fuchsia
											If (MonCH2PV(i) > CH2PVHigh_lim) Or (MonCH2PV(i) < CH2PVLow_lim) Then
												.Rows(ItmBuff + 1).Cells(2).Value = "-----" 'デバイス種別依存(PVデータ) Ver5.7

											Else
												.Rows(ItmBuff + 1).Cells(2).Value = MakeTextdata(i, 119) 'デバイス種別依存(PVデータ) Ver5.6

											End If

										End If

									End If

									.Rows(ItmBuff + 1).Cells(3).Value = MakeTextdata(i, 121)

								Else

									' AlmEnaFlg is True: the lamp and value backgrounds of the
									' lower row revert to the stripe and its column 3 text is
									' cleared.
									.Rows(ItmBuff + 1).Cells(UP).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff + 1).Cells(DOWN).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff + 1).Cells(2).Style.BackColor = BC(i Mod 2)


									.Rows(ItmBuff + 1).Cells(3).Value = ""


								End If


								' Output labels go to both rows. In the two-output layout the
								' channel 2 bit 1 lamp is drawn in the upper row's column 5. In
								' the single-output layout each row's column 4 shows its own
								' channel's bit 1 in co8.
								If (MonCNTBLK1(i) And 1) = 1 And (MonCNTBLK1(i) And 2) = 0 Then        'Ver5.7
									.Rows(ItmBuff).Cells(4).Value = "OUT1" 'VER3.4
									.Rows(ItmBuff).Cells(5).Value = "OUT2" 'VER3.4
									.Rows(ItmBuff + 1).Cells(4).Value = "OUT1" 'VER5.7
									.Rows(ItmBuff + 1).Cells(5).Value = "OUT2" 'VER5.7

									If (MonCH1STATUS(i) And 1) = 1 Then 'VER3.6
										.Rows(ItmBuff).Cells(4).Style.BackColor = co8
									Else
										.Rows(ItmBuff).Cells(4).Style.BackColor = BC(i Mod 2)
									End If

									If (MonCH2STATUS(i) And 1) = 1 Then
										.Rows(ItmBuff + 1).Cells(5).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(5).Style.BackColor = co8
									Else
										.Rows(ItmBuff + 1).Cells(4).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(5).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(5).Style.BackColor = BC(i Mod 2)
									End If
								Else
									.Rows(ItmBuff).Cells(4).Value = "OUT"       'Ver5.7
									.Rows(ItmBuff).Cells(5).Value = ""

									.Rows(ItmBuff + 1).Cells(4).Value = "OUT"       'Ver5.7
									.Rows(ItmBuff + 1).Cells(5).Value = ""

									'Ver5.4.3
									.Rows(ItmBuff).Cells(5).Style.BackColor = BC(i Mod 2)
									.Rows(ItmBuff + 1).Cells(5).Style.BackColor = BC(i Mod 2)

									If (MonCH1STATUS(i) And 1) = 1 Then 'VER3.6
										.Rows(ItmBuff).Cells(4).Style.BackColor = co8
									Else
										.Rows(ItmBuff).Cells(4).Style.BackColor = BC(i Mod 2)
									End If

									If (MonCH2STATUS(i) And 1) = 1 Then
										.Rows(ItmBuff + 1).Cells(4).Style.BackColor = co8
									Else
										.Rows(ItmBuff + 1).Cells(4).Style.BackColor = BC(i Mod 2)
									End If
								End If


								' Alarm lamps follow the same version split as case 1. The lower
								' row uses the MonCH2 bits and is lit only while AlmEnaFlg is
								' False; otherwise it is reset to the stripe.
								If RD_VER_number(i) < 3 Then
									If (MonCH1STATUS(i) And 4) = 4 Then
										.Rows(ItmBuff).Cells(9).Style.BackColor = co4
									Else
										.Rows(ItmBuff).Cells(9).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = BC(i Mod 2)

									End If

									' The second-row alarm lamp lights when MonCH2STATUS bit 4 is
									' set and AlmEnaFlg is False.
									If ((MonCH2STATUS(i) And 4) = 4) And Not AlmEnaFlg(i) Then
										.Rows(ItmBuff + 1).Cells(9).Style.BackColor = co4
									Else
										.Rows(ItmBuff + 1).Cells(9).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM3).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM4).Style.BackColor = BC(i Mod 2)

									End If
								Else

									If (MonCH1STATUS2(i) And 1) = 1 Then
										.Rows(ItmBuff).Cells(9).Style.BackColor = co4
									Else
										.Rows(ItmBuff).Cells(9).Style.BackColor = BC(i Mod 2)
									End If

									If (MonCH1STATUS2(i) And 2) = 2 Then
										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = co4
									Else
										.Rows(ItmBuff).Cells(ALM2).Style.BackColor = BC(i Mod 2)
									End If
									If (MonCH1STATUS2(i) And 4) = 4 Then
										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = co4
									Else
										.Rows(ItmBuff).Cells(ALM3).Style.BackColor = BC(i Mod 2)
									End If

									If (MonCH1STATUS2(i) And 8) = 8 Then
										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = co4
									Else
										.Rows(ItmBuff).Cells(ALM4).Style.BackColor = BC(i Mod 2)
									End If

									If Not (AlmEnaFlg(i)) Then
										If (MonCH2STATUS2(i) And 1) = 1 Then
											.Rows(ItmBuff + 1).Cells(9).Style.BackColor = co4
										Else
											.Rows(ItmBuff + 1).Cells(9).Style.BackColor = BC(i Mod 2)
										End If

										If (MonCH2STATUS2(i) And 2) = 2 Then
											.Rows(ItmBuff + 1).Cells(ALM2).Style.BackColor = co4
										Else
											.Rows(ItmBuff + 1).Cells(ALM2).Style.BackColor = BC(i Mod 2)
										End If
										If (MonCH2STATUS2(i) And 4) = 4 Then
											.Rows(ItmBuff + 1).Cells(ALM3).Style.BackColor = co4
										Else
											.Rows(ItmBuff + 1).Cells(ALM3).Style.BackColor = BC(i Mod 2)
										End If

										If (MonCH2STATUS2(i) And 8) = 8 Then
											.Rows(ItmBuff + 1).Cells(ALM4).Style.BackColor = co4
										Else
											.Rows(ItmBuff + 1).Cells(ALM4).Style.BackColor = BC(i Mod 2)
										End If

									Else

										.Rows(ItmBuff + 1).Cells(9).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM2).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM3).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(ALM4).Style.BackColor = BC(i Mod 2)

									End If

								End If
								' HB labels go to both rows. Lamp colours follow MonCH1STATUS on
								' the upper row and MonCH2STATUS on the lower row, the lower one
								' only while AlmEnaFlg is False.
								If RD_VER_number(i) = 1 Then
									.Rows(ItmBuff).Cells(7).Value = "HB"
									.Rows(ItmBuff).Cells(8).Value = ""

									.Rows(ItmBuff + 1).Cells(7).Value = "HB"
									.Rows(ItmBuff + 1).Cells(8).Value = ""

									If (MonCH1STATUS(i) And 128) = 128 Then
										.Rows(ItmBuff).Cells(7).Style.BackColor = co3
									Else
										.Rows(ItmBuff).Cells(7).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff).Cells(8).Style.BackColor = BC(i Mod 2)
									End If

									If ((MonCH2STATUS(i) And 128) = 128) And Not AlmEnaFlg(i) Then
										.Rows(ItmBuff + 1).Cells(7).Style.BackColor = co3
									Else
										.Rows(ItmBuff + 1).Cells(7).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(8).Style.BackColor = BC(i Mod 2)
									End If

								Else
									.Rows(ItmBuff).Cells(7).Value = "HB1"
									.Rows(ItmBuff).Cells(8).Value = "HB2"


									.Rows(ItmBuff + 1).Cells(7).Value = "HB1"
									.Rows(ItmBuff + 1).Cells(8).Value = "HB2"

									If (MonCH1STATUS(i) And 32) = 32 Then
										.Rows(ItmBuff).Cells(7).Style.BackColor = co3
									Else
										.Rows(ItmBuff).Cells(7).Style.BackColor = BC(i Mod 2)
									End If

									If (MonCH1STATUS(i) And 64) = 64 Then
										.Rows(ItmBuff).Cells(8).Style.BackColor = co3
									Else
										.Rows(ItmBuff).Cells(8).Style.BackColor = BC(i Mod 2)
									End If

									If Not (AlmEnaFlg(i)) Then
										If (MonCH2STATUS(i) And 32) = 32 Then
											.Rows(ItmBuff + 1).Cells(7).Style.BackColor = co3
										Else
											.Rows(ItmBuff + 1).Cells(7).Style.BackColor = BC(i Mod 2)
										End If

										If (MonCH2STATUS(i) And 64) = 64 Then
											.Rows(ItmBuff + 1).Cells(8).Style.BackColor = co3
										Else
											.Rows(ItmBuff + 1).Cells(8).Style.BackColor = BC(i Mod 2)
										End If

									Else

										.Rows(ItmBuff + 1).Cells(7).Style.BackColor = BC(i Mod 2)
										.Rows(ItmBuff + 1).Cells(8).Style.BackColor = BC(i Mod 2)


									End If

								End If

								' The xLOOP lamp (bit 256, co5) and column 6 (bit 8192, co6) are
								' set per row, with the lower row again gated by AlmEnaFlg.
								If (MonCH1STATUS(i) And 256) = 256 Then
									.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = co5
								Else
									.Rows(ItmBuff).Cells(xLOOP).Style.BackColor = BC(i Mod 2)
								End If
								If ((MonCH2STATUS(i) And 256) = 256) And Not AlmEnaFlg(i) Then
									.Rows(ItmBuff + 1).Cells(xLOOP).Style.BackColor = co5
								Else
									.Rows(ItmBuff + 1).Cells(xLOOP).Style.BackColor = BC(i Mod 2)
								End If

								If (MonCH1STATUS(i) And 8192) = 8192 Then
									.Rows(ItmBuff).Cells(6).Style.BackColor = co6
								Else
									.Rows(ItmBuff).Cells(6).Style.BackColor = BC(i Mod 2)
								End If
								If ((MonCH2STATUS(i) And 8192) = 8192) And Not AlmEnaFlg(i) Then
									.Rows(ItmBuff + 1).Cells(6).Style.BackColor = co6
								Else
									.Rows(ItmBuff + 1).Cells(6).Style.BackColor = BC(i Mod 2)
								End If

								' Column 3 text is drawn green on the stripe colour in both rows.
								.Rows(ItmBuff).Cells(3).Style.ForeColor = Color.Green
								.Rows(ItmBuff + 1).Cells(3).Style.ForeColor = Color.Green
								.Rows(ItmBuff).Cells(3).Style.BackColor = BC(i Mod 2)
								.Rows(ItmBuff + 1).Cells(3).Style.BackColor = BC(i Mod 2)
						End Select
					Else

						' For Devicechk -1, column 1 shows the Errmsg001 resource text and the
						' value and setting text are cleared. Columns 0 to DOWN go black on co9,
						' on both rows in two-row mode, while the name written earlier in column 0
						' stays.
						If Devicechk(i) = -1 Then

							.Rows(ItmBuff).Cells(1).Value = My.Resources.Errmsg001
							.Rows(ItmBuff).Cells(2).Value = ""
							.Rows(ItmBuff).Cells(3).Value = ""

							If ChannelNo = 3 Then
								.Rows(ItmBuff + 1).Cells(2).Value = ""
								.Rows(ItmBuff + 1).Cells(3).Value = ""
							End If
							For c = 0 To DOWN
								.Rows(ItmBuff).Cells(c).Style.ForeColor = Color.Black
								.Rows(ItmBuff).Cells(c).Style.BackColor = co9
								If ChannelNo = 3 Then
									.Rows(ItmBuff + 1).Cells(c).Style.ForeColor = Color.Black
									.Rows(ItmBuff + 1).Cells(c).Style.BackColor = co9
								End If
							Next c
						ElseIf Devicechk(i) = 0 Then
							' For Devicechk 0, default OUT1/OUT2 and HB1/HB2 labels are written to
							' rows ItmBuff and ItmBuff + 1 in every mode. Columns 0 to 3 are
							' emptied and columns 0 to DOWN are reset to the background.
							.Rows(ItmBuff).Cells(4).Value = "OUT1" 'VER3.4
							.Rows(ItmBuff).Cells(5).Value = "OUT2" 'VER3.4

							.Rows(ItmBuff + 1).Cells(4).Value = "OUT1" 'VER5.7
							.Rows(ItmBuff + 1).Cells(5).Value = "OUT2" 'VER5.7
							.Rows(ItmBuff).Cells(7).Value = "HB1"
							.Rows(ItmBuff).Cells(8).Value = "HB2"


							.Rows(ItmBuff + 1).Cells(7).Value = "HB1"
							.Rows(ItmBuff + 1).Cells(8).Value = "HB2"

							.Rows(ItmBuff).Cells(0).Value = "" 'Ver5.1.3.8
							.Rows(ItmBuff).Cells(1).Value = "" 'Ver5.1.3.8
							.Rows(ItmBuff).Cells(2).Value = "" 'Ver5.1.3.8
							.Rows(ItmBuff).Cells(3).Value = "" 'Ver5.1.3.8

							If ChannelNo = 3 Then
								.Rows(ItmBuff + 1).Cells(0).Value = "" 'Ver5.1.3.8
								.Rows(ItmBuff + 1).Cells(1).Value = "" 'Ver5.1.3.8
								.Rows(ItmBuff + 1).Cells(2).Value = "" 'Ver5.1.3.8
								.Rows(ItmBuff + 1).Cells(3).Value = "" 'Ver5.1.3.8

								' Odd devices get WhiteSmoke and even ones White, the same result
								' that BC(i Mod 2) gives elsewhere.
								If i Mod 2 = 1 Then
									For c = 0 To DOWN


										.Rows(ItmBuff).Cells(c).Style.BackColor = Color.WhiteSmoke
										.Rows(ItmBuff + 1).Cells(c).Style.BackColor = Color.WhiteSmoke


									Next c
								Else
									For c = 0 To DOWN

										.Rows(ItmBuff).Cells(c).Style.BackColor = Color.White
										.Rows(ItmBuff + 1).Cells(c).Style.BackColor = Color.White

									Next c
								End If
							Else
								For c = 0 To DOWN

									.Rows(ItmBuff).Cells(c).Style.BackColor = Color.White


								Next c
							End If
						End If
					End If
				End If
				' Stops after device 94 even when the tab's range goes further. With 20 per tab
				' and tabNo2 = 4, devices 80 to 94 are drawn and the sub returns.
				If i = 94 Then Exit Sub
			End With
		Next i

		' Normal exit, which keeps the end of the loop from running into the error handler below.
		Exit Sub
FuncEnd:
		' Returns to the statement after the one that raised the error, still inside the loop, so
		' work continues on the same device.
		Resume Next

	End Sub


#End Region

End Class
