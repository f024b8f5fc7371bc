''' <summary>
''' Start menu, shown when a port is already saved: start with the saved unit list (Devicechk.dat)
''' or set up the communication and the units anew. Sub Main waits for StepEnd.
''' </summary>
Public Class StartSelect
    Dim BtnOKFlg As Boolean

    Private Sub MyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReuse.Click, BtnNew.Click
        ' True: the units of Devicechk.dat; False: SubDisp_Com and the unit question.
        StartSelectflg = sender Is BtnReuse
        BtnOKFlg = True
        StepEnd = True
        Me.Close()
    End Sub

    Private Sub StartSelect_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If BtnOKFlg = False Then AskExit(e)
    End Sub

End Class
