<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReadDisp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblState = New System.Windows.Forms.Label
        Me.WaitBar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'LblState
        '
        Me.LblState.Location = New System.Drawing.Point(12, 12)
        Me.LblState.Name = "LblState"
        Me.LblState.Size = New System.Drawing.Size(296, 20)
        Me.LblState.TabIndex = 0
        '
        'WaitBar
        '
        Me.WaitBar.Location = New System.Drawing.Point(12, 40)
        Me.WaitBar.Name = "WaitBar"
        Me.WaitBar.Size = New System.Drawing.Size(296, 23)
        Me.WaitBar.TabIndex = 1
        '
        'ReadDisp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(320, 76)
        Me.ControlBox = False
        Me.Controls.Add(Me.WaitBar)
        Me.Controls.Add(Me.LblState)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ReadDisp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblState As System.Windows.Forms.Label
    Friend WithEvents WaitBar As System.Windows.Forms.ProgressBar
End Class
