<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_Set
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubDisp_Set))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GrbErr = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbCH = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLoadFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.CH1Para1 = New System.Windows.Forms.TabPage()
        Me.CH1Para2 = New System.Windows.Forms.TabPage()
        Me.CH2Para1 = New System.Windows.Forms.TabPage()
        Me.CH2Para2 = New System.Windows.Forms.TabPage()
        Me.TabOther = New System.Windows.Forms.TabPage()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.GrbErr.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 20000
        '
        'GrbErr
        '
        Me.GrbErr.AccessibleDescription = Nothing
        Me.GrbErr.AccessibleName = Nothing
        resources.ApplyResources(Me.GrbErr, "GrbErr")
        Me.GrbErr.BackgroundImage = Nothing
        Me.GrbErr.Controls.Add(Me.Label2)
        Me.GrbErr.Font = Nothing
        Me.GrbErr.Name = "GrbErr"
        Me.GrbErr.TabStop = False
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Red
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Name = "Label2"
        '
        'CmbCH
        '
        Me.CmbCH.AccessibleDescription = Nothing
        Me.CmbCH.AccessibleName = Nothing
        resources.ApplyResources(Me.CmbCH, "CmbCH")
        Me.CmbCH.BackgroundImage = Nothing
        Me.CmbCH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCH.Font = Nothing
        Me.CmbCH.FormattingEnabled = True
        Me.CmbCH.Name = "CmbCH"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AccessibleDescription = Nothing
        Me.MenuStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.BackgroundImage = Nothing
        Me.MenuStrip1.Font = Nothing
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFToolStripMenuItem, Me.UserUToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileFToolStripMenuItem
        '
        Me.FileFToolStripMenuItem.AccessibleDescription = Nothing
        Me.FileFToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.FileFToolStripMenuItem, "FileFToolStripMenuItem")
        Me.FileFToolStripMenuItem.BackgroundImage = Nothing
        Me.FileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPToolStripMenuItem, Me.EndEToolStripMenuItem})
        Me.FileFToolStripMenuItem.Name = "FileFToolStripMenuItem"
        Me.FileFToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'PrintPToolStripMenuItem
        '
        Me.PrintPToolStripMenuItem.AccessibleDescription = Nothing
        Me.PrintPToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PrintPToolStripMenuItem, "PrintPToolStripMenuItem")
        Me.PrintPToolStripMenuItem.BackgroundImage = Nothing
        Me.PrintPToolStripMenuItem.Name = "PrintPToolStripMenuItem"
        Me.PrintPToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'EndEToolStripMenuItem
        '
        Me.EndEToolStripMenuItem.AccessibleDescription = Nothing
        Me.EndEToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.EndEToolStripMenuItem, "EndEToolStripMenuItem")
        Me.EndEToolStripMenuItem.BackgroundImage = Nothing
        Me.EndEToolStripMenuItem.Name = "EndEToolStripMenuItem"
        Me.EndEToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'UserUToolStripMenuItem
        '
        Me.UserUToolStripMenuItem.AccessibleDescription = Nothing
        Me.UserUToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.UserUToolStripMenuItem, "UserUToolStripMenuItem")
        Me.UserUToolStripMenuItem.BackgroundImage = Nothing
        Me.UserUToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetToolStripMenuItem, Me.SaveLoadFToolStripMenuItem})
        Me.UserUToolStripMenuItem.Name = "UserUToolStripMenuItem"
        Me.UserUToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.AccessibleDescription = Nothing
        Me.SetToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.SetToolStripMenuItem, "SetToolStripMenuItem")
        Me.SetToolStripMenuItem.BackgroundImage = Nothing
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'SaveLoadFToolStripMenuItem
        '
        Me.SaveLoadFToolStripMenuItem.AccessibleDescription = Nothing
        Me.SaveLoadFToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveLoadFToolStripMenuItem, "SaveLoadFToolStripMenuItem")
        Me.SaveLoadFToolStripMenuItem.BackgroundImage = Nothing
        Me.SaveLoadFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitToolStripMenuItem, Me.UnitsToolStripMenuItem})
        Me.SaveLoadFToolStripMenuItem.Name = "SaveLoadFToolStripMenuItem"
        Me.SaveLoadFToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'UnitToolStripMenuItem
        '
        Me.UnitToolStripMenuItem.AccessibleDescription = Nothing
        Me.UnitToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.UnitToolStripMenuItem, "UnitToolStripMenuItem")
        Me.UnitToolStripMenuItem.BackgroundImage = Nothing
        Me.UnitToolStripMenuItem.Name = "UnitToolStripMenuItem"
        Me.UnitToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'UnitsToolStripMenuItem
        '
        Me.UnitsToolStripMenuItem.AccessibleDescription = Nothing
        Me.UnitsToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.UnitsToolStripMenuItem, "UnitsToolStripMenuItem")
        Me.UnitsToolStripMenuItem.BackgroundImage = Nothing
        Me.UnitsToolStripMenuItem.Name = "UnitsToolStripMenuItem"
        Me.UnitsToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.CH1Para1)
        Me.TabControl1.Controls.Add(Me.CH1Para2)
        Me.TabControl1.Controls.Add(Me.CH2Para1)
        Me.TabControl1.Controls.Add(Me.CH2Para2)
        Me.TabControl1.Controls.Add(Me.TabOther)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'CH1Para1
        '
        Me.CH1Para1.AccessibleDescription = Nothing
        Me.CH1Para1.AccessibleName = Nothing
        resources.ApplyResources(Me.CH1Para1, "CH1Para1")
        Me.CH1Para1.BackgroundImage = Nothing
        Me.CH1Para1.Font = Nothing
        Me.CH1Para1.Name = "CH1Para1"
        Me.CH1Para1.UseVisualStyleBackColor = True
        '
        'CH1Para2
        '
        Me.CH1Para2.AccessibleDescription = Nothing
        Me.CH1Para2.AccessibleName = Nothing
        resources.ApplyResources(Me.CH1Para2, "CH1Para2")
        Me.CH1Para2.BackgroundImage = Nothing
        Me.CH1Para2.Font = Nothing
        Me.CH1Para2.Name = "CH1Para2"
        Me.CH1Para2.UseVisualStyleBackColor = True
        '
        'CH2Para1
        '
        Me.CH2Para1.AccessibleDescription = Nothing
        Me.CH2Para1.AccessibleName = Nothing
        resources.ApplyResources(Me.CH2Para1, "CH2Para1")
        Me.CH2Para1.BackgroundImage = Nothing
        Me.CH2Para1.Font = Nothing
        Me.CH2Para1.Name = "CH2Para1"
        Me.CH2Para1.UseVisualStyleBackColor = True
        '
        'CH2Para2
        '
        Me.CH2Para2.AccessibleDescription = Nothing
        Me.CH2Para2.AccessibleName = Nothing
        resources.ApplyResources(Me.CH2Para2, "CH2Para2")
        Me.CH2Para2.BackgroundImage = Nothing
        Me.CH2Para2.Font = Nothing
        Me.CH2Para2.Name = "CH2Para2"
        Me.CH2Para2.UseVisualStyleBackColor = True
        '
        'TabOther
        '
        Me.TabOther.AccessibleDescription = Nothing
        Me.TabOther.AccessibleName = Nothing
        resources.ApplyResources(Me.TabOther, "TabOther")
        Me.TabOther.BackgroundImage = Nothing
        Me.TabOther.Font = Nothing
        Me.TabOther.Name = "TabOther"
        Me.TabOther.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'SubDisp_Set
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.CmbCH)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GrbErr)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = Nothing
        Me.Name = "SubDisp_Set"
        Me.GrbErr.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GrbErr As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbCH As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLoadFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CH1Para1 As System.Windows.Forms.TabPage
    Friend WithEvents CH1Para2 As System.Windows.Forms.TabPage
    Friend WithEvents CH2Para1 As System.Windows.Forms.TabPage
    Friend WithEvents TabOther As System.Windows.Forms.TabPage
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents CH2Para2 As System.Windows.Forms.TabPage
End Class
