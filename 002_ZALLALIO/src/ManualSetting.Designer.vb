<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualSetting
    Inherits SettingDisp

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "ManualSetting"
        Me.ResumeLayout(False)
    End Sub
End Class
