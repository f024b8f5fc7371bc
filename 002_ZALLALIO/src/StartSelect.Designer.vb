<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartSelect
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnReuse = New System.Windows.Forms.Button
        Me.BtnNew = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start with:"
        '
        'BtnReuse
        '
        Me.BtnReuse.Location = New System.Drawing.Point(12, 40)
        Me.BtnReuse.Name = "BtnReuse"
        Me.BtnReuse.Size = New System.Drawing.Size(276, 30)
        Me.BtnReuse.TabIndex = 1
        Me.BtnReuse.Text = "The saved units and settings"
        Me.BtnReuse.UseVisualStyleBackColor = True
        '
        'BtnNew
        '
        Me.BtnNew.Location = New System.Drawing.Point(12, 80)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(276, 30)
        Me.BtnNew.TabIndex = 2
        Me.BtnNew.Text = "A new setup"
        Me.BtnNew.UseVisualStyleBackColor = True
        '
        'StartSelect
        '
        Me.AcceptButton = Me.BtnReuse
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(300, 122)
        Me.Controls.Add(Me.BtnNew)
        Me.Controls.Add(Me.BtnReuse)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Start"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnReuse As System.Windows.Forms.Button
    Friend WithEvents BtnNew As System.Windows.Forms.Button
End Class
