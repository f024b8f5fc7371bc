''' <summary>
''' Which alarms are mailed (menu Mail > sending): one box per MailSelect entry, in the order of
''' the constants MAILCH1OVER to MAILCH2A24, captioned MailSelectmsg001 to 024. OK keeps the
''' choice (1 ticked, 0 not) and writes MailSelect.dat (24 values, read at the start).
''' </summary>
Public Class SubDisp_MailSelect

    Private Sub SubDisp_MailSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To MAILEVTINDEXMAX
            ChkAlarms.Items.Add(My.Resources.ResourceManager.GetString("MailSelectmsg" & Format(i + 1, "000")), MailSelect(i) = 1)
        Next
    End Sub

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        Dim i As Integer

        If sender Is BtnOK Then
            For i = 0 To MAILEVTINDEXMAX
                If ChkAlarms.GetItemChecked(i) Then
                    MailSelect(i) = 1
                Else
                    MailSelect(i) = 0
                End If
            Next
            SaveData(MailSelectFile, MailSelect, MAILEVTINDEXMAX + 1)
        End If
        Me.Close()
    End Sub

End Class
