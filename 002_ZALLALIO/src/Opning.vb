''' <summary>
''' Splash shown while the port opens and the controllers are scanned; communicate closes it.
''' Not top-most, so the dialogs and message boxes of the start stay in view.
''' </summary>
Public Class Opning

    Private Sub Opning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblName.Text = My.Resources.msg003
        LblVersion.Text = My.Resources.msg002 & " " & My.Application.Info.Version.ToString
        ' Lets communicate's first wait go on. Set only here: a later set would end SetSpeed's wait
        ' for SubDisp_Com at once.
        StepEnd = True
    End Sub

End Class
