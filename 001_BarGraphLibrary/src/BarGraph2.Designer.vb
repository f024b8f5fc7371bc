<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarGraph2
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.LMax = New System.Windows.Forms.Label
        Me.CH1LCrtVal = New System.Windows.Forms.Label
        Me.LMin = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LMax2 = New System.Windows.Forms.Label
        Me.LMin2 = New System.Windows.Forms.Label
        Me.CH2LCrtVal = New System.Windows.Forms.Label
        Me.LblCH2 = New System.Windows.Forms.Label
        Me.LblCH1 = New System.Windows.Forms.Label
        Me.LBar2 = New System.Windows.Forms.Label
        Me.LBack2 = New System.Windows.Forms.Label
        Me.LBar = New System.Windows.Forms.Label
        Me.LBack = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LMax
        '
        Me.LMax.Location = New System.Drawing.Point(35, 32)
        Me.LMax.Name = "LMax"
        Me.LMax.Size = New System.Drawing.Size(36, 15)
        Me.LMax.TabIndex = 1
        Me.LMax.Text = "88888"
        '
        'CH1LCrtVal
        '
        Me.CH1LCrtVal.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CH1LCrtVal.ForeColor = System.Drawing.Color.Fuchsia
        Me.CH1LCrtVal.Location = New System.Drawing.Point(4, 161)
        Me.CH1LCrtVal.Name = "CH1LCrtVal"
        Me.CH1LCrtVal.Size = New System.Drawing.Size(65, 36)
        Me.CH1LCrtVal.TabIndex = 2
        Me.CH1LCrtVal.Text = "88888"
        Me.CH1LCrtVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LMin
        '
        Me.LMin.Location = New System.Drawing.Point(35, 151)
        Me.LMin.Name = "LMin"
        Me.LMin.Size = New System.Drawing.Size(36, 15)
        Me.LMin.TabIndex = 0
        Me.LMin.Text = "88888"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LMax2)
        Me.GroupBox1.Controls.Add(Me.LMin2)
        Me.GroupBox1.Controls.Add(Me.LMax)
        Me.GroupBox1.Controls.Add(Me.LMin)
        Me.GroupBox1.Controls.Add(Me.CH2LCrtVal)
        Me.GroupBox1.Controls.Add(Me.LblCH2)
        Me.GroupBox1.Controls.Add(Me.LblCH1)
        Me.GroupBox1.Controls.Add(Me.LBar2)
        Me.GroupBox1.Controls.Add(Me.LBack2)
        Me.GroupBox1.Controls.Add(Me.LBar)
        Me.GroupBox1.Controls.Add(Me.LBack)
        Me.GroupBox1.Controls.Add(Me.CH1LCrtVal)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 200)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "00"
        '
        'LMax2
        '
        Me.LMax2.Location = New System.Drawing.Point(111, 32)
        Me.LMax2.Name = "LMax2"
        Me.LMax2.Size = New System.Drawing.Size(36, 15)
        Me.LMax2.TabIndex = 11
        Me.LMax2.Text = "88888"
        '
        'LMin2
        '
        Me.LMin2.Location = New System.Drawing.Point(111, 151)
        Me.LMin2.Name = "LMin2"
        Me.LMin2.Size = New System.Drawing.Size(36, 15)
        Me.LMin2.TabIndex = 10
        Me.LMin2.Text = "88888"
        '
        'CH2LCrtVal
        '
        Me.CH2LCrtVal.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CH2LCrtVal.ForeColor = System.Drawing.Color.Fuchsia
        Me.CH2LCrtVal.Location = New System.Drawing.Point(79, 161)
        Me.CH2LCrtVal.Name = "CH2LCrtVal"
        Me.CH2LCrtVal.Size = New System.Drawing.Size(65, 36)
        Me.CH2LCrtVal.TabIndex = 9
        Me.CH2LCrtVal.Text = "88888"
        Me.CH2LCrtVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCH2
        '
        Me.LblCH2.Location = New System.Drawing.Point(84, 15)
        Me.LblCH2.Name = "LblCH2"
        Me.LblCH2.Size = New System.Drawing.Size(30, 15)
        Me.LblCH2.TabIndex = 8
        Me.LblCH2.Text = "CH2"
        Me.LblCH2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCH1
        '
        Me.LblCH1.Location = New System.Drawing.Point(10, 15)
        Me.LblCH1.Name = "LblCH1"
        Me.LblCH1.Size = New System.Drawing.Size(30, 15)
        Me.LblCH1.TabIndex = 7
        Me.LblCH1.Text = "CH1"
        Me.LblCH1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBar2
        '
        Me.LBar2.BackColor = System.Drawing.SystemColors.Highlight
        Me.LBar2.Location = New System.Drawing.Point(87, 32)
        Me.LBar2.Name = "LBar2"
        Me.LBar2.Size = New System.Drawing.Size(16, 10)
        Me.LBar2.TabIndex = 6
        '
        'LBack2
        '
        Me.LBack2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBack2.Location = New System.Drawing.Point(83, 31)
        Me.LBack2.Name = "LBack2"
        Me.LBack2.Size = New System.Drawing.Size(24, 130)
        Me.LBack2.TabIndex = 5
        '
        'LBar
        '
        Me.LBar.BackColor = System.Drawing.SystemColors.Highlight
        Me.LBar.Location = New System.Drawing.Point(12, 32)
        Me.LBar.Name = "LBar"
        Me.LBar.Size = New System.Drawing.Size(16, 10)
        Me.LBar.TabIndex = 4
        '
        'LBack
        '
        Me.LBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBack.Location = New System.Drawing.Point(8, 31)
        Me.LBack.Name = "LBack"
        Me.LBack.Size = New System.Drawing.Size(24, 130)
        Me.LBack.TabIndex = 3
        '
        'BarGraph2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "BarGraph2"
        Me.Size = New System.Drawing.Size(155, 208)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents LMax As System.Windows.Forms.Label
    Public WithEvents CH1LCrtVal As System.Windows.Forms.Label
    Public WithEvents LMin As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents LBack As System.Windows.Forms.Label
    Public WithEvents LBar As System.Windows.Forms.Label
    Public WithEvents LMax2 As System.Windows.Forms.Label
    Public WithEvents LMin2 As System.Windows.Forms.Label
    Public WithEvents CH2LCrtVal As System.Windows.Forms.Label
    Public WithEvents LblCH2 As System.Windows.Forms.Label
    Public WithEvents LblCH1 As System.Windows.Forms.Label
    Public WithEvents LBar2 As System.Windows.Forms.Label
    Public WithEvents LBack2 As System.Windows.Forms.Label

End Class
