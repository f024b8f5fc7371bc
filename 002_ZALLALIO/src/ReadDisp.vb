''' <summary>
''' Progress window for reading from the controllers, saving, loading and copying. Callers set
''' ReadState, then Show, Refresh and Close it, and move WaitBar, also while it is hidden.
''' </summary>
Public Class ReadDisp

    ' Callers close the window after each job and show it again for the next, so it is only
    ' hidden: the WaitBar range a caller set (some set it once, in their own Load) holds.
    Private Sub ReadDisp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub ReadDisp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' ReadState: 0 reading, 1 saving, 2 loading, 3 copying.
        If Visible Then LblState.Text = Choose(ReadState + 1, "Reading data...", "Saving...", "Loading...", "Copying...")
    End Sub

End Class
