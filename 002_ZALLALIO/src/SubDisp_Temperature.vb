''' <summary>
''' User units per unit (menu User unit > CH1 / CH2): ChTemp when CH2flg is False, ChTemp2 when it
''' is True, as the menu set it before Show. OK keeps the units, writes Temperature.dat or
''' Temperature2.dat (95 values, read at the start) and sets datachangeflg so that the display
''' shows them. A form already open turns to the other channel when the other menu item is chosen.
''' </summary>
Public Class SubDisp_Temperature

    ' The channel on show: False CH1 (ChTemp), True CH2 (ChTemp2).
    Private ShownCH2 As Boolean

    Private Sub SubDisp_Temperature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To 94
            DataGridView1.Rows.Add(Format(i, "00"), Chname(i), "")
        Next
        ShowUnits()
    End Sub

    ''' <summary>
    ''' The menu sets CH2flg and calls Show again while the form may be open: the other channel's
    ''' units then take the place of these.
    ''' </summary>
    Public Shadows Sub Show()
        If Me.Visible Then ShowUnits()
        MyBase.Show()
    End Sub

    Private Sub ShowUnits()
        Dim i As Integer

        ShownCH2 = CH2flg
        For i = 0 To 94
            DataGridView1.Rows(i).Cells(2).Value = Units()(i)
        Next
        Me.Text = "User unit " & If(ShownCH2, "CH2", "CH1")
    End Sub

    Private Function Units() As String()
        If ShownCH2 Then
            Return ChTemp2
        End If
        Return ChTemp
    End Function

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        Dim i As Integer

        If sender Is BtnOK Then
            DataGridView1.EndEdit()
            For i = 0 To 94
                Units()(i) = CStr(DataGridView1.Rows(i).Cells(2).Value)
            Next
            SaveData(If(ShownCH2, Temperature2File, TemperatureFile), Units(), 95)
            datachangeflg = True
        End If
        Me.Close()
    End Sub

End Class
