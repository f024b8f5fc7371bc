<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDisp2
    Inherits SettingDisp

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "SettingDisp2"
        Me.ResumeLayout(False)
    End Sub
End Class
