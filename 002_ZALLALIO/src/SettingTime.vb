''' <summary>
''' SettingDisp for item 62, a time kept in seconds and shown as minutes:seconds (MakeTextdata):
''' minutes in Text_Time1 and seconds in Text_Time2, both cleared by the caller.
''' </summary>
Public Class SettingTime

    ''' <summary>
    ''' init_setdata writes the present value and the range into SettingDisp, so this dialog
    ''' shows them itself, in minutes:seconds.
    ''' </summary>
    Private Sub SettingTime_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Label2.Text = MakeTextdata(SelCh3, 62)
        Label4.Text = Format(Low_lim \ 60, "00") & ":" & Format(Low_lim Mod 60, "00") & " to " & Format(High_lim \ 60, "00") & ":" & Format(High_lim Mod 60, "00")
    End Sub

    ''' <summary>
    ''' Minutes * 60 + seconds; NaN unless both are numbers and the seconds lie in 0 to 59.
    ''' </summary>
    Protected Overrides Function Entry() As Double
        If Not (IsNumeric(Text_Time1.Text) And IsNumeric(Text_Time2.Text)) OrElse Val(Text_Time2.Text) < 0 Or Val(Text_Time2.Text) >= 60 Then
            Return Double.NaN
        End If
        Return Val(Text_Time1.Text) * 60 + Val(Text_Time2.Text)
    End Function

End Class
