''' <summary>
''' SettingDisp for one trend chart scale value. The caller (MainDisp Cmd_SH, Cmd_SL, Cmd_Time,
''' Cmd_Division) fills Label2 with the current value and Label4 with the range, sets setflgSH and
''' Low_lim..High_lim, and after the dialog reads the value back from the label setflgSH names.
''' </summary>
Public Class SettingDisp1

    Private Sub SettingDisp1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.msg107
    End Sub

    ''' <summary>
    ''' Only a whole number within Low_lim..High_lim is taken, into the label setflgSH names;
    ''' anything else is refused, and the label stays as it is.
    ''' </summary>
    Protected Overrides Function Accept() As Boolean
        Dim value As Integer

        If Not Integer.TryParse(DispSetdata.Text.Trim, value) OrElse value < Low_lim OrElse value > High_lim Then
            Beep()
            DispSetdata.SelectAll()
            DispSetdata.Select()
            Return False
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
        Return True
    End Function

End Class
