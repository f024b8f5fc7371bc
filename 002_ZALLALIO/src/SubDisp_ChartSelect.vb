''' <summary>
''' Picks the units drawn and logged for one trend series and the colour of each. MainDisp sets
''' ChartSelect (1 CH1 PV, 2 CH1 SV, 3 CH1 MV, 4 CH1 MV2, 5 CH2 PV, 6 CH2 SV, 7 CH2 MV) and calls
''' Show. OK sets CHxxCheck (1 drawn), CHxxColor (Win32 COLORREF as RGB builds it) and CHxxco (the
''' Color drawn) and writes ChartCHxx.dat as 95 pairs check, colour, which Sub Main reads back.
''' </summary>
Public Class SubDisp_ChartSelect
    Dim ChkUnits() As CheckBox
    Dim BtnColors() As Button
    Dim SeriesNames() As String = {"CH1 PV", "CH1 SV", "CH1 MV", "CH1 MV2", "CH2 PV", "CH2 SV", "CH2 MV"}

    Private Sub SubDisp_ChartSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' One check box and one colour swatch per unit, in columns of ten by the tens digit, as
        ' in SubDisp_Device.
        ReDim ChkUnits(94)
        ReDim BtnColors(94)
        For i = 0 To 94
            ChkUnits(i) = New CheckBox
            ChkUnits(i).Name = "ChkUnit" & i.ToString
            ChkUnits(i).Text = Format(i, "00")
            ChkUnits(i).SetBounds((i \ 10) * 75 + 10, (i Mod 10) * 24 + 40, 45, 20)
            BtnColors(i) = New Button
            BtnColors(i).Name = "BtnColor" & i.ToString
            BtnColors(i).FlatStyle = FlatStyle.Flat
            BtnColors(i).SetBounds(ChkUnits(i).Left + 47, ChkUnits(i).Top + 1, 20, 18)
            AddHandler BtnColors(i).Click, AddressOf BtnColor_Click
            Me.Controls.Add(ChkUnits(i))
            Me.Controls.Add(BtnColors(i))
        Next i
        ShowSeries()
    End Sub

    ''' <summary>
    ''' MainDisp calls Show on this form while it may already be open for another series, so the
    ''' series is read again then and the form comes to the front.
    ''' </summary>
    Public Shadows Sub Show()
        If Me.Visible Then ShowSeries()
        MyBase.Show()
        Me.Activate()
    End Sub

    Private Sub ShowSeries()
        Dim chk() As Short = Nothing
        Dim col() As Integer = Nothing
        Dim co() As Color = Nothing
        Dim fileName As String = ""
        Dim i As Integer

        SeriesArrays(chk, col, co, fileName)
        Label1.Text = SeriesNames(ChartSelect - 1)
        ' Trace and logging take only units with Devicechk 1 or 2.
        For i = 0 To 94
            ChkUnits(i).Checked = (chk(i) = 1)
            ChkUnits(i).Enabled = (Devicechk(i) = 1 Or Devicechk(i) = 2)
            BtnColors(i).BackColor = co(i)
        Next i
    End Sub

    Private Sub SeriesArrays(ByRef chk() As Short, ByRef col() As Integer, ByRef co() As Color, ByRef fileName As String)
        Select Case ChartSelect
            Case 1
                chk = CH1PVCheck
                col = CH1PVColor
                co = CH1PVco
                fileName = ChartCH1PVFile
            Case 2
                chk = CH1SVCheck
                col = CH1SVColor
                co = CH1SVco
                fileName = ChartCH1SVFile
            Case 3
                chk = CH1MVCheck
                col = CH1MVColor
                co = CH1MVco
                fileName = ChartCH1MVFile
            Case 4
                chk = CH1MV2Check
                col = CH1MV2Color
                co = CH1MV2co
                fileName = ChartCH1MV2File
            Case 5
                chk = CH2PVCheck
                col = CH2PVColor
                co = CH2PVco
                fileName = ChartCH2PVFile
            Case 6
                chk = CH2SVCheck
                col = CH2SVColor
                co = CH2SVco
                fileName = ChartCH2SVFile
            Case 7
                chk = CH2MVCheck
                col = CH2MVColor
                co = CH2MVco
                fileName = ChartCH2MVFile
        End Select
    End Sub

    Private Sub BtnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)

        ColorDialog1.Color = btn.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            btn.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim chk() As Short = Nothing
        Dim col() As Integer = Nothing
        Dim co() As Color = Nothing
        Dim fileName As String = ""
        Dim pairs(189) As Object
        Dim i As Integer

        SeriesArrays(chk, col, co, fileName)
        For i = 0 To 94
            If ChkUnits(i).Checked Then
                chk(i) = 1
            Else
                chk(i) = 0
            End If
            col(i) = RGB(BtnColors(i).BackColor.R, BtnColors(i).BackColor.G, BtnColors(i).BackColor.B)
            co(i) = ColorTranslator.FromWin32(col(i))
            pairs(2 * i) = chk(i)
            pairs(2 * i + 1) = col(i)
        Next i
        ' Not saved in demo mode.
        SaveData(fileName, pairs, 190)
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

End Class
