''' <summary>
''' Mail server and addresses (menu Mail > address): MailUser(0) SMTP host, 1 sender, 2 recipient,
''' 3 subject, 4 text added to the body, 5 login, and the login password MailPass, as Mailpr
''' uses them. OK keeps them, writes MailUser.dat (6 values, read at the start) and saves the
''' password under "MailPass".
''' </summary>
Public Class SubDisp_MailUser

    ' The text boxes of MailUser(0) to MailUser(5), in that order.
    Private Function UserBoxes() As TextBox()
        Return New TextBox() {TxtHost, TxtFrom, TxtTo, TxtSubject, TxtText, TxtLogin}
    End Function

    Private Sub SubDisp_MailUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To 5
            UserBoxes()(i).Text = MailUser(i)
        Next
        TxtPass.Text = MailPass
    End Sub

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        Dim i As Integer

        If sender Is BtnOK Then
            For i = 0 To 5
                MailUser(i) = UserBoxes()(i).Text
            Next
            MailPass = TxtPass.Text
            ' Demo mode keeps the settings for this run only, as it reads none at the start.
            If Not Demoflg Then
                SaveSetting(REGNAME1, REGNAME2, "MailPass", MailPass)
            End If
            SaveData(MailUserFile, MailUser, 6)
        End If
        Me.Close()
    End Sub

End Class
