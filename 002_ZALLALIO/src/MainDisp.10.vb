' Refreshes the main form's live view of the selected channel, SelCh, from the monitored status,
' PV, MV and option bit arrays. It covers PV/SV text, the two MV progress bars, CT readings and
' the output, AT, alarm, loop and HB lamps for both channels. Bit flags and the device version in
' RD_VER_number decide which labels show and what colour they take. After MakeGroupView runs, a
' set datachangeflg triggers a one-time full redisplay of the item panels and, when loaded, the
' SubDisp_Set form. PID_Display separately shows or hides the settings rows tied to setdata
' indices 3/5/6 and 68/70/71 for a given device.
Option Strict Off
Option Explicit On
Imports ZALLALIO.Common.Common
Imports ZALLALIO.Common
Imports ZALLALIO.Common.File

Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class MainDisp
	Inherits System.Windows.Forms.Form
#Region " Windows Form f̃R[h "
	
	''' <summary>
	''' Each block below reads SelCh's entries in the Mon* arrays and writes label text, colour or
	''' visibility, so every indicator reflects the currently selected channel.
	''' </summary>
	Private Sub CHParaSet()
        
        ' On any runtime error, Err_exit resumes at the next statement, so a bad index or
        ' conversion in one block does not stop the remaining indicators from being updated.
        On Error GoTo Err_exit
        
        HEDAR.STDCom.EventsCheck = True

		'ú³Ϊζ\¦
		LblCH1PV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		' Bit &H800 of the first CH1 status word shows the off text and clears SV; the whole PV
		' and limit-lamp section is skipped, so UP1/DOWN1 keep their previous colours.
		If (MonCH1STATUS(SelCh) And &H800) = &H800 Then
			LblCH1PV.Text = "oFF  "
			LblCH1SV.Text = Nothing
		Else
			' DispMax is called only for CH1 and only when the channel is not off; the CH2 branch
			' below has no matching call.
			Call DispMax(SelCh)
            'ƶοf[^Όo
            'Upper,DownΞωζ
            If (MonCH1STATUS(SelCh) And &H200) = &H200 Or (MonCH1STATUS2(SelCh) And &H10) = &H10 Then
                ' Over-range is flagged by &H200 in the first status word or &H10 in the second;
                ' either one dashes both PV labels and turns the UP lamp red.
                LblCH1PV.Text = "----"
                LblCH12PV.Text = "----"
                Lbl_UP1.BackColor = System.Drawing.Color.Red
            Else
                Lbl_UP1.BackColor = System.Drawing.Color.White
            End If

            ' Under-range uses &H400 in the first status word or &H20 in the second, with the same
            ' effect on the DOWN lamp.
            If (MonCH1STATUS(SelCh) And &H400) = &H400 Or (MonCH1STATUS2(SelCh) And &H20) = &H20 Then
                LblCH1PV.Text = "----"
                LblCH12PV.Text = "----"
                Lbl_DOWN1.BackColor = System.Drawing.Color.Red
            Else
                Lbl_DOWN1.BackColor = System.Drawing.Color.White
            End If
            'PVΜζ\¦
            If (MonCH1STATUS(SelCh) And &H200) = 0 And (MonCH1STATUS(SelCh) And &H400) = 0 And (MonCH1STATUS2(SelCh) And &H10) = 0 And (MonCH1STATUS2(SelCh) And &H20) = 0 Then
                ' PV text appears only when all four range bits are clear and the value lies
                ' inside the inclusive limits; with limits 0..400, a PV of 401 still shows dashes
                ' even though no flag is set.
                If CH1PVHigh_lim >= MonCH1PV(SelCh) And CH1PVLow_lim <= MonCH1PV(SelCh) Then
                    LblCH1PV.Text = MakeTextdata(SelCh, 112)
                Else
                    LblCH1PV.Text = "----"
                End If
            End If

            If (MonCH1STATUS(SelCh) And &H200) = 0 And (MonCH1STATUS(SelCh) And &H400) = 0 And (MonCH1STATUS2(SelCh) And &H10) = 0 And (MonCH1STATUS2(SelCh) And &H20) = 0 Then
                ' The second PV line checks MonCH1PV2 against its own SH limit pair and is
                ' formatted through code 118 instead of 112.
                If CH1PVSHHigh_lim >= MonCH1PV2(SelCh) And CH1PVSHLow_lim <= MonCH1PV2(SelCh) Then
                    LblCH12PV.Text = MakeTextdata(SelCh, 118)
                Else
                    LblCH12PV.Text = "----"
                End If
            End If
            ' SV is refreshed whenever the channel is not off, even when both PV lines show
            ' dashes.
            LblCH1SV.Text = MakeTextdata(SelCh, 114)
		End If
        ' 2006.11.29 CH3Βγ»
        LblCH2PV.TextAlign = System.Drawing.ContentAlignment.MiddleRight

		' CH2 follows the same rules as CH1, using the CH2 arrays and limits with format codes 119
		' (PV), 125 (second PV) and 121 (SV).
		If (MonCH2STATUS(SelCh) And &H800) = &H800 Then
			LblCH2PV.Text = "oFF  "
			LblCH2SV.Text = Nothing
		Else
			'upper,down
			If (MonCH2STATUS(SelCh) And &H200) = &H200 Or (MonCH2STATUS2(SelCh) And &H10) = &H10 Then
                LblCH2PV.Text = "----"
                LblCH22PV.Text = "----"
                Lbl_UP2.BackColor = System.Drawing.Color.Red
            Else
                Lbl_UP2.BackColor = System.Drawing.Color.White
            End If

            If (MonCH2STATUS(SelCh) And &H400) = &H400 Or (MonCH2STATUS2(SelCh) And &H20) = &H20 Then
                LblCH2PV.Text = "----"
                LblCH22PV.Text = "----"
                Lbl_DOWN2.BackColor = System.Drawing.Color.Red
            Else
                Lbl_DOWN2.BackColor = System.Drawing.Color.White
            End If
            If (MonCH2STATUS(SelCh) And &H200) = 0 And (MonCH2STATUS(SelCh) And &H400) = 0 And (MonCH2STATUS2(SelCh) And &H10) = 0 And (MonCH2STATUS2(SelCh) And &H20) = 0 Then
                If CH2PVHigh_lim >= MonCH2PV(SelCh) And CH2PVLow_lim <= MonCH2PV(SelCh) Then
                    LblCH2PV.Text = MakeTextdata(SelCh, 119)
                Else
                    LblCH2PV.Text = "----"
                End If
            End If

            If (MonCH2STATUS(SelCh) And &H200) = 0 And (MonCH2STATUS(SelCh) And &H400) = 0 And (MonCH2STATUS2(SelCh) And &H10) = 0 And (MonCH2STATUS2(SelCh) And &H20) = 0 Then
                If CH2PVSHHigh_lim >= MonCH2PV2(SelCh) And CH2PVSHLow_lim <= MonCH2PV2(SelCh) Then
                    LblCH22PV.Text = MakeTextdata(SelCh, 125)
                Else
                    LblCH22PV.Text = "----"
                End If
            End If

            LblCH2SV.Text = MakeTextdata(SelCh, 121)
		End If
		
		'**************************************
		'**            @οMV           **
		'**************************************
		' 2006.11.29 CH3Βγ»
		' CH1MVp
		If ProgressBar1.Visible = False Then
			' The first bar and its scale labels are switched on if hidden; this method never
			' hides them.
			ProgressBar1.Visible = True
			Lbl_MV1_2.Visible = True
			Lbl_MV1_3.Visible = True
			Lbl_MV1_4.Visible = True
		End If
		' The bar logic below parses this text with Val, which reads only the leading number and
		' gives 0 when there is none.
		LblMV.Text = MakeTextdata(SelCh, 113)
		
		' SETTYPE bit &H20 selects strict comparisons, so exactly 100 or 0 fall through to the
		' formula; in the other mode both are clamped, to 110 and 5.
		If (MonSETTYPE(SelCh) And &H20) = &H20 Then  'CT1 CT2
			If 100# < Val(LblMV.Text) Then
				ProgressBar1.Value = 110
			ElseIf 0 > Val(LblMV.Text) Then 
				ProgressBar1.Value = 5
			Else
				' The bar value is offset by 5 to match the floor used for zero or below; for
				' example, MonMV of 500 gives 500/10+5 = 55.
				ProgressBar1.Value = CInt(MonMV(SelCh) / 10 + 5)
			End If
		Else
			If 100# <= Val(LblMV.Text) Then
				ProgressBar1.Value = 110
			ElseIf 0 >= Val(LblMV.Text) Then 
				ProgressBar1.Value = 5
			Else
				ProgressBar1.Value = CInt(MonMV(SelCh) / 10 + 5)
			End If
		End If
        ' 2006.12.01 CH3Βγ»
        If ((MonOUTBLK2(SelCh) And &H1) = &H1) Or _
           ((MonINBLK2(SelCh) And &H1) = 0 And (MonINBLK2(SelCh) And &H2) = 0 And (MonINBLK2(SelCh) And &H4) = &H4) Or _
           ((MonSETTYPE(SelCh) And &H4) = 0 And (MonSETTYPE(SelCh) And &H8) = &H8) Or _
           ((MonOPUSE(SelCh) And -32768) = -32768) Or _
           ((MonCNTBLK1(SelCh) And &H1) = 0 And (MonCNTBLK1(SelCh) And &H2) = 0) And _
           ((MonINBLK1(SelCh) And &H1) = 0 And (MonINBLK1(SelCh) And &H2) = 0 And (MonINBLK1(SelCh) And &H4) = &H4) Then
            ' Any of the Or-joined terms hides the whole second MV group. Because And binds
            ' tighter than Or, the CNTBLK1 term and the INBLK1 term form one combined term, and
            ' both must hold for it to count.
            LblMV2.Visible = False
			Label4.Visible = False
			LblMV21.Visible = False
			Lbl_MV2_2.Visible = False
			Lbl_MV2_3.Visible = False
			Lbl_MV2_4.Visible = False
			ProgressBar2.Visible = False
		Else
			LblMV2.Visible = True
			Label4.Visible = True
			LblMV21.Visible = True
			Lbl_MV2_2.Visible = True
			Lbl_MV2_3.Visible = True
			Lbl_MV2_4.Visible = True
			ProgressBar2.Visible = True
		End If
		
		' CH1MVp
		LblMV2.Text = MakeTextdata(SelCh, 120)
		
		' The second bar uses SETTYPE bit &H80 for strict mode. Val("") is 0, so empty text
		' reaches the "" test and gets 5 in this branch; the non-strict branch already catches it
		' with 0 >= 0.
		If (MonSETTYPE(SelCh) And &H80) = &H80 Then  'CT1 CT2
			If 100# < Val(LblMV2.Text) Then
				ProgressBar2.Value = 110
			ElseIf 0 > Val(LblMV2.Text) Then 
				ProgressBar2.Value = 5
			ElseIf LblMV2.Text = "" Then 
				ProgressBar2.Value = 5
			Else
				' The second bar uses the same scale, applied to MonMV2; for example, 1000 gives
				' 105.
				ProgressBar2.Value = CInt(MonMV2(SelCh) / 10 + 5)
			End If
		Else
			If 100# <= Val(LblMV2.Text) Then
				ProgressBar2.Value = 110
			ElseIf 0 >= Val(LblMV2.Text) Then 
				ProgressBar2.Value = 5
			ElseIf LblMV2.Text = "" Then 
				ProgressBar2.Value = 5
			Else
				ProgressBar2.Value = CInt(MonMV2(SelCh) / 10 + 5)
			End If
		End If

        ' CH1 CT
        If (MonOPUSE(SelCh) And &H1) = &H1 Then
            ' OPUSE &H1 enables the CH1 CT readout. &H4 adds the second reading (code 117), while
            ' &H2 does not change what is written. With &H1 clear, the six CT labels are only
            ' hidden here.
            If (MonOPUSE(SelCh) And &H2) = 0 And (MonOPUSE(SelCh) And &H4) = 0 Then
                Lbl_CH1CT1.Text = MakeTextdata(SelCh, 116)
            ElseIf (MonOPUSE(SelCh) And &H2) = &H2 And (MonOPUSE(SelCh) And &H4) = 0 Then
                Lbl_CH1CT1.Text = MakeTextdata(SelCh, 116)
            ElseIf (MonOPUSE(SelCh) And &H2) = 0 And (MonOPUSE(SelCh) And &H4) = &H4 Then
                Lbl_CH1CT1.Text = MakeTextdata(SelCh, 116)
                Lbl_CH1CT2.Text = MakeTextdata(SelCh, 117)
            ElseIf (MonOPUSE(SelCh) And &H2) = &H2 And (MonOPUSE(SelCh) And &H4) = &H4 Then
                Lbl_CH1CT1.Text = MakeTextdata(SelCh, 116)
                Lbl_CH1CT2.Text = MakeTextdata(SelCh, 117)
            End If
        Else
            Lbl_CH1CT1.Visible = False
            Lbl_CH1CT1_1.Visible = False
            Lbl_CH1CT1_2.Visible = False
            Lbl_CH1CT2.Visible = False
            Lbl_CH1CT2_1.Visible = False
            Lbl_CH1CT2_2.Visible = False
        End If
        ' CH2 CT
        If (MonOPUSE(SelCh) And &H8) = &H8 Then
            ' The CH2 CT readout uses OPUSE bits &H8 (enable), &H10 and &H20 (second reading),
            ' with codes 123 and 124.
            If (MonOPUSE(SelCh) And &H10) = 0 And (MonOPUSE(SelCh) And &H20) = 0 Then
                Lbl_CH2CT1.Text = MakeTextdata(SelCh, 123)
            ElseIf (MonOPUSE(SelCh) And &H10) = &H10 And (MonOPUSE(SelCh) And &H20) = 0 Then
                Lbl_CH2CT1.Text = MakeTextdata(SelCh, 123)
            ElseIf (MonOPUSE(SelCh) And &H10) = 0 And (MonOPUSE(SelCh) And &H20) = &H20 Then
                Lbl_CH2CT1.Text = MakeTextdata(SelCh, 123)
                Lbl_CH2CT2.Text = MakeTextdata(SelCh, 124)
            ElseIf (MonOPUSE(SelCh) And &H10) = &H10 And (MonOPUSE(SelCh) And &H20) = &H20 Then
                Lbl_CH2CT1.Text = MakeTextdata(SelCh, 123)
                Lbl_CH2CT2.Text = MakeTextdata(SelCh, 124)
            End If
        Else
            Lbl_CH2CT1.Visible = False
            Lbl_CH2CT1_1.Visible = False
            Lbl_CH2CT1_2.Visible = False
            Lbl_CH2CT2.Visible = False
            Lbl_CH2CT2_1.Visible = False
            Lbl_CH2CT2_2.Visible = False
        End If
		
		'**************************************
		'**            hΠ{^           **
		'**************************************
        ' CH1
        If (MonCH1STATUS(SelCh) And &H1) = &H1 Then
            ' Status bit &H1 lights the CH1 output lamp green; CH2 uses yellow below.
            Lbl_OUT1.BackColor = System.Drawing.Color.Green
        Else
            Lbl_OUT1.BackColor = System.Drawing.Color.White
        End If

        ' 2006.08.26 CH3Βγ»
        ' CH2
        If ((MonOUTBLK2(SelCh) And &H1) = &H1) Or _
           ((MonINBLK2(SelCh) And &H1) = 0 And (MonINBLK2(SelCh) And &H2) = 0 And (MonINBLK2(SelCh) And &H4) = &H4) Or _
           ((MonSETTYPE(SelCh) And &H4) = 0 And (MonSETTYPE(SelCh) And &H8) = &H8) Or _
           ((MonOPUSE(SelCh) And -32768) = -32768) Or _
           ((MonCNTBLK1(SelCh) And &H1) = 0 And (MonCNTBLK1(SelCh) And &H2) = 0) And _
           ((MonINBLK1(SelCh) And &H1) = 0 And (MonINBLK1(SelCh) And &H2) = 0 And (MonINBLK1(SelCh) And &H4) = &H4) Then

            ' This is the same compound condition that hides the second MV group, so Lbl_OUT2
            ' disappears together with it.
            Lbl_OUT2.Visible = False
        Else
			Lbl_OUT2.Visible = True
            If (MonCH2STATUS(SelCh) And &H1) = &H1 Then
                Lbl_OUT2.BackColor = System.Drawing.Color.Yellow
            Else
                Lbl_OUT2.BackColor = System.Drawing.Color.White
			End If
		End If
		
		'**************************************
		'**             ALMpς            **
        '**************************************
        ' 2006.12.01 CH3Βγ»
        ' CH1
        If (MonCH1STATUS(SelCh) And &H2000) = &H2000 Then
            ' Status bit &H2000 colours the AT lamp yellow. Visibility and text are set afterwards
            ' from setdata, so a lamp hidden there keeps this colour.
            Lbl_AT1.BackColor = System.Drawing.Color.Yellow
        Else
            Lbl_AT1.BackColor = System.Drawing.Color.White
        End If
        ' CH2
        If (MonCH2STATUS(SelCh) And &H2000) = &H2000 Then
            Lbl_AT2.BackColor = System.Drawing.Color.Yellow
        Else
            Lbl_AT2.BackColor = System.Drawing.Color.White
        End If
        ' ATLmττ\¦sTChnh
        If setdata(SelCh, 3) <> 0 And setdata(SelCh, 5) <> 0 And setdata(SelCh, 6) <> 0 Then '2006.11.21
            ' setdata 3 must be nonzero. With 5 and 6 both nonzero the lamp shows "AT"; with 5
            ' zero it shows "AR". For example, 3=1, 5=0, 6=2 gives "AR", while 5 nonzero with 6
            ' zero hides the lamp.
            Lbl_AT1.Visible = True
            Lbl_AT1.Text = "AT"
        ElseIf setdata(SelCh, 3) <> 0 And setdata(SelCh, 5) = 0 And setdata(SelCh, 6) <> 0 Then
            Lbl_AT1.Visible = True
            Lbl_AT1.Text = "AR"
        ElseIf setdata(SelCh, 3) <> 0 And setdata(SelCh, 5) = 0 And setdata(SelCh, 6) = 0 Then
            Lbl_AT1.Visible = True
            Lbl_AT1.Text = "AR"
        Else
            Lbl_AT1.Visible = False
            Lbl_AT1.Text = ""
        End If
        ' CH2
        If setdata(SelCh, 68) <> 0 And setdata(SelCh, 70) <> 0 And setdata(SelCh, 71) <> 0 Then '2006.11.21
            ' CH2 applies the same rule to setdata 68, 70 and 71.
            Lbl_AT2.Visible = True
            Lbl_AT2.Text = "AT"
        ElseIf setdata(SelCh, 68) <> 0 And setdata(SelCh, 70) = 0 And setdata(SelCh, 71) <> 0 Then
            Lbl_AT2.Visible = True
            Lbl_AT2.Text = "AR"
        ElseIf setdata(SelCh, 68) <> 0 And setdata(SelCh, 70) = 0 And setdata(SelCh, 71) = 0 Then
            Lbl_AT2.Visible = True
            Lbl_AT2.Text = "AR"
        Else
            Lbl_AT2.Visible = False
            Lbl_AT2.Text = ""
        End If

        ' Below version 3, each channel has one alarm lamp driven by bit &H4 of its first status
        ' word. From version 3 up, bits &H1 to &H8 of the second status word drive four lamps per
        ' channel.
        If RD_VER_number(SelCh) < 3 Then        '2006.11.20 ver2ݒuɘH
            ' 2006.12.01 CH3Βγ»
            ' CH1
            If (MonCH1STATUS(SelCh) And &H4) = &H4 Then
                Lbl_ALM1.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM1.BackColor = System.Drawing.Color.White
            End If
            ' CH2
            If (MonCH2STATUS(SelCh) And &H4) = &H4 Then
                Lbl_ALM2.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM2.BackColor = System.Drawing.Color.White
            End If
        Else    '2006.11.20 ver2ݒuɘH
            ' 2006.12.01 CH3Βγ»
            ' CH1_1
            If (MonCH1STATUS2(SelCh) And &H1) = &H1 Then
                Lbl_ALM1.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM1.BackColor = System.Drawing.Color.White
            End If
            ' CH1_2
            If (MonCH1STATUS2(SelCh) And &H2) = &H2 Then
                Lbl_ALM12.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM12.BackColor = System.Drawing.Color.White
            End If
            ' CH1_3
            If (MonCH1STATUS2(SelCh) And &H4) = &H4 Then
                Lbl_ALM13.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM13.BackColor = System.Drawing.Color.White
            End If
            ' CH1_4
            If (MonCH1STATUS2(SelCh) And &H8) = &H8 Then
                Lbl_ALM14.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM14.BackColor = System.Drawing.Color.White
            End If
            ' CH2_1
            If (MonCH2STATUS2(SelCh) And &H1) = &H1 Then
                Lbl_ALM2.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM2.BackColor = System.Drawing.Color.White
            End If
            ' CH2_2
            If (MonCH2STATUS2(SelCh) And &H2) = &H2 Then
                Lbl_ALM22.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM22.BackColor = System.Drawing.Color.White
            End If
            ' CH2_3
            If (MonCH2STATUS2(SelCh) And &H4) = &H4 Then
                Lbl_ALM23.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM23.BackColor = System.Drawing.Color.White
            End If
            ' CH2_4
            If (MonCH2STATUS2(SelCh) And &H8) = &H8 Then
                Lbl_ALM24.BackColor = System.Drawing.Color.Red
            Else
                Lbl_ALM24.BackColor = System.Drawing.Color.White
            End If

        End If
		
		'**************************************
		'**             WʖKp[h           **
		'**************************************
        ' 2006.12.01 CH3Βγ»
        ' CH1
        If (MonCH1STATUS(SelCh) And &H100) = &H100 Then
            ' Status bit &H100 colours the loop lamp red for each channel.
            Lbl_LOOP1.BackColor = System.Drawing.Color.Red
        Else
            Lbl_LOOP1.BackColor = System.Drawing.Color.White
        End If
        ' CH2
        If (MonCH2STATUS(SelCh) And &H100) = &H100 Then
            Lbl_LOOP2.BackColor = System.Drawing.Color.Red
        Else
            Lbl_LOOP2.BackColor = System.Drawing.Color.White
        End If


        ' HB switches at version 2, while the alarm lamps switch at 3, so a version-2 device gets
        ' two HB lamps but a single alarm lamp. Below 2, only the _2 lamp shows, labelled "HB" and
        ' driven by status bit &H80.
        If RD_VER_number(SelCh) < 2 Then        '2006.11.20 ver2ݒuɘH
            '2006.11.20 ver2ݒuɘH
            Lbl_HB11.Visible = False
            Lbl_HB21.Visible = False

            ' 2006.12.01 CH3Βγ»
            ' CH1 - 1-0-40-1-D29-0
            If (MonOPUSE(SelCh) And &H1) = &H1 Then
                ' 2006.12.06 lCjԂ64]p
                Lbl_HB12.Text = "HB"
                Lbl_HB12.Visible = True
                If (MonCH1STATUS(SelCh) And &H80) = &H80 Then
                    Lbl_HB12.BackColor = System.Drawing.Color.Red
                Else
                    Lbl_HB12.BackColor = System.Drawing.Color.White
                End If
            Else    ' 2006.12.06 lCjԂ64]p
                Lbl_HB12.Visible = False
            End If
            ' CH2 - 1-0-40-1-D29-3
            If (MonOPUSE(SelCh) And &H8) = &H8 Then
                ' 2006.12.06 lCjԂ64]p
                Lbl_HB22.Text = "HB"
                Lbl_HB22.Visible = True
                If (MonCH2STATUS(SelCh) And &H80) = &H80 Then
                    Lbl_HB22.BackColor = System.Drawing.Color.Red
                Else
                    Lbl_HB22.BackColor = System.Drawing.Color.White
                End If
            Else    ' 2006.12.06 lCjԂ64]p
                Lbl_HB22.Visible = False
            End If
        Else    '2006.11.20 ver2ݒuɘH
            ' 2006.12.06 lCjԂ64]p
            Lbl_HB11.Text = "HB1"
            ' From version 2 up, the _1 lamp follows status bit &H20 and the _2 lamp follows &H40.
            Lbl_HB12.Text = "HB2"
            Lbl_HB21.Text = "HB1"
            Lbl_HB22.Text = "HB2"
            ' 2006.12.01 CH3Βγ»
            ' CH1_1 - 1-0-40-1-D29-0
            If (MonOPUSE(SelCh) And &H1) = &H1 Then
                Lbl_HB11.Visible = True
                If (MonCH1STATUS(SelCh) And &H20) = &H20 Then
                    Lbl_HB11.BackColor = System.Drawing.Color.Red
                Else
                    Lbl_HB11.BackColor = System.Drawing.Color.White
                End If
                ' CH1_2
                If (MonOPUSE(SelCh) And &H4) = &H4 Then
                    ' The second CH1 HB lamp needs OPUSE &H4 in addition to &H1; the CH2
                    ' equivalents below use &H8 and &H20.
                    Lbl_HB12.Visible = True
                    If (MonCH1STATUS(SelCh) And &H40) = &H40 Then
                        Lbl_HB12.BackColor = System.Drawing.Color.Red
                    Else
                        Lbl_HB12.BackColor = System.Drawing.Color.White
                    End If
                Else
                    Lbl_HB12.Visible = False
                End If
            Else
                Lbl_HB11.Visible = False
                Lbl_HB12.Visible = False
            End If
            ' CH2_1 - 1-0-40-1-D29-3
            If (MonOPUSE(SelCh) And &H8) = &H8 Then
                Lbl_HB21.Visible = True
                If (MonCH2STATUS(SelCh) And &H20) = &H20 Then
                    Lbl_HB21.BackColor = System.Drawing.Color.Red
                Else
                    Lbl_HB21.BackColor = System.Drawing.Color.White
                End If
                ' CH2_2
                If (MonOPUSE(SelCh) And &H20) = &H20 Then
                    Lbl_HB22.Visible = True
                    If (MonCH2STATUS(SelCh) And &H40) = &H40 Then
                        Lbl_HB22.BackColor = System.Drawing.Color.Red
                    Else
                        Lbl_HB22.BackColor = System.Drawing.Color.White
                    End If
                Else
                    Lbl_HB22.Visible = False
                End If
            Else
                Lbl_HB21.Visible = False
                Lbl_HB22.Visible = False
            End If
        End If
        ' 2006.11.22 ver2ݒuɘH
        If RD_VER_number(SelCh) >= 3 Then
            ' 2006.12.01 CH3Βγ»
            If Not ((MonOPUSE(SelCh) And &H800) = &H800) And (MonOPUSE(SelCh) And &H1000) = &H1000 Then
                '       2006.11.21 Ԑ
                Lbl_ALM12.Visible = True
                ' From version 3 up: with only OPUSE &H1000 set, the _2 alarm lamps show and _3/_4
                ' are hidden; with only &H800 set, all four show; with both or neither set, the
                ' extra lamps are hidden.
                Lbl_ALM22.Visible = True
                Lbl_ALM13.Visible = False
                Lbl_ALM14.Visible = False
                Lbl_ALM23.Visible = False
                Lbl_ALM24.Visible = False
                ' 2006.12.01 CH3Βγ»
            ElseIf (MonOPUSE(SelCh) And &H800) = &H800 And Not ((MonOPUSE(SelCh) And &H1000) = &H1000) Then
                Lbl_ALM12.Visible = True
                Lbl_ALM13.Visible = True
                Lbl_ALM14.Visible = True
                Lbl_ALM22.Visible = True
                Lbl_ALM23.Visible = True
                Lbl_ALM24.Visible = True
            Else
                Lbl_ALM12.Visible = False
                Lbl_ALM13.Visible = False
                Lbl_ALM14.Visible = False
                Lbl_ALM22.Visible = False
                Lbl_ALM23.Visible = False
                Lbl_ALM24.Visible = False
            End If
        Else    '2006.11.21 Ԑ
            ' Below version 3 the extra alarm lamps stay hidden, consistent with the single-lamp
            ' alarm logic above.
            Lbl_ALM12.Visible = False
            Lbl_ALM13.Visible = False
            Lbl_ALM14.Visible = False
            Lbl_ALM22.Visible = False
            Lbl_ALM23.Visible = False
            Lbl_ALM24.Visible = False
        End If  '2006.11.21 Ԑ

        '2006.12.13
        MakeGroupView(defdsp)
        '  - Sກ񂪂A̎CHƈłCHς邽
        If datachangeflg = True Then    '2006.12.13
            ' The full redisplay runs only when datachangeflg is set, and the flag is cleared at
            ' the end, so it happens once per change rather than on every refresh.
            Call TaneiN(SelCh, LblTs, 1, LblTani, LblTani2)
            Call ItemDisplay1(SelCh)
            Call ItemDisplay3(SelCh)
            Call CH1Display()
            Call CH2Display()
            Call OtherDisplay()
            ' SubDisp_Set is refreshed only while Subdisp_SetFormLoad is true. RangesChkTest is
            ' passed SelCh3, not SelCh.
            If Subdisp_SetFormLoad Then
                SubDisp_Set.CHParaSet()
                SubDisp_Set.ScaleDisp()
                Call RangesChkTest(SelCh3)
            End If
            datachangeflg = False   '2006.12.13
            ' DoEvents lets queued window messages run after the heavy redraw before returning.
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Exit Sub keeps normal flow from falling into the error handler.
        Exit Sub

Err_exit:
        ' Resume Next continues at the statement after the one that failed.
        Resume Next
	End Sub
    ' 2006.12.24 Ǘ̂߁CHζǗpCH̐~
    ' 2006.12.09 öɌ AT/ARmFʏCܐh(Ru)CܐO(LblSets)\ݒͼC  ----Ini\ĂŎgpŖݒķޗpł̂ƂNǦC
    Public Sub PID_Display(ByVal DevNo As Integer)

        ' Row indices are one below the setdata index (setdata 3 drives row 2). A zero in setdata
        ' 3 hides the row and records False in VisibleSet so the stored state matches the labels.
        If setdata(DevNo, 3) = 0 Then
            LblSets(2).Visible = False
            Lbls(2).Visible = False
            VisibleSet(2) = False
        ElseIf (setdata(DevNo, 5) <> 0) And (setdata(DevNo, 6) <> 0) Then
            ' The text choice follows the same rule CHParaSet uses for the AT/AR lamp: msg193
            ' matches the "AT" case (5 and 6 nonzero), and msg194 matches both "AR" cases (5
            ' zero).
            LblSets(2).Visible = True
            Lbls(2).Visible = True
            LblSets(2).Text = My.Resources.msg193
            VisibleSet(2) = True
        ElseIf setdata(DevNo, 5) = 0 And setdata(DevNo, 6) <> 0 Then
            LblSets(2).Visible = True
            Lbls(2).Visible = True
            LblSets(2).Text = My.Resources.msg194
            VisibleSet(2) = True
        ElseIf setdata(DevNo, 5) = 0 And setdata(DevNo, 6) = 0 Then
            LblSets(2).Visible = True
            Lbls(2).Visible = True
            LblSets(2).Text = My.Resources.msg194
            VisibleSet(2) = True
        ElseIf (setdata(DevNo, 5) <> 0) And (setdata(DevNo, 6) = 0) Then
            ' With 5 nonzero and 6 zero, the row is hidden, just as the lamp is hidden in
            ' CHParaSet.
            LblSets(2).Visible = False
            Lbls(2).Visible = False
            VisibleSet(2) = False
        End If

        ' The CH2 settings use setdata 68, 70 and 71 to control row 67, by the same rule.
        If setdata(DevNo, 68) = 0 Then
            LblSets(67).Visible = False
            Lbls(67).Visible = False
            VisibleSet(67) = False
        ElseIf (setdata(DevNo, 70) <> 0) And (setdata(DevNo, 71) <> 0) Then
            LblSets(67).Visible = True
            Lbls(67).Visible = True
            LblSets(67).Text = My.Resources.msg193
            VisibleSet(67) = True
        ElseIf setdata(DevNo, 70) = 0 And setdata(DevNo, 71) <> 0 Then
            LblSets(67).Visible = True
            Lbls(67).Visible = True
            LblSets(67).Text = My.Resources.msg194
            VisibleSet(67) = True
        ElseIf setdata(DevNo, 70) = 0 And setdata(DevNo, 71) = 0 Then
            LblSets(67).Visible = True
            Lbls(67).Visible = True
            LblSets(67).Text = My.Resources.msg194
            VisibleSet(67) = True
        ElseIf (setdata(DevNo, 70) <> 0) And (setdata(DevNo, 71) = 0) Then
            LblSets(67).Visible = False
            Lbls(67).Visible = False
            VisibleSet(67) = False
        End If

    End Sub
	
#End Region

End Class
