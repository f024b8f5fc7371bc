<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_Com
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
        Me.CmbPort = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbSpeed = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbDatabit = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CmbParity = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbStopbit = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NudSend = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.NudTimeout = New System.Windows.Forms.NumericUpDown
        Me.ChkDemo = New System.Windows.Forms.CheckBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        CType(Me.NudSend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Port"
        '
        'CmbPort
        '
        Me.CmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbPort.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4", "COM5", "COM6", "COM7", "COM8"})
        Me.CmbPort.Location = New System.Drawing.Point(130, 12)
        Me.CmbPort.Name = "CmbPort"
        Me.CmbPort.Size = New System.Drawing.Size(130, 21)
        Me.CmbPort.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Speed"
        '
        'CmbSpeed
        '
        Me.CmbSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSpeed.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400"})
        Me.CmbSpeed.Location = New System.Drawing.Point(130, 42)
        Me.CmbSpeed.Name = "CmbSpeed"
        Me.CmbSpeed.Size = New System.Drawing.Size(130, 21)
        Me.CmbSpeed.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Data bits"
        '
        'CmbDatabit
        '
        Me.CmbDatabit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDatabit.Items.AddRange(New Object() {"7", "8"})
        Me.CmbDatabit.Location = New System.Drawing.Point(130, 72)
        Me.CmbDatabit.Name = "CmbDatabit"
        Me.CmbDatabit.Size = New System.Drawing.Size(130, 21)
        Me.CmbDatabit.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Parity"
        '
        'CmbParity
        '
        Me.CmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParity.Items.AddRange(New Object() {"NONE", "EVEN", "ODD"})
        Me.CmbParity.Location = New System.Drawing.Point(130, 102)
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(130, 21)
        Me.CmbParity.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Stop bits"
        '
        'CmbStopbit
        '
        Me.CmbStopbit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStopbit.Items.AddRange(New Object() {"1", "2"})
        Me.CmbStopbit.Location = New System.Drawing.Point(130, 132)
        Me.CmbStopbit.Name = "CmbStopbit"
        Me.CmbStopbit.Size = New System.Drawing.Size(130, 21)
        Me.CmbStopbit.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Send wait (ms)"
        '
        'NudSend
        '
        Me.NudSend.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NudSend.Location = New System.Drawing.Point(130, 162)
        Me.NudSend.Name = "NudSend"
        Me.NudSend.Size = New System.Drawing.Size(130, 21)
        Me.NudSend.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Timeout (ms)"
        '
        'NudTimeout
        '
        Me.NudTimeout.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.NudTimeout.Location = New System.Drawing.Point(130, 192)
        Me.NudTimeout.Name = "NudTimeout"
        Me.NudTimeout.Size = New System.Drawing.Size(130, 21)
        Me.NudTimeout.TabIndex = 13
        '
        'ChkDemo
        '
        Me.ChkDemo.Location = New System.Drawing.Point(12, 222)
        Me.ChkDemo.Name = "ChkDemo"
        Me.ChkDemo.Size = New System.Drawing.Size(248, 20)
        Me.ChkDemo.TabIndex = 14
        Me.ChkDemo.Text = "Demo mode (no controllers)"
        Me.ChkDemo.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(60, 254)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(90, 28)
        Me.BtnOK.TabIndex = 15
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(170, 254)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(90, 28)
        Me.BtnCancel.TabIndex = 16
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'SubDisp_Com
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(280, 294)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.ChkDemo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NudTimeout)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NudSend)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbStopbit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbParity)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbDatabit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmbSpeed)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmbPort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SubDisp_Com"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Communication"
        CType(Me.NudSend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbDatabit As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbStopbit As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NudSend As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NudTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkDemo As System.Windows.Forms.CheckBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
End Class
