''' <summary>
''' Asks the password of the Parameters window (WCLPass) and opens SubDisp_Set on the right one.
''' SubDisp_PassChg is this dialog too, with another OK.
''' </summary>
Public Class SubDisp_Pass

    ''' <summary>
    ''' What OK does with the entry: the password opens SubDisp_Set and closes this window; any
    ''' other entry is refused and cleared.
    ''' </summary>
    Protected Overridable Sub Accept(ByVal Entry As String)
        If Entry = WCLPass Then
            SubDisp_Set.Show()
            SubDisp_Set.BringToFront()
            Me.Close()
        Else
            MsgBox(My.Resources.msg148, MsgBoxStyle.Exclamation, My.Resources.msg007)
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Accept(TextBox1.Text)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
