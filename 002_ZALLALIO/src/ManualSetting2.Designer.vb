<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualSetting2
    Inherits SettingDisp2

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "ManualSetting2"
        Me.ResumeLayout(False)
    End Sub
End Class
