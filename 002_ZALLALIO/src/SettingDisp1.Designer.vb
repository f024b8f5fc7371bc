<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDisp1
    Inherits SettingDisp

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Button2.Text = Global.ZALLALIO.My.Resources.Resources.msg493
        Me.Name = "SettingDisp1"
        Me.ResumeLayout(False)
    End Sub
End Class
