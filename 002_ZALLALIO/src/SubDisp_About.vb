''' <summary>
''' About box (menu Help > Version): the program's name and version. It is shown with ShowDialog,
''' and its OK button closes it through its DialogResult.
''' </summary>
Public Class SubDisp_About

    Private Sub SubDisp_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblName.Text = My.Application.Info.Title
        LblVersion.Text = My.Resources.msg002 & " " & My.Application.Info.Version.ToString()
    End Sub

End Class
