<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingTime
    Inherits SettingDisp

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Text_Time1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Text_Time2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label3, Label4, Label5, DispSetdata: the range row goes, the two time fields take the
        'entry's place
        '
        Me.Label3.Visible = False
        Me.Label4.Visible = False
        Me.Label5.Location = New System.Drawing.Point(12, 40)
        Me.DispSetdata.Visible = False
        '
        'Text_Time1
        '
        Me.Text_Time1.Location = New System.Drawing.Point(128, 40)
        Me.Text_Time1.MaxLength = 2
        Me.Text_Time1.Name = "Text_Time1"
        Me.Text_Time1.Size = New System.Drawing.Size(40, 20)
        Me.Text_Time1.TabIndex = 0
        Me.Text_Time1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(168, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.Text = ":"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text_Time2
        '
        Me.Text_Time2.Location = New System.Drawing.Point(184, 40)
        Me.Text_Time2.MaxLength = 2
        Me.Text_Time2.Name = "Text_Time2"
        Me.Text_Time2.Size = New System.Drawing.Size(40, 20)
        Me.Text_Time2.TabIndex = 1
        Me.Text_Time2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ChangeData, Button1, Button2
        '
        Me.ChangeData.Location = New System.Drawing.Point(12, 68)
        Me.Button1.Location = New System.Drawing.Point(132, 96)
        Me.Button1.TabIndex = 2
        Me.Button2.Location = New System.Drawing.Point(213, 96)
        Me.Button2.TabIndex = 3
        '
        'SettingTime
        '
        Me.ClientSize = New System.Drawing.Size(300, 133)
        Me.Controls.Add(Me.Text_Time1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Text_Time2)
        Me.Name = "SettingTime"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Text_Time1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Text_Time2 As System.Windows.Forms.TextBox
End Class
