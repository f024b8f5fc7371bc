''' <summary>
''' Entry of item 62, a time kept in seconds and shown as minutes:seconds (MakeTextdata). The
''' caller clears both fields; init_setdata has left the raw range in High_lim/Low_lim.
''' </summary>
Public Class SettingTime

    Private Sub SettingTime_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.btn062
        Label2.Text = MakeTextdata(SelCh3, 62)
    End Sub

    ''' <summary>
    ''' Minutes in Text_Time1 and seconds (0 to 59) in Text_Time2 become minutes * 60 + seconds
    ''' and the dialog closes. Any other entry, or a time out of range, is refused with msg077.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If IsNumeric(Text_Time1.Text) AndAlso IsNumeric(Text_Time2.Text) AndAlso Val(Text_Time2.Text) >= 0 _
            AndAlso Val(Text_Time2.Text) < 60 AndAlso SetItemValue(Val(Text_Time1.Text) * 60 + Val(Text_Time2.Text)) Then
            Me.Close()
        Else
            ChangeData.Text = My.Resources.msg077
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
