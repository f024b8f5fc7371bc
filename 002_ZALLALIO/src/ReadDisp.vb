''' <summary>
''' Progress window for reading from the controllers, saving, loading and copying. Callers set
''' ReadState, then Show, Refresh and Close it, and move WaitBar, also while it is hidden.
''' </summary>
Public Class ReadDisp

    Private Sub ReadDisp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' ReadState: 0 reading, 1 saving, 2 loading, 3 copying.
        If Visible Then LblState.Text = Choose(ReadState + 1, "Reading data...", "Saving...", "Loading...", "Copying...")
    End Sub

End Class
