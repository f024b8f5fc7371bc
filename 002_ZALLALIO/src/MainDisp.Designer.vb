Partial Class MainDisp
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainDisp))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Menu1 = New System.Windows.Forms.MenuStrip
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Print = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChannelNameCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UserUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Channel11ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Channel22ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UserUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlarmHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommunicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsACsvFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MailMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MailsendingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MailaddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Help1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Help2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_Version = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabMain = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Channelname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnBlock = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnPV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnSV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnOUT1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnOUT2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnAT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnHB1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnHB2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnALM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnALM2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnALM3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnALM4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnLOOP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnUP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnDown = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RBtnChannel12 = New System.Windows.Forms.RadioButton
        Me.RBtnChannel2 = New System.Windows.Forms.RadioButton
        Me.RBtnChannel1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RBtnBargraph = New System.Windows.Forms.RadioButton
        Me.RBtnChannel = New System.Windows.Forms.RadioButton
        Me.TabCHNo = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.TabChannel = New System.Windows.Forms.TabPage
        Me.GrbErr1 = New System.Windows.Forms.GroupBox
        Me.LblErr = New System.Windows.Forms.Label
        Me.CmbCH = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GrbBlock = New System.Windows.Forms.GroupBox
        Me.LblBlock = New System.Windows.Forms.Label
        Me.GrbMainCH2 = New System.Windows.Forms.GroupBox
        Me.Lbl_ALM24 = New System.Windows.Forms.Label
        Me.Lbl_ALM23 = New System.Windows.Forms.Label
        Me.Lbl_ALM22 = New System.Windows.Forms.Label
        Me.Lbl_HB22 = New System.Windows.Forms.Label
        Me.Lbl_HB21 = New System.Windows.Forms.Label
        Me.CkbDiffCH2 = New System.Windows.Forms.CheckBox
        Me.LblCH22PV1 = New System.Windows.Forms.Label
        Me.LblCH22PV = New System.Windows.Forms.Label
        Me.LblCH2PV = New System.Windows.Forms.Label
        Me.LblCH2SV = New System.Windows.Forms.Label
        Me.Lbl_ALM2 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT2 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT1 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT2_2 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT1_1 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT2_1 = New System.Windows.Forms.Label
        Me.Lbl_CH2CT1_2 = New System.Windows.Forms.Label
        Me.Lbl_DOWN2 = New System.Windows.Forms.Label
        Me.LblCH2PV1 = New System.Windows.Forms.Label
        Me.Lbl_UP2 = New System.Windows.Forms.Label
        Me.LblTani2 = New System.Windows.Forms.Label
        Me.LblCH2SV1 = New System.Windows.Forms.Label
        Me.Lbl_LOOP2 = New System.Windows.Forms.Label
        Me.Lbl_AT2 = New System.Windows.Forms.Label
        Me.GrbMainCH1 = New System.Windows.Forms.GroupBox
        Me.Lbl_ALM14 = New System.Windows.Forms.Label
        Me.Lbl_ALM13 = New System.Windows.Forms.Label
        Me.Lbl_ALM12 = New System.Windows.Forms.Label
        Me.Lbl_HB11 = New System.Windows.Forms.Label
        Me.Lbl_HB12 = New System.Windows.Forms.Label
        Me.CkbDiffCH1 = New System.Windows.Forms.CheckBox
        Me.LblCH12PV1 = New System.Windows.Forms.Label
        Me.LblCH12PV = New System.Windows.Forms.Label
        Me.LblCH1PV = New System.Windows.Forms.Label
        Me.LblCH1SV = New System.Windows.Forms.Label
        Me.Lbl_ALM1 = New System.Windows.Forms.Label
        Me.Lbl_AT1 = New System.Windows.Forms.Label
        Me.Lbl_CH1CT2 = New System.Windows.Forms.Label
        Me.Lbl_CH1CT1 = New System.Windows.Forms.Label
        Me.LblTani = New System.Windows.Forms.Label
        Me.Lbl_CH1CT2_2 = New System.Windows.Forms.Label
        Me.Lbl_CH1CT1_1 = New System.Windows.Forms.Label
        Me.Lbl_UP1 = New System.Windows.Forms.Label
        Me.Lbl_CH1CT2_1 = New System.Windows.Forms.Label
        Me.Lbl_DOWN1 = New System.Windows.Forms.Label
        Me.Lbl_CH1CT1_2 = New System.Windows.Forms.Label
        Me.Lbl_LOOP1 = New System.Windows.Forms.Label
        Me.LblCH1PV1 = New System.Windows.Forms.Label
        Me.LblCH1SV1 = New System.Windows.Forms.Label
        Me.LblMV2 = New System.Windows.Forms.Label
        Me.LblMV = New System.Windows.Forms.Label
        Me.Lbl_MV1_4 = New System.Windows.Forms.Label
        Me.Lbl_MV1_3 = New System.Windows.Forms.Label
        Me.Lbl_MV1_2 = New System.Windows.Forms.Label
        Me.LblMV1 = New System.Windows.Forms.Label
        Me.Lbl_MV2_4 = New System.Windows.Forms.Label
        Me.Lbl_MV2_3 = New System.Windows.Forms.Label
        Me.Lbl_MV2_2 = New System.Windows.Forms.Label
        Me.LblMV21 = New System.Windows.Forms.Label
        Me.Lbl_OUT2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lbl_OUT1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.CH1Para1 = New System.Windows.Forms.TabPage
        Me.CH1Para2 = New System.Windows.Forms.TabPage
        Me.CH1Para3 = New System.Windows.Forms.TabPage
        Me.CH2Para1 = New System.Windows.Forms.TabPage
        Me.CH2Para2 = New System.Windows.Forms.TabPage
        Me.CH2Para3 = New System.Windows.Forms.TabPage
        Me.TabOther = New System.Windows.Forms.TabPage
        Me.TabTrace = New System.Windows.Forms.TabPage
        Me.LblLogMsg = New System.Windows.Forms.Label
        Me.LblTraceMsg = New System.Windows.Forms.Label
        Me.CmdLogging = New System.Windows.Forms.Button
        Me.CmdTrace = New System.Windows.Forms.Button
        Me.CkbSynchro2 = New System.Windows.Forms.CheckBox
        Me.CkbSynchro = New System.Windows.Forms.CheckBox
        Me.GroupChart2 = New System.Windows.Forms.GroupBox
        Me.Cmd_Color7 = New System.Windows.Forms.Button
        Me.Cmd_Color6 = New System.Windows.Forms.Button
        Me.Cmd_Color5 = New System.Windows.Forms.Button
        Me.LblTanei = New System.Windows.Forms.Label
        Me.LblXS11 = New System.Windows.Forms.Label
        Me.LblXS10 = New System.Windows.Forms.Label
        Me.LblXS9 = New System.Windows.Forms.Label
        Me.LblXS8 = New System.Windows.Forms.Label
        Me.LblXS7 = New System.Windows.Forms.Label
        Me.LblXS6 = New System.Windows.Forms.Label
        Me.LblXS5 = New System.Windows.Forms.Label
        Me.LblXS4 = New System.Windows.Forms.Label
        Me.LblXS3 = New System.Windows.Forms.Label
        Me.LblXS2 = New System.Windows.Forms.Label
        Me.LblXS1 = New System.Windows.Forms.Label
        Me.LblYS1 = New System.Windows.Forms.Label
        Me.LblYS2 = New System.Windows.Forms.Label
        Me.LblYS3 = New System.Windows.Forms.Label
        Me.LblLogging = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupChart = New System.Windows.Forms.GroupBox
        Me.Cmd_Color4 = New System.Windows.Forms.Button
        Me.Cmd_Color3 = New System.Windows.Forms.Button
        Me.Cmd_Color2 = New System.Windows.Forms.Button
        Me.Cmd_Color1 = New System.Windows.Forms.Button
        Me.GroupYScal = New System.Windows.Forms.GroupBox
        Me.Cmd_Division = New System.Windows.Forms.Button
        Me.Cmd_SL = New System.Windows.Forms.Button
        Me.Cmd_SH = New System.Windows.Forms.Button
        Me.Lbl_Division1 = New System.Windows.Forms.Label
        Me.Lbl_Low1 = New System.Windows.Forms.Label
        Me.Lbl_High1 = New System.Windows.Forms.Label
        Me.GroupXScal = New System.Windows.Forms.GroupBox
        Me.Lbl_T3 = New System.Windows.Forms.Label
        Me.Opt_03 = New System.Windows.Forms.RadioButton
        Me.Opt_02 = New System.Windows.Forms.RadioButton
        Me.Opt_01 = New System.Windows.Forms.RadioButton
        Me.Cmd_Time = New System.Windows.Forms.Button
        Me.Lbl_T2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.TimerChart = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog
        Me.Menu1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabCHNo.SuspendLayout()
        Me.TabChannel.SuspendLayout()
        Me.GrbErr1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GrbBlock.SuspendLayout()
        Me.GrbMainCH2.SuspendLayout()
        Me.GrbMainCH1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabTrace.SuspendLayout()
        Me.GroupChart2.SuspendLayout()
        Me.GroupChart.SuspendLayout()
        Me.GroupYScal.SuspendLayout()
        Me.GroupXScal.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Menu1
        '
        Me.Menu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.SettingSToolStripMenuItem, Me.UserUToolStripMenuItem, Me.MailMToolStripMenuItem, Me.Menu_Help1})
        resources.ApplyResources(Me.Menu1, "Menu1")
        Me.Menu1.Name = "Menu1"
        '
        'Menu_File
        '
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Print, Me.Menu_Exit})
        Me.Menu_File.Name = "Menu_File"
        resources.ApplyResources(Me.Menu_File, "Menu_File")
        '
        'Menu_Print
        '
        Me.Menu_Print.Name = "Menu_Print"
        resources.ApplyResources(Me.Menu_Print, "Menu_Print")
        '
        'Menu_Exit
        '
        Me.Menu_Exit.Name = "Menu_Exit"
        resources.ApplyResources(Me.Menu_Exit, "Menu_Exit")
        '
        'SettingSToolStripMenuItem
        '
        Me.SettingSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChannelNameCToolStripMenuItem, Me.UserUnitToolStripMenuItem, Me.ParametersToolStripMenuItem})
        Me.SettingSToolStripMenuItem.Name = "SettingSToolStripMenuItem"
        resources.ApplyResources(Me.SettingSToolStripMenuItem, "SettingSToolStripMenuItem")
        '
        'ChannelNameCToolStripMenuItem
        '
        Me.ChannelNameCToolStripMenuItem.Name = "ChannelNameCToolStripMenuItem"
        resources.ApplyResources(Me.ChannelNameCToolStripMenuItem, "ChannelNameCToolStripMenuItem")
        '
        'UserUnitToolStripMenuItem
        '
        Me.UserUnitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Channel11ToolStripMenuItem, Me.Channel22ToolStripMenuItem})
        Me.UserUnitToolStripMenuItem.Name = "UserUnitToolStripMenuItem"
        resources.ApplyResources(Me.UserUnitToolStripMenuItem, "UserUnitToolStripMenuItem")
        '
        'Channel11ToolStripMenuItem
        '
        Me.Channel11ToolStripMenuItem.Name = "Channel11ToolStripMenuItem"
        resources.ApplyResources(Me.Channel11ToolStripMenuItem, "Channel11ToolStripMenuItem")
        '
        'Channel22ToolStripMenuItem
        '
        Me.Channel22ToolStripMenuItem.Name = "Channel22ToolStripMenuItem"
        resources.ApplyResources(Me.Channel22ToolStripMenuItem, "Channel22ToolStripMenuItem")
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        resources.ApplyResources(Me.ParametersToolStripMenuItem, "ParametersToolStripMenuItem")
        '
        'UserUToolStripMenuItem
        '
        Me.UserUToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlarmHistoryToolStripMenuItem, Me.PasswordToolStripMenuItem, Me.CommunicationToolStripMenuItem, Me.ConnectedToolStripMenuItem, Me.SaveAsACsvFormatToolStripMenuItem})
        Me.UserUToolStripMenuItem.Name = "UserUToolStripMenuItem"
        resources.ApplyResources(Me.UserUToolStripMenuItem, "UserUToolStripMenuItem")
        '
        'AlarmHistoryToolStripMenuItem
        '
        Me.AlarmHistoryToolStripMenuItem.Name = "AlarmHistoryToolStripMenuItem"
        resources.ApplyResources(Me.AlarmHistoryToolStripMenuItem, "AlarmHistoryToolStripMenuItem")
        '
        'PasswordToolStripMenuItem
        '
        Me.PasswordToolStripMenuItem.Name = "PasswordToolStripMenuItem"
        resources.ApplyResources(Me.PasswordToolStripMenuItem, "PasswordToolStripMenuItem")
        '
        'CommunicationToolStripMenuItem
        '
        Me.CommunicationToolStripMenuItem.Name = "CommunicationToolStripMenuItem"
        resources.ApplyResources(Me.CommunicationToolStripMenuItem, "CommunicationToolStripMenuItem")
        '
        'ConnectedToolStripMenuItem
        '
        Me.ConnectedToolStripMenuItem.Name = "ConnectedToolStripMenuItem"
        resources.ApplyResources(Me.ConnectedToolStripMenuItem, "ConnectedToolStripMenuItem")
        '
        'SaveAsACsvFormatToolStripMenuItem
        '
        Me.SaveAsACsvFormatToolStripMenuItem.Name = "SaveAsACsvFormatToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsACsvFormatToolStripMenuItem, "SaveAsACsvFormatToolStripMenuItem")
        '
        'MailMToolStripMenuItem
        '
        Me.MailMToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MailsendingToolStripMenuItem, Me.MailaddressToolStripMenuItem})
        Me.MailMToolStripMenuItem.Name = "MailMToolStripMenuItem"
        resources.ApplyResources(Me.MailMToolStripMenuItem, "MailMToolStripMenuItem")
        '
        'MailsendingToolStripMenuItem
        '
        Me.MailsendingToolStripMenuItem.Name = "MailsendingToolStripMenuItem"
        resources.ApplyResources(Me.MailsendingToolStripMenuItem, "MailsendingToolStripMenuItem")
        '
        'MailaddressToolStripMenuItem
        '
        Me.MailaddressToolStripMenuItem.Name = "MailaddressToolStripMenuItem"
        resources.ApplyResources(Me.MailaddressToolStripMenuItem, "MailaddressToolStripMenuItem")
        '
        'Menu_Help1
        '
        Me.Menu_Help1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help2, Me.ToolStripSeparator5, Me.Menu_Version})
        Me.Menu_Help1.Name = "Menu_Help1"
        resources.ApplyResources(Me.Menu_Help1, "Menu_Help1")
        '
        'Menu_Help2
        '
        Me.Menu_Help2.Name = "Menu_Help2"
        resources.ApplyResources(Me.Menu_Help2, "Menu_Help2")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'Menu_Version
        '
        Me.Menu_Version.Name = "Menu_Version"
        resources.ApplyResources(Me.Menu_Version, "Menu_Version")
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabMain)
        Me.TabControl1.Controls.Add(Me.TabChannel)
        Me.TabControl1.Controls.Add(Me.TabTrace)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Tag = My.Resources.Resources.msg725
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.DataGridView1)
        Me.TabMain.Controls.Add(Me.GroupBox3)
        Me.TabMain.Controls.Add(Me.GroupBox1)
        Me.TabMain.Controls.Add(Me.TabCHNo)
        resources.ApplyResources(Me.TabMain, "TabMain")
        Me.TabMain.Name = "TabMain"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Channelname, Me.ColumnBlock, Me.ColumnPV, Me.ColumnSV, Me.ColumnOUT1, Me.ColumnOUT2, Me.ColumnAT, Me.ColumnHB1, Me.ColumnHB2, Me.ColumnALM, Me.ColumnALM2, Me.ColumnALM3, Me.ColumnALM4, Me.ColumnLOOP, Me.ColumnUP, Me.ColumnDown})
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 19
        Me.DataGridView1.RowTemplate.ReadOnly = True
        '
        'Channelname
        '
        resources.ApplyResources(Me.Channelname, "Channelname")
        Me.Channelname.Name = "Channelname"
        '
        'ColumnBlock
        '
        resources.ApplyResources(Me.ColumnBlock, "ColumnBlock")
        Me.ColumnBlock.Name = "ColumnBlock"
        '
        'ColumnPV
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnPV.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.ColumnPV, "ColumnPV")
        Me.ColumnPV.Name = "ColumnPV"
        '
        'ColumnSV
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSV.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.ColumnSV, "ColumnSV")
        Me.ColumnSV.Name = "ColumnSV"
        '
        'ColumnOUT1
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnOUT1.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.ColumnOUT1, "ColumnOUT1")
        Me.ColumnOUT1.Name = "ColumnOUT1"
        '
        'ColumnOUT2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnOUT2.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.ColumnOUT2, "ColumnOUT2")
        Me.ColumnOUT2.Name = "ColumnOUT2"
        '
        'ColumnAT
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnAT.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.ColumnAT, "ColumnAT")
        Me.ColumnAT.Name = "ColumnAT"
        '
        'ColumnHB1
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnHB1.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.ColumnHB1, "ColumnHB1")
        Me.ColumnHB1.Name = "ColumnHB1"
        '
        'ColumnHB2
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnHB2.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.ColumnHB2, "ColumnHB2")
        Me.ColumnHB2.Name = "ColumnHB2"
        '
        'ColumnALM
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnALM.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.ColumnALM, "ColumnALM")
        Me.ColumnALM.Name = "ColumnALM"
        '
        'ColumnALM2
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnALM2.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColumnALM2.HeaderText = My.Resources.Resources.msg725
        Me.ColumnALM2.Name = "ColumnALM2"
        resources.ApplyResources(Me.ColumnALM2, "ColumnALM2")
        '
        'ColumnALM3
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnALM3.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnALM3.HeaderText = My.Resources.Resources.msg725
        Me.ColumnALM3.Name = "ColumnALM3"
        resources.ApplyResources(Me.ColumnALM3, "ColumnALM3")
        '
        'ColumnALM4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnALM4.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColumnALM4.HeaderText = My.Resources.Resources.msg725
        Me.ColumnALM4.Name = "ColumnALM4"
        resources.ApplyResources(Me.ColumnALM4, "ColumnALM4")
        '
        'ColumnLOOP
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnLOOP.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.ColumnLOOP, "ColumnLOOP")
        Me.ColumnLOOP.Name = "ColumnLOOP"
        '
        'ColumnUP
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnUP.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.ColumnUP, "ColumnUP")
        Me.ColumnUP.Name = "ColumnUP"
        '
        'ColumnDown
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnDown.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.ColumnDown, "ColumnDown")
        Me.ColumnDown.Name = "ColumnDown"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RBtnChannel12)
        Me.GroupBox3.Controls.Add(Me.RBtnChannel2)
        Me.GroupBox3.Controls.Add(Me.RBtnChannel1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'RBtnChannel12
        '
        Me.RBtnChannel12.Checked = True
        resources.ApplyResources(Me.RBtnChannel12, "RBtnChannel12")
        Me.RBtnChannel12.Name = "RBtnChannel12"
        Me.RBtnChannel12.TabStop = True
        Me.RBtnChannel12.UseVisualStyleBackColor = True
        '
        'RBtnChannel2
        '
        resources.ApplyResources(Me.RBtnChannel2, "RBtnChannel2")
        Me.RBtnChannel2.Name = "RBtnChannel2"
        Me.RBtnChannel2.UseVisualStyleBackColor = True
        '
        'RBtnChannel1
        '
        resources.ApplyResources(Me.RBtnChannel1, "RBtnChannel1")
        Me.RBtnChannel1.Name = "RBtnChannel1"
        Me.RBtnChannel1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RBtnBargraph)
        Me.GroupBox1.Controls.Add(Me.RBtnChannel)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RBtnBargraph
        '
        resources.ApplyResources(Me.RBtnBargraph, "RBtnBargraph")
        Me.RBtnBargraph.Name = "RBtnBargraph"
        Me.RBtnBargraph.TabStop = True
        Me.RBtnBargraph.UseVisualStyleBackColor = True
        '
        'RBtnChannel
        '
        Me.RBtnChannel.Checked = True
        resources.ApplyResources(Me.RBtnChannel, "RBtnChannel")
        Me.RBtnChannel.Name = "RBtnChannel"
        Me.RBtnChannel.TabStop = True
        Me.RBtnChannel.UseVisualStyleBackColor = True
        '
        'TabCHNo
        '
        Me.TabCHNo.Controls.Add(Me.TabPage3)
        Me.TabCHNo.Controls.Add(Me.TabPage4)
        Me.TabCHNo.Controls.Add(Me.TabPage5)
        Me.TabCHNo.Controls.Add(Me.TabPage6)
        Me.TabCHNo.Controls.Add(Me.TabPage7)
        Me.TabCHNo.Controls.Add(Me.TabPage8)
        Me.TabCHNo.Controls.Add(Me.TabPage9)
        Me.TabCHNo.Controls.Add(Me.TabPage10)
        Me.TabCHNo.Controls.Add(Me.TabPage11)
        Me.TabCHNo.Controls.Add(Me.TabPage12)
        resources.ApplyResources(Me.TabCHNo, "TabCHNo")
        Me.TabCHNo.Name = "TabCHNo"
        Me.TabCHNo.SelectedIndex = 0
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        '
        'TabPage6
        '
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        '
        'TabPage8
        '
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Name = "TabPage8"
        '
        'TabPage9
        '
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Name = "TabPage9"
        '
        'TabPage10
        '
        resources.ApplyResources(Me.TabPage10, "TabPage10")
        Me.TabPage10.Name = "TabPage10"
        '
        'TabPage11
        '
        resources.ApplyResources(Me.TabPage11, "TabPage11")
        Me.TabPage11.Name = "TabPage11"
        '
        'TabPage12
        '
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Name = "TabPage12"
        '
        'TabChannel
        '
        Me.TabChannel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabChannel.Controls.Add(Me.GrbErr1)
        Me.TabChannel.Controls.Add(Me.CmbCH)
        Me.TabChannel.Controls.Add(Me.Label53)
        Me.TabChannel.Controls.Add(Me.GroupBox2)
        Me.TabChannel.Controls.Add(Me.TabControl3)
        Me.TabChannel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TabChannel, "TabChannel")
        Me.TabChannel.Name = "TabChannel"
        '
        'GrbErr1
        '
        Me.GrbErr1.Controls.Add(Me.LblErr)
        resources.ApplyResources(Me.GrbErr1, "GrbErr1")
        Me.GrbErr1.Name = "GrbErr1"
        Me.GrbErr1.TabStop = False
        '
        'LblErr
        '
        Me.LblErr.BackColor = System.Drawing.Color.Red
        Me.LblErr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblErr, "LblErr")
        Me.LblErr.Name = "LblErr"
        '
        'CmbCH
        '
        Me.CmbCH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCH.FormattingEnabled = True
        resources.ApplyResources(Me.CmbCH, "CmbCH")
        Me.CmbCH.Name = "CmbCH"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GrbBlock)
        Me.GroupBox2.Controls.Add(Me.GrbMainCH2)
        Me.GroupBox2.Controls.Add(Me.GrbMainCH1)
        Me.GroupBox2.Controls.Add(Me.LblMV2)
        Me.GroupBox2.Controls.Add(Me.LblMV)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV1_4)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV1_3)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV1_2)
        Me.GroupBox2.Controls.Add(Me.LblMV1)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV2_4)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV2_3)
        Me.GroupBox2.Controls.Add(Me.Lbl_MV2_2)
        Me.GroupBox2.Controls.Add(Me.LblMV21)
        Me.GroupBox2.Controls.Add(Me.Lbl_OUT2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ProgressBar2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Lbl_OUT1)
        Me.GroupBox2.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GrbBlock
        '
        Me.GrbBlock.Controls.Add(Me.LblBlock)
        resources.ApplyResources(Me.GrbBlock, "GrbBlock")
        Me.GrbBlock.Name = "GrbBlock"
        Me.GrbBlock.TabStop = False
        '
        'LblBlock
        '
        Me.LblBlock.BackColor = System.Drawing.Color.White
        Me.LblBlock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblBlock, "LblBlock")
        Me.LblBlock.Name = "LblBlock"
        '
        'GrbMainCH2
        '
        Me.GrbMainCH2.Controls.Add(Me.Lbl_ALM24)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_ALM23)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_ALM22)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_HB22)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_HB21)
        Me.GrbMainCH2.Controls.Add(Me.CkbDiffCH2)
        Me.GrbMainCH2.Controls.Add(Me.LblCH22PV1)
        Me.GrbMainCH2.Controls.Add(Me.LblCH22PV)
        Me.GrbMainCH2.Controls.Add(Me.LblCH2PV)
        Me.GrbMainCH2.Controls.Add(Me.LblCH2SV)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_ALM2)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT2)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT1)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT2_2)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT1_1)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT2_1)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_CH2CT1_2)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_DOWN2)
        Me.GrbMainCH2.Controls.Add(Me.LblCH2PV1)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_UP2)
        Me.GrbMainCH2.Controls.Add(Me.LblTani2)
        Me.GrbMainCH2.Controls.Add(Me.LblCH2SV1)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_LOOP2)
        Me.GrbMainCH2.Controls.Add(Me.Lbl_AT2)
        resources.ApplyResources(Me.GrbMainCH2, "GrbMainCH2")
        Me.GrbMainCH2.Name = "GrbMainCH2"
        Me.GrbMainCH2.TabStop = False
        '
        'Lbl_ALM24
        '
        Me.Lbl_ALM24.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM24, "Lbl_ALM24")
        Me.Lbl_ALM24.Name = "Lbl_ALM24"
        '
        'Lbl_ALM23
        '
        Me.Lbl_ALM23.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM23, "Lbl_ALM23")
        Me.Lbl_ALM23.Name = "Lbl_ALM23"
        '
        'Lbl_ALM22
        '
        Me.Lbl_ALM22.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM22, "Lbl_ALM22")
        Me.Lbl_ALM22.Name = "Lbl_ALM22"
        '
        'Lbl_HB22
        '
        Me.Lbl_HB22.BackColor = System.Drawing.Color.White
        Me.Lbl_HB22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_HB22, "Lbl_HB22")
        Me.Lbl_HB22.Name = "Lbl_HB22"
        '
        'Lbl_HB21
        '
        Me.Lbl_HB21.BackColor = System.Drawing.Color.White
        Me.Lbl_HB21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_HB21, "Lbl_HB21")
        Me.Lbl_HB21.Name = "Lbl_HB21"
        '
        'CkbDiffCH2
        '
        resources.ApplyResources(Me.CkbDiffCH2, "CkbDiffCH2")
        Me.CkbDiffCH2.Name = "CkbDiffCH2"
        Me.CkbDiffCH2.UseVisualStyleBackColor = True
        '
        'LblCH22PV1
        '
        resources.ApplyResources(Me.LblCH22PV1, "LblCH22PV1")
        Me.LblCH22PV1.ForeColor = System.Drawing.Color.Chocolate
        Me.LblCH22PV1.Name = "LblCH22PV1"
        '
        'LblCH22PV
        '
        Me.LblCH22PV.BackColor = System.Drawing.Color.White
        Me.LblCH22PV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH22PV, "LblCH22PV")
        Me.LblCH22PV.ForeColor = System.Drawing.Color.Sienna
        Me.LblCH22PV.Name = "LblCH22PV"
        '
        'LblCH2PV
        '
        Me.LblCH2PV.BackColor = System.Drawing.Color.White
        Me.LblCH2PV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH2PV, "LblCH2PV")
        Me.LblCH2PV.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblCH2PV.Name = "LblCH2PV"
        '
        'LblCH2SV
        '
        Me.LblCH2SV.BackColor = System.Drawing.Color.White
        Me.LblCH2SV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH2SV, "LblCH2SV")
        Me.LblCH2SV.ForeColor = System.Drawing.Color.Green
        Me.LblCH2SV.Name = "LblCH2SV"
        '
        'Lbl_ALM2
        '
        Me.Lbl_ALM2.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM2, "Lbl_ALM2")
        Me.Lbl_ALM2.Name = "Lbl_ALM2"
        '
        'Lbl_CH2CT2
        '
        Me.Lbl_CH2CT2.BackColor = System.Drawing.Color.White
        Me.Lbl_CH2CT2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_CH2CT2, "Lbl_CH2CT2")
        Me.Lbl_CH2CT2.Name = "Lbl_CH2CT2"
        '
        'Lbl_CH2CT1
        '
        Me.Lbl_CH2CT1.BackColor = System.Drawing.Color.White
        Me.Lbl_CH2CT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_CH2CT1, "Lbl_CH2CT1")
        Me.Lbl_CH2CT1.Name = "Lbl_CH2CT1"
        '
        'Lbl_CH2CT2_2
        '
        resources.ApplyResources(Me.Lbl_CH2CT2_2, "Lbl_CH2CT2_2")
        Me.Lbl_CH2CT2_2.Name = "Lbl_CH2CT2_2"
        '
        'Lbl_CH2CT1_1
        '
        resources.ApplyResources(Me.Lbl_CH2CT1_1, "Lbl_CH2CT1_1")
        Me.Lbl_CH2CT1_1.Name = "Lbl_CH2CT1_1"
        '
        'Lbl_CH2CT2_1
        '
        resources.ApplyResources(Me.Lbl_CH2CT2_1, "Lbl_CH2CT2_1")
        Me.Lbl_CH2CT2_1.Name = "Lbl_CH2CT2_1"
        '
        'Lbl_CH2CT1_2
        '
        resources.ApplyResources(Me.Lbl_CH2CT1_2, "Lbl_CH2CT1_2")
        Me.Lbl_CH2CT1_2.Name = "Lbl_CH2CT1_2"
        '
        'Lbl_DOWN2
        '
        Me.Lbl_DOWN2.BackColor = System.Drawing.Color.White
        Me.Lbl_DOWN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_DOWN2, "Lbl_DOWN2")
        Me.Lbl_DOWN2.Name = "Lbl_DOWN2"
        '
        'LblCH2PV1
        '
        resources.ApplyResources(Me.LblCH2PV1, "LblCH2PV1")
        Me.LblCH2PV1.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.LblCH2PV1.Name = "LblCH2PV1"
        '
        'Lbl_UP2
        '
        Me.Lbl_UP2.BackColor = System.Drawing.Color.White
        Me.Lbl_UP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_UP2, "Lbl_UP2")
        Me.Lbl_UP2.Name = "Lbl_UP2"
        '
        'LblTani2
        '
        resources.ApplyResources(Me.LblTani2, "LblTani2")
        Me.LblTani2.Name = "LblTani2"
        '
        'LblCH2SV1
        '
        resources.ApplyResources(Me.LblCH2SV1, "LblCH2SV1")
        Me.LblCH2SV1.ForeColor = System.Drawing.Color.Green
        Me.LblCH2SV1.Name = "LblCH2SV1"
        '
        'Lbl_LOOP2
        '
        Me.Lbl_LOOP2.BackColor = System.Drawing.Color.White
        Me.Lbl_LOOP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_LOOP2, "Lbl_LOOP2")
        Me.Lbl_LOOP2.Name = "Lbl_LOOP2"
        '
        'Lbl_AT2
        '
        Me.Lbl_AT2.BackColor = System.Drawing.Color.White
        Me.Lbl_AT2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_AT2, "Lbl_AT2")
        Me.Lbl_AT2.Name = "Lbl_AT2"
        '
        'GrbMainCH1
        '
        Me.GrbMainCH1.Controls.Add(Me.Lbl_ALM14)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_ALM13)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_ALM12)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_HB11)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_HB12)
        Me.GrbMainCH1.Controls.Add(Me.CkbDiffCH1)
        Me.GrbMainCH1.Controls.Add(Me.LblCH12PV1)
        Me.GrbMainCH1.Controls.Add(Me.LblCH12PV)
        Me.GrbMainCH1.Controls.Add(Me.LblCH1PV)
        Me.GrbMainCH1.Controls.Add(Me.LblCH1SV)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_ALM1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_AT1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT2)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT1)
        Me.GrbMainCH1.Controls.Add(Me.LblTani)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT2_2)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT1_1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_UP1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT2_1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_DOWN1)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_CH1CT1_2)
        Me.GrbMainCH1.Controls.Add(Me.Lbl_LOOP1)
        Me.GrbMainCH1.Controls.Add(Me.LblCH1PV1)
        Me.GrbMainCH1.Controls.Add(Me.LblCH1SV1)
        resources.ApplyResources(Me.GrbMainCH1, "GrbMainCH1")
        Me.GrbMainCH1.Name = "GrbMainCH1"
        Me.GrbMainCH1.TabStop = False
        '
        'Lbl_ALM14
        '
        Me.Lbl_ALM14.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM14, "Lbl_ALM14")
        Me.Lbl_ALM14.Name = "Lbl_ALM14"
        '
        'Lbl_ALM13
        '
        Me.Lbl_ALM13.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM13, "Lbl_ALM13")
        Me.Lbl_ALM13.Name = "Lbl_ALM13"
        '
        'Lbl_ALM12
        '
        Me.Lbl_ALM12.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM12, "Lbl_ALM12")
        Me.Lbl_ALM12.Name = "Lbl_ALM12"
        '
        'Lbl_HB11
        '
        Me.Lbl_HB11.BackColor = System.Drawing.Color.White
        Me.Lbl_HB11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_HB11, "Lbl_HB11")
        Me.Lbl_HB11.Name = "Lbl_HB11"
        '
        'Lbl_HB12
        '
        Me.Lbl_HB12.BackColor = System.Drawing.Color.White
        Me.Lbl_HB12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_HB12, "Lbl_HB12")
        Me.Lbl_HB12.Name = "Lbl_HB12"
        '
        'CkbDiffCH1
        '
        resources.ApplyResources(Me.CkbDiffCH1, "CkbDiffCH1")
        Me.CkbDiffCH1.Name = "CkbDiffCH1"
        Me.CkbDiffCH1.UseVisualStyleBackColor = True
        '
        'LblCH12PV1
        '
        resources.ApplyResources(Me.LblCH12PV1, "LblCH12PV1")
        Me.LblCH12PV1.ForeColor = System.Drawing.Color.Chocolate
        Me.LblCH12PV1.Name = "LblCH12PV1"
        '
        'LblCH12PV
        '
        Me.LblCH12PV.BackColor = System.Drawing.Color.White
        Me.LblCH12PV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH12PV, "LblCH12PV")
        Me.LblCH12PV.ForeColor = System.Drawing.Color.Sienna
        Me.LblCH12PV.Name = "LblCH12PV"
        '
        'LblCH1PV
        '
        Me.LblCH1PV.BackColor = System.Drawing.Color.White
        Me.LblCH1PV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH1PV, "LblCH1PV")
        Me.LblCH1PV.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblCH1PV.Name = "LblCH1PV"
        '
        'LblCH1SV
        '
        Me.LblCH1SV.BackColor = System.Drawing.Color.White
        Me.LblCH1SV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblCH1SV, "LblCH1SV")
        Me.LblCH1SV.ForeColor = System.Drawing.Color.Green
        Me.LblCH1SV.Name = "LblCH1SV"
        '
        'Lbl_ALM1
        '
        Me.Lbl_ALM1.BackColor = System.Drawing.Color.White
        Me.Lbl_ALM1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_ALM1, "Lbl_ALM1")
        Me.Lbl_ALM1.Name = "Lbl_ALM1"
        '
        'Lbl_AT1
        '
        Me.Lbl_AT1.BackColor = System.Drawing.Color.White
        Me.Lbl_AT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_AT1, "Lbl_AT1")
        Me.Lbl_AT1.Name = "Lbl_AT1"
        '
        'Lbl_CH1CT2
        '
        Me.Lbl_CH1CT2.BackColor = System.Drawing.Color.White
        Me.Lbl_CH1CT2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_CH1CT2, "Lbl_CH1CT2")
        Me.Lbl_CH1CT2.Name = "Lbl_CH1CT2"
        '
        'Lbl_CH1CT1
        '
        Me.Lbl_CH1CT1.BackColor = System.Drawing.Color.White
        Me.Lbl_CH1CT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_CH1CT1, "Lbl_CH1CT1")
        Me.Lbl_CH1CT1.Name = "Lbl_CH1CT1"
        '
        'LblTani
        '
        resources.ApplyResources(Me.LblTani, "LblTani")
        Me.LblTani.Name = "LblTani"
        '
        'Lbl_CH1CT2_2
        '
        resources.ApplyResources(Me.Lbl_CH1CT2_2, "Lbl_CH1CT2_2")
        Me.Lbl_CH1CT2_2.Name = "Lbl_CH1CT2_2"
        '
        'Lbl_CH1CT1_1
        '
        resources.ApplyResources(Me.Lbl_CH1CT1_1, "Lbl_CH1CT1_1")
        Me.Lbl_CH1CT1_1.Name = "Lbl_CH1CT1_1"
        '
        'Lbl_UP1
        '
        Me.Lbl_UP1.BackColor = System.Drawing.Color.White
        Me.Lbl_UP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_UP1, "Lbl_UP1")
        Me.Lbl_UP1.Name = "Lbl_UP1"
        '
        'Lbl_CH1CT2_1
        '
        resources.ApplyResources(Me.Lbl_CH1CT2_1, "Lbl_CH1CT2_1")
        Me.Lbl_CH1CT2_1.Name = "Lbl_CH1CT2_1"
        '
        'Lbl_DOWN1
        '
        Me.Lbl_DOWN1.BackColor = System.Drawing.Color.White
        Me.Lbl_DOWN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_DOWN1, "Lbl_DOWN1")
        Me.Lbl_DOWN1.Name = "Lbl_DOWN1"
        '
        'Lbl_CH1CT1_2
        '
        resources.ApplyResources(Me.Lbl_CH1CT1_2, "Lbl_CH1CT1_2")
        Me.Lbl_CH1CT1_2.Name = "Lbl_CH1CT1_2"
        '
        'Lbl_LOOP1
        '
        Me.Lbl_LOOP1.BackColor = System.Drawing.Color.White
        Me.Lbl_LOOP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_LOOP1, "Lbl_LOOP1")
        Me.Lbl_LOOP1.Name = "Lbl_LOOP1"
        '
        'LblCH1PV1
        '
        resources.ApplyResources(Me.LblCH1PV1, "LblCH1PV1")
        Me.LblCH1PV1.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.LblCH1PV1.Name = "LblCH1PV1"
        '
        'LblCH1SV1
        '
        resources.ApplyResources(Me.LblCH1SV1, "LblCH1SV1")
        Me.LblCH1SV1.ForeColor = System.Drawing.Color.Green
        Me.LblCH1SV1.Name = "LblCH1SV1"
        '
        'LblMV2
        '
        Me.LblMV2.BackColor = System.Drawing.Color.White
        Me.LblMV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMV2, "LblMV2")
        Me.LblMV2.ForeColor = System.Drawing.Color.Black
        Me.LblMV2.Name = "LblMV2"
        '
        'LblMV
        '
        Me.LblMV.BackColor = System.Drawing.Color.White
        Me.LblMV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMV, "LblMV")
        Me.LblMV.ForeColor = System.Drawing.Color.Black
        Me.LblMV.Name = "LblMV"
        '
        'Lbl_MV1_4
        '
        resources.ApplyResources(Me.Lbl_MV1_4, "Lbl_MV1_4")
        Me.Lbl_MV1_4.Name = "Lbl_MV1_4"
        '
        'Lbl_MV1_3
        '
        resources.ApplyResources(Me.Lbl_MV1_3, "Lbl_MV1_3")
        Me.Lbl_MV1_3.Name = "Lbl_MV1_3"
        '
        'Lbl_MV1_2
        '
        resources.ApplyResources(Me.Lbl_MV1_2, "Lbl_MV1_2")
        Me.Lbl_MV1_2.Name = "Lbl_MV1_2"
        '
        'LblMV1
        '
        resources.ApplyResources(Me.LblMV1, "LblMV1")
        Me.LblMV1.ForeColor = System.Drawing.Color.Black
        Me.LblMV1.Name = "LblMV1"
        '
        'Lbl_MV2_4
        '
        resources.ApplyResources(Me.Lbl_MV2_4, "Lbl_MV2_4")
        Me.Lbl_MV2_4.Name = "Lbl_MV2_4"
        '
        'Lbl_MV2_3
        '
        resources.ApplyResources(Me.Lbl_MV2_3, "Lbl_MV2_3")
        Me.Lbl_MV2_3.Name = "Lbl_MV2_3"
        '
        'Lbl_MV2_2
        '
        resources.ApplyResources(Me.Lbl_MV2_2, "Lbl_MV2_2")
        Me.Lbl_MV2_2.Name = "Lbl_MV2_2"
        '
        'LblMV21
        '
        resources.ApplyResources(Me.LblMV21, "LblMV21")
        Me.LblMV21.Name = "LblMV21"
        '
        'Lbl_OUT2
        '
        Me.Lbl_OUT2.BackColor = System.Drawing.Color.White
        Me.Lbl_OUT2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_OUT2, "Lbl_OUT2")
        Me.Lbl_OUT2.Name = "Lbl_OUT2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.ForeColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.ProgressBar2, "ProgressBar2")
        Me.ProgressBar2.Maximum = 110
        Me.ProgressBar2.Name = "ProgressBar2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lbl_OUT1
        '
        Me.Lbl_OUT1.BackColor = System.Drawing.Color.White
        Me.Lbl_OUT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_OUT1, "Lbl_OUT1")
        Me.Lbl_OUT1.Name = "Lbl_OUT1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Maximum = 110
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.CH1Para1)
        Me.TabControl3.Controls.Add(Me.CH1Para2)
        Me.TabControl3.Controls.Add(Me.CH1Para3)
        Me.TabControl3.Controls.Add(Me.CH2Para1)
        Me.TabControl3.Controls.Add(Me.CH2Para2)
        Me.TabControl3.Controls.Add(Me.CH2Para3)
        Me.TabControl3.Controls.Add(Me.TabOther)
        resources.ApplyResources(Me.TabControl3, "TabControl3")
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        '
        'CH1Para1
        '
        Me.CH1Para1.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CH1Para1, "CH1Para1")
        Me.CH1Para1.Name = "CH1Para1"
        Me.CH1Para1.UseVisualStyleBackColor = True
        '
        'CH1Para2
        '
        Me.CH1Para2.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CH1Para2, "CH1Para2")
        Me.CH1Para2.Name = "CH1Para2"
        Me.CH1Para2.UseVisualStyleBackColor = True
        '
        'CH1Para3
        '
        Me.CH1Para3.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CH1Para3, "CH1Para3")
        Me.CH1Para3.Name = "CH1Para3"
        Me.CH1Para3.UseVisualStyleBackColor = True
        '
        'CH2Para1
        '
        Me.CH2Para1.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CH2Para1, "CH2Para1")
        Me.CH2Para1.Name = "CH2Para1"
        Me.CH2Para1.UseVisualStyleBackColor = True
        '
        'CH2Para2
        '
        Me.CH2Para2.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CH2Para2, "CH2Para2")
        Me.CH2Para2.Name = "CH2Para2"
        Me.CH2Para2.UseVisualStyleBackColor = True
        '
        'CH2Para3
        '
        resources.ApplyResources(Me.CH2Para3, "CH2Para3")
        Me.CH2Para3.Name = "CH2Para3"
        Me.CH2Para3.UseVisualStyleBackColor = True
        '
        'TabOther
        '
        resources.ApplyResources(Me.TabOther, "TabOther")
        Me.TabOther.Name = "TabOther"
        Me.TabOther.UseVisualStyleBackColor = True
        '
        'TabTrace
        '
        Me.TabTrace.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabTrace.Controls.Add(Me.LblLogMsg)
        Me.TabTrace.Controls.Add(Me.LblTraceMsg)
        Me.TabTrace.Controls.Add(Me.CmdLogging)
        Me.TabTrace.Controls.Add(Me.CmdTrace)
        Me.TabTrace.Controls.Add(Me.CkbSynchro2)
        Me.TabTrace.Controls.Add(Me.CkbSynchro)
        Me.TabTrace.Controls.Add(Me.GroupChart2)
        Me.TabTrace.Controls.Add(Me.LblTanei)
        Me.TabTrace.Controls.Add(Me.LblXS11)
        Me.TabTrace.Controls.Add(Me.LblXS10)
        Me.TabTrace.Controls.Add(Me.LblXS9)
        Me.TabTrace.Controls.Add(Me.LblXS8)
        Me.TabTrace.Controls.Add(Me.LblXS7)
        Me.TabTrace.Controls.Add(Me.LblXS6)
        Me.TabTrace.Controls.Add(Me.LblXS5)
        Me.TabTrace.Controls.Add(Me.LblXS4)
        Me.TabTrace.Controls.Add(Me.LblXS3)
        Me.TabTrace.Controls.Add(Me.LblXS2)
        Me.TabTrace.Controls.Add(Me.LblXS1)
        Me.TabTrace.Controls.Add(Me.LblYS1)
        Me.TabTrace.Controls.Add(Me.LblYS2)
        Me.TabTrace.Controls.Add(Me.LblYS3)
        Me.TabTrace.Controls.Add(Me.LblLogging)
        Me.TabTrace.Controls.Add(Me.Label6)
        Me.TabTrace.Controls.Add(Me.GroupChart)
        Me.TabTrace.Controls.Add(Me.GroupYScal)
        Me.TabTrace.Controls.Add(Me.GroupXScal)
        Me.TabTrace.Controls.Add(Me.PictureBox1)
        Me.TabTrace.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TabTrace, "TabTrace")
        Me.TabTrace.Name = "TabTrace"
        '
        'LblLogMsg
        '
        Me.LblLogMsg.BackColor = System.Drawing.Color.White
        Me.LblLogMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblLogMsg, "LblLogMsg")
        Me.LblLogMsg.Name = "LblLogMsg"
        '
        'LblTraceMsg
        '
        Me.LblTraceMsg.BackColor = System.Drawing.Color.White
        Me.LblTraceMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblTraceMsg, "LblTraceMsg")
        Me.LblTraceMsg.Name = "LblTraceMsg"
        '
        'CmdLogging
        '
        resources.ApplyResources(Me.CmdLogging, "CmdLogging")
        Me.CmdLogging.Name = "CmdLogging"
        Me.CmdLogging.UseVisualStyleBackColor = True
        '
        'CmdTrace
        '
        resources.ApplyResources(Me.CmdTrace, "CmdTrace")
        Me.CmdTrace.Name = "CmdTrace"
        Me.CmdTrace.UseVisualStyleBackColor = True
        '
        'CkbSynchro2
        '
        resources.ApplyResources(Me.CkbSynchro2, "CkbSynchro2")
        Me.CkbSynchro2.Name = "CkbSynchro2"
        Me.CkbSynchro2.UseVisualStyleBackColor = True
        '
        'CkbSynchro
        '
        resources.ApplyResources(Me.CkbSynchro, "CkbSynchro")
        Me.CkbSynchro.Name = "CkbSynchro"
        Me.CkbSynchro.UseVisualStyleBackColor = True
        '
        'GroupChart2
        '
        Me.GroupChart2.Controls.Add(Me.Cmd_Color7)
        Me.GroupChart2.Controls.Add(Me.Cmd_Color6)
        Me.GroupChart2.Controls.Add(Me.Cmd_Color5)
        resources.ApplyResources(Me.GroupChart2, "GroupChart2")
        Me.GroupChart2.Name = "GroupChart2"
        Me.GroupChart2.TabStop = False
        '
        'Cmd_Color7
        '
        Me.Cmd_Color7.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color7, "Cmd_Color7")
        Me.Cmd_Color7.Name = "Cmd_Color7"
        Me.Cmd_Color7.UseVisualStyleBackColor = False
        '
        'Cmd_Color6
        '
        Me.Cmd_Color6.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color6, "Cmd_Color6")
        Me.Cmd_Color6.Name = "Cmd_Color6"
        Me.Cmd_Color6.UseVisualStyleBackColor = False
        '
        'Cmd_Color5
        '
        Me.Cmd_Color5.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color5, "Cmd_Color5")
        Me.Cmd_Color5.Name = "Cmd_Color5"
        Me.Cmd_Color5.UseVisualStyleBackColor = False
        '
        'LblTanei
        '
        resources.ApplyResources(Me.LblTanei, "LblTanei")
        Me.LblTanei.Name = "LblTanei"
        '
        'LblXS11
        '
        resources.ApplyResources(Me.LblXS11, "LblXS11")
        Me.LblXS11.Name = "LblXS11"
        '
        'LblXS10
        '
        resources.ApplyResources(Me.LblXS10, "LblXS10")
        Me.LblXS10.Name = "LblXS10"
        '
        'LblXS9
        '
        resources.ApplyResources(Me.LblXS9, "LblXS9")
        Me.LblXS9.Name = "LblXS9"
        '
        'LblXS8
        '
        resources.ApplyResources(Me.LblXS8, "LblXS8")
        Me.LblXS8.Name = "LblXS8"
        '
        'LblXS7
        '
        resources.ApplyResources(Me.LblXS7, "LblXS7")
        Me.LblXS7.Name = "LblXS7"
        '
        'LblXS6
        '
        resources.ApplyResources(Me.LblXS6, "LblXS6")
        Me.LblXS6.Name = "LblXS6"
        '
        'LblXS5
        '
        resources.ApplyResources(Me.LblXS5, "LblXS5")
        Me.LblXS5.Name = "LblXS5"
        '
        'LblXS4
        '
        resources.ApplyResources(Me.LblXS4, "LblXS4")
        Me.LblXS4.Name = "LblXS4"
        '
        'LblXS3
        '
        resources.ApplyResources(Me.LblXS3, "LblXS3")
        Me.LblXS3.Name = "LblXS3"
        '
        'LblXS2
        '
        resources.ApplyResources(Me.LblXS2, "LblXS2")
        Me.LblXS2.Name = "LblXS2"
        '
        'LblXS1
        '
        resources.ApplyResources(Me.LblXS1, "LblXS1")
        Me.LblXS1.Name = "LblXS1"
        '
        'LblYS1
        '
        resources.ApplyResources(Me.LblYS1, "LblYS1")
        Me.LblYS1.Name = "LblYS1"
        '
        'LblYS2
        '
        resources.ApplyResources(Me.LblYS2, "LblYS2")
        Me.LblYS2.Name = "LblYS2"
        '
        'LblYS3
        '
        resources.ApplyResources(Me.LblYS3, "LblYS3")
        Me.LblYS3.Name = "LblYS3"
        '
        'LblLogging
        '
        Me.LblLogging.BackColor = System.Drawing.Color.White
        Me.LblLogging.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblLogging, "LblLogging")
        Me.LblLogging.Name = "LblLogging"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'GroupChart
        '
        Me.GroupChart.Controls.Add(Me.Cmd_Color4)
        Me.GroupChart.Controls.Add(Me.Cmd_Color3)
        Me.GroupChart.Controls.Add(Me.Cmd_Color2)
        Me.GroupChart.Controls.Add(Me.Cmd_Color1)
        resources.ApplyResources(Me.GroupChart, "GroupChart")
        Me.GroupChart.Name = "GroupChart"
        Me.GroupChart.TabStop = False
        '
        'Cmd_Color4
        '
        Me.Cmd_Color4.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color4, "Cmd_Color4")
        Me.Cmd_Color4.Name = "Cmd_Color4"
        Me.Cmd_Color4.UseVisualStyleBackColor = False
        '
        'Cmd_Color3
        '
        Me.Cmd_Color3.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color3, "Cmd_Color3")
        Me.Cmd_Color3.Name = "Cmd_Color3"
        Me.Cmd_Color3.UseVisualStyleBackColor = False
        '
        'Cmd_Color2
        '
        Me.Cmd_Color2.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color2, "Cmd_Color2")
        Me.Cmd_Color2.Name = "Cmd_Color2"
        Me.Cmd_Color2.UseVisualStyleBackColor = False
        '
        'Cmd_Color1
        '
        Me.Cmd_Color1.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Color1, "Cmd_Color1")
        Me.Cmd_Color1.Name = "Cmd_Color1"
        Me.Cmd_Color1.UseVisualStyleBackColor = False
        '
        'GroupYScal
        '
        Me.GroupYScal.Controls.Add(Me.Cmd_Division)
        Me.GroupYScal.Controls.Add(Me.Cmd_SL)
        Me.GroupYScal.Controls.Add(Me.Cmd_SH)
        Me.GroupYScal.Controls.Add(Me.Lbl_Division1)
        Me.GroupYScal.Controls.Add(Me.Lbl_Low1)
        Me.GroupYScal.Controls.Add(Me.Lbl_High1)
        resources.ApplyResources(Me.GroupYScal, "GroupYScal")
        Me.GroupYScal.Name = "GroupYScal"
        Me.GroupYScal.TabStop = False
        '
        'Cmd_Division
        '
        Me.Cmd_Division.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_Division, "Cmd_Division")
        Me.Cmd_Division.Name = "Cmd_Division"
        Me.Cmd_Division.UseVisualStyleBackColor = False
        '
        'Cmd_SL
        '
        Me.Cmd_SL.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_SL, "Cmd_SL")
        Me.Cmd_SL.Name = "Cmd_SL"
        Me.Cmd_SL.UseVisualStyleBackColor = False
        '
        'Cmd_SH
        '
        Me.Cmd_SH.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Cmd_SH, "Cmd_SH")
        Me.Cmd_SH.Name = "Cmd_SH"
        Me.Cmd_SH.UseVisualStyleBackColor = False
        '
        'Lbl_Division1
        '
        Me.Lbl_Division1.BackColor = System.Drawing.Color.White
        Me.Lbl_Division1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Division1, "Lbl_Division1")
        Me.Lbl_Division1.Name = "Lbl_Division1"
        '
        'Lbl_Low1
        '
        Me.Lbl_Low1.BackColor = System.Drawing.Color.White
        Me.Lbl_Low1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Low1, "Lbl_Low1")
        Me.Lbl_Low1.Name = "Lbl_Low1"
        '
        'Lbl_High1
        '
        Me.Lbl_High1.BackColor = System.Drawing.Color.White
        Me.Lbl_High1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_High1, "Lbl_High1")
        Me.Lbl_High1.Name = "Lbl_High1"
        '
        'GroupXScal
        '
        Me.GroupXScal.Controls.Add(Me.Lbl_T3)
        Me.GroupXScal.Controls.Add(Me.Opt_03)
        Me.GroupXScal.Controls.Add(Me.Opt_02)
        Me.GroupXScal.Controls.Add(Me.Opt_01)
        Me.GroupXScal.Controls.Add(Me.Cmd_Time)
        Me.GroupXScal.Controls.Add(Me.Lbl_T2)
        resources.ApplyResources(Me.GroupXScal, "GroupXScal")
        Me.GroupXScal.Name = "GroupXScal"
        Me.GroupXScal.TabStop = False
        '
        'Lbl_T3
        '
        resources.ApplyResources(Me.Lbl_T3, "Lbl_T3")
        Me.Lbl_T3.Name = "Lbl_T3"
        '
        'Opt_03
        '
        resources.ApplyResources(Me.Opt_03, "Opt_03")
        Me.Opt_03.Name = "Opt_03"
        Me.Opt_03.UseVisualStyleBackColor = True
        '
        'Opt_02
        '
        resources.ApplyResources(Me.Opt_02, "Opt_02")
        Me.Opt_02.Name = "Opt_02"
        Me.Opt_02.UseVisualStyleBackColor = True
        '
        'Opt_01
        '
        Me.Opt_01.Checked = True
        resources.ApplyResources(Me.Opt_01, "Opt_01")
        Me.Opt_01.Name = "Opt_01"
        Me.Opt_01.TabStop = True
        Me.Opt_01.UseVisualStyleBackColor = True
        '
        'Cmd_Time
        '
        Me.Cmd_Time.BackColor = System.Drawing.Color.Aquamarine
        Me.Cmd_Time.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Cmd_Time, "Cmd_Time")
        Me.Cmd_Time.Name = "Cmd_Time"
        Me.Cmd_Time.UseVisualStyleBackColor = False
        '
        'Lbl_T2
        '
        Me.Lbl_T2.BackColor = System.Drawing.Color.White
        Me.Lbl_T2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_T2, "Lbl_T2")
        Me.Lbl_T2.Name = "Lbl_T2"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.MaximumSize = New System.Drawing.Size(27000, 3800)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.White
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.Name = "Button11"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.Name = "Button13"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.Name = "Button14"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.Name = "Button15"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.Name = "Button16"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.Name = "Button17"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.Name = "Button18"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.Name = "Button19"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.Name = "Button20"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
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
        'TimerChart
        '
        Me.TimerChart.Interval = 300
        '
        'MainDisp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Menu1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.Menu1
        Me.MaximizeBox = False
        Me.Name = "MainDisp"
        Me.Menu1.ResumeLayout(False)
        Me.Menu1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabCHNo.ResumeLayout(False)
        Me.TabChannel.ResumeLayout(False)
        Me.GrbErr1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GrbBlock.ResumeLayout(False)
        Me.GrbMainCH2.ResumeLayout(False)
        Me.GrbMainCH2.PerformLayout()
        Me.GrbMainCH1.ResumeLayout(False)
        Me.GrbMainCH1.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabTrace.ResumeLayout(False)
        Me.TabTrace.PerformLayout()
        Me.GroupChart2.ResumeLayout(False)
        Me.GroupChart.ResumeLayout(False)
        Me.GroupYScal.ResumeLayout(False)
        Me.GroupXScal.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
