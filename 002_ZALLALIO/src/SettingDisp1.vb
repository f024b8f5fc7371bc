''' <summary>
''' Entry of one trend chart scale value. The caller (MainDisp Cmd_SH, Cmd_SL, Cmd_Time,
''' Cmd_Division) fills Label2 with the current value and Label4 with the range, sets setflgSH and
''' Low_lim..High_lim, and after the dialog reads the value back from the label setflgSH names.
''' </summary>
Public Class SettingDisp1

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim value As Integer

        ' Only a whole number within Low_lim..High_lim is taken; anything else keeps the dialog
        ' open with a notice, and the label stays as it is.
        If Not Integer.TryParse(DispSetdata.Text.Trim, value) OrElse value < Low_lim OrElse value > High_lim Then
            Beep()
            ChangeData.Text = "Out of range: " & Label4.Text
            DispSetdata.SelectAll()
            DispSetdata.Select()
            Exit Sub
        End If

        Select Case setflgSH
            Case 0
                MainDisp.Lbl_High1.Text = CStr(value)
            Case 1
                MainDisp.Lbl_Low1.Text = CStr(value)
            Case 2
                MainDisp.Lbl_T2.Text = CStr(value)
            Case 3
                MainDisp.Lbl_Division1.Text = CStr(value)
        End Select
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
