<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_PassChg
    Inherits SubDisp_Pass

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "New password"
        '
        'SubDisp_PassChg
        '
        Me.Name = "SubDisp_PassChg"
        Me.Text = "Password"
        Me.ResumeLayout(False)
    End Sub
End Class
