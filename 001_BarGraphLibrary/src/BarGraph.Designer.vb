<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarGraph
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
        Me.LCrtVal = New System.Windows.Forms.Label
        Me.LMin = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LBar = New System.Windows.Forms.Label
        Me.LBack = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LMax
        '
        Me.LMax.Location = New System.Drawing.Point(41, 16)
        Me.LMax.Name = "LMax"
        Me.LMax.Size = New System.Drawing.Size(36, 15)
        Me.LMax.TabIndex = 1
        Me.LMax.Text = "88888"
        '
        'LCrtVal
        '
        Me.LCrtVal.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LCrtVal.ForeColor = System.Drawing.Color.Fuchsia
        Me.LCrtVal.Location = New System.Drawing.Point(4, 166)
        Me.LCrtVal.Name = "LCrtVal"
        Me.LCrtVal.Size = New System.Drawing.Size(72, 32)
        Me.LCrtVal.TabIndex = 2
        Me.LCrtVal.Text = "88888"
        Me.LCrtVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LMin
        '
        Me.LMin.Location = New System.Drawing.Point(41, 151)
        Me.LMin.Name = "LMin"
        Me.LMin.Size = New System.Drawing.Size(36, 15)
        Me.LMin.TabIndex = 0
        Me.LMin.Text = "88888"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LMax)
        Me.GroupBox1.Controls.Add(Me.LMin)
        Me.GroupBox1.Controls.Add(Me.LBar)
        Me.GroupBox1.Controls.Add(Me.LBack)
        Me.GroupBox1.Controls.Add(Me.LCrtVal)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(78, 200)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "00"
        '
        'LBar
        '
        Me.LBar.BackColor = System.Drawing.SystemColors.Highlight
        Me.LBar.Location = New System.Drawing.Point(10, 16)
        Me.LBar.Name = "LBar"
        Me.LBar.Size = New System.Drawing.Size(24, 10)
        Me.LBar.TabIndex = 4
        '
        'LBack
        '
        Me.LBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBack.Location = New System.Drawing.Point(6, 15)
        Me.LBack.Name = "LBack"
        Me.LBack.Size = New System.Drawing.Size(32, 150)
        Me.LBack.TabIndex = 3
        '
        'BarGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "BarGraph"
        Me.Size = New System.Drawing.Size(82, 208)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents LMax As System.Windows.Forms.Label
    Public WithEvents LCrtVal As System.Windows.Forms.Label
    Public WithEvents LMin As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents LBack As System.Windows.Forms.Label
    Public WithEvents LBar As System.Windows.Forms.Label

End Class
