Partial Class frmTarget
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTarget))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbWorkingDays = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCompanyTargetConnection = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvCompany = New System.Windows.Forms.DataGridView
        Me.rbtnCompanyLevelPropotion = New System.Windows.Forms.RadioButton
        Me.rbtnCompanyEqual = New System.Windows.Forms.RadioButton
        Me.cmbChannel = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.gbWeekDays = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkSunday = New System.Windows.Forms.CheckBox
        Me.chkSaturday = New System.Windows.Forms.CheckBox
        Me.chkFriday = New System.Windows.Forms.CheckBox
        Me.chkThrusday = New System.Windows.Forms.CheckBox
        Me.chkWendsday = New System.Windows.Forms.CheckBox
        Me.chkTuesday = New System.Windows.Forms.CheckBox
        Me.chkMonday = New System.Windows.Forms.CheckBox
        Me.txtCompanyTarget = New callarel.CurrencyTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbYears = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tpSite = New System.Windows.Forms.TabPage
        Me.btnSiteReset = New System.Windows.Forms.Button
        Me.dgvSite = New System.Windows.Forms.DataGridView
        Me.rbtnSiteEqually = New System.Windows.Forms.RadioButton
        Me.rbtnSitePropotioanlly = New System.Windows.Forms.RadioButton
        Me.tpEmployee = New System.Windows.Forms.TabPage
        Me.btnResetEmployee = New System.Windows.Forms.Button
        Me.rbtnEqually = New System.Windows.Forms.RadioButton
        Me.rbtnEmployeePropotionally = New System.Windows.Forms.RadioButton
        Me.dgvEmployee = New System.Windows.Forms.DataGridView
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiEqually = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPropotionally = New System.Windows.Forms.ToolStripMenuItem
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbWeekDays.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpSite.SuspendLayout()
        CType(Me.dgvSite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEmployee.SuspendLayout()
        CType(Me.dgvEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Working days:"
        '
        'cmbWorkingDays
        '
        Me.cmbWorkingDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorkingDays.FormattingEnabled = True
        Me.cmbWorkingDays.Items.AddRange(New Object() {"Week days", "Set working days"})
        Me.cmbWorkingDays.Location = New System.Drawing.Point(128, 16)
        Me.cmbWorkingDays.Name = "cmbWorkingDays"
        Me.cmbWorkingDays.Size = New System.Drawing.Size(187, 21)
        Me.cmbWorkingDays.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtCompanyTargetConnection)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.rbtnCompanyLevelPropotion)
        Me.GroupBox1.Controls.Add(Me.rbtnCompanyEqual)
        Me.GroupBox1.Controls.Add(Me.cmbChannel)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnApply)
        Me.GroupBox1.Controls.Add(Me.gbWeekDays)
        Me.GroupBox1.Controls.Add(Me.txtCompanyTarget)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbYears)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbWorkingDays)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1034, 305)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Company Target"
        '
        'txtCompanyTargetConnection
        '
        Me.txtCompanyTargetConnection.Location = New System.Drawing.Point(128, 94)
        Me.txtCompanyTargetConnection.MaxLength = 8
        Me.txtCompanyTargetConnection.Name = "txtCompanyTargetConnection"
        Me.txtCompanyTargetConnection.Size = New System.Drawing.Size(97, 21)
        Me.txtCompanyTargetConnection.TabIndex = 55
        Me.txtCompanyTargetConnection.Text = "0"
        Me.txtCompanyTargetConnection.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(113, 13)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "Target (Connections):"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvCompany)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 169)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(869, 130)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Company Target – Monthly Breakdown for 2007"
        '
        'dgvCompany
        '
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Location = New System.Drawing.Point(6, 19)
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.Size = New System.Drawing.Size(857, 105)
        Me.dgvCompany.TabIndex = 0
        '
        'rbtnCompanyLevelPropotion
        '
        Me.rbtnCompanyLevelPropotion.AutoSize = True
        Me.rbtnCompanyLevelPropotion.Location = New System.Drawing.Point(128, 121)
        Me.rbtnCompanyLevelPropotion.Name = "rbtnCompanyLevelPropotion"
        Me.rbtnCompanyLevelPropotion.Size = New System.Drawing.Size(178, 17)
        Me.rbtnCompanyLevelPropotion.TabIndex = 52
        Me.rbtnCompanyLevelPropotion.Text = "Distribute targets proportionally"
        Me.rbtnCompanyLevelPropotion.UseVisualStyleBackColor = True
        '
        'rbtnCompanyEqual
        '
        Me.rbtnCompanyEqual.AutoSize = True
        Me.rbtnCompanyEqual.Checked = True
        Me.rbtnCompanyEqual.Location = New System.Drawing.Point(128, 144)
        Me.rbtnCompanyEqual.Name = "rbtnCompanyEqual"
        Me.rbtnCompanyEqual.Size = New System.Drawing.Size(146, 17)
        Me.rbtnCompanyEqual.TabIndex = 52
        Me.rbtnCompanyEqual.TabStop = True
        Me.rbtnCompanyEqual.Text = "Distribute targets equally"
        Me.rbtnCompanyEqual.UseVisualStyleBackColor = True
        '
        'cmbChannel
        '
        Me.cmbChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChannel.FormattingEnabled = True
        Me.cmbChannel.Location = New System.Drawing.Point(703, 14)
        Me.cmbChannel.Name = "cmbChannel"
        Me.cmbChannel.Size = New System.Drawing.Size(89, 21)
        Me.cmbChannel.TabIndex = 50
        Me.cmbChannel.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(647, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Channel:"
        Me.Label11.Visible = False
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = WinResourceFile.ss_sub_apply
        Me.btnApply.Location = New System.Drawing.Point(359, 125)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 48
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'gbWeekDays
        '
        Me.gbWeekDays.Controls.Add(Me.Label10)
        Me.gbWeekDays.Controls.Add(Me.Label9)
        Me.gbWeekDays.Controls.Add(Me.Label8)
        Me.gbWeekDays.Controls.Add(Me.Label7)
        Me.gbWeekDays.Controls.Add(Me.Label6)
        Me.gbWeekDays.Controls.Add(Me.Label5)
        Me.gbWeekDays.Controls.Add(Me.Label4)
        Me.gbWeekDays.Controls.Add(Me.chkSunday)
        Me.gbWeekDays.Controls.Add(Me.chkSaturday)
        Me.gbWeekDays.Controls.Add(Me.chkFriday)
        Me.gbWeekDays.Controls.Add(Me.chkThrusday)
        Me.gbWeekDays.Controls.Add(Me.chkWendsday)
        Me.gbWeekDays.Controls.Add(Me.chkTuesday)
        Me.gbWeekDays.Controls.Add(Me.chkMonday)
        Me.gbWeekDays.Location = New System.Drawing.Point(330, 2)
        Me.gbWeekDays.Name = "gbWeekDays"
        Me.gbWeekDays.Size = New System.Drawing.Size(254, 43)
        Me.gbWeekDays.TabIndex = 22
        Me.gbWeekDays.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(226, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "S"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(192, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Tag = "6"
        Me.Label9.Text = "S"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(158, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "F"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(124, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "T"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(90, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "W"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "T"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "M"
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(226, 22)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(15, 14)
        Me.chkSunday.TabIndex = 27
        Me.chkSunday.Tag = "7"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(192, 22)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(15, 14)
        Me.chkSaturday.TabIndex = 26
        Me.chkSaturday.Tag = "6"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(158, 22)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(15, 14)
        Me.chkFriday.TabIndex = 25
        Me.chkFriday.Tag = "5"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkThrusday
        '
        Me.chkThrusday.AutoSize = True
        Me.chkThrusday.Location = New System.Drawing.Point(124, 22)
        Me.chkThrusday.Name = "chkThrusday"
        Me.chkThrusday.Size = New System.Drawing.Size(15, 14)
        Me.chkThrusday.TabIndex = 24
        Me.chkThrusday.Tag = "4"
        Me.chkThrusday.UseVisualStyleBackColor = True
        '
        'chkWendsday
        '
        Me.chkWendsday.AutoSize = True
        Me.chkWendsday.Location = New System.Drawing.Point(92, 22)
        Me.chkWendsday.Name = "chkWendsday"
        Me.chkWendsday.Size = New System.Drawing.Size(15, 14)
        Me.chkWendsday.TabIndex = 23
        Me.chkWendsday.Tag = "3"
        Me.chkWendsday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(56, 22)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(15, 14)
        Me.chkTuesday.TabIndex = 22
        Me.chkTuesday.Tag = "2"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Location = New System.Drawing.Point(22, 22)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(15, 14)
        Me.chkMonday.TabIndex = 21
        Me.chkMonday.Tag = "1"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'txtCompanyTarget
        '
        Me.txtCompanyTarget.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCompanyTarget.Location = New System.Drawing.Point(128, 68)
        Me.txtCompanyTarget.MaxLength = 8
        Me.txtCompanyTarget.Name = "txtCompanyTarget"
        Me.txtCompanyTarget.Size = New System.Drawing.Size(97, 21)
        Me.txtCompanyTarget.TabIndex = 6
        Me.txtCompanyTarget.Text = "0.0"
        Me.txtCompanyTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Target (GP):"
        '
        'cmbYears
        '
        Me.cmbYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYears.FormattingEnabled = True
        Me.cmbYears.Items.AddRange(New Object() {"2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030", "2031", "2032", "2033", "2034", "2035", "2036", "2037", "2038", "2039", "2040"})
        Me.cmbYears.Location = New System.Drawing.Point(128, 42)
        Me.cmbYears.Name = "cmbYears"
        Me.cmbYears.Size = New System.Drawing.Size(97, 21)
        Me.cmbYears.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Year:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Location = New System.Drawing.Point(7, 601)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1034, 2)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpSite)
        Me.tcMain.Controls.Add(Me.tpEmployee)
        Me.tcMain.Location = New System.Drawing.Point(7, 315)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(1033, 285)
        Me.tcMain.TabIndex = 45
        '
        'tpSite
        '
        Me.tpSite.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpSite.Controls.Add(Me.btnSiteReset)
        Me.tpSite.Controls.Add(Me.dgvSite)
        Me.tpSite.Controls.Add(Me.rbtnSiteEqually)
        Me.tpSite.Controls.Add(Me.rbtnSitePropotioanlly)
        Me.tpSite.Location = New System.Drawing.Point(4, 22)
        Me.tpSite.Name = "tpSite"
        Me.tpSite.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSite.Size = New System.Drawing.Size(1025, 259)
        Me.tpSite.TabIndex = 0
        Me.tpSite.Text = "Site Targets"
        Me.tpSite.UseVisualStyleBackColor = True
        '
        'btnSiteReset
        '
        Me.btnSiteReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSiteReset.BackgroundImage = CType(resources.GetObject("btnSiteReset.BackgroundImage"), System.Drawing.Image)
        Me.btnSiteReset.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSiteReset.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSiteReset.Image = WinResourceFile.ss_sub_reset
        Me.btnSiteReset.Location = New System.Drawing.Point(341, 16)
        Me.btnSiteReset.Name = "btnSiteReset"
        Me.btnSiteReset.Size = New System.Drawing.Size(113, 38)
        Me.btnSiteReset.TabIndex = 53
        Me.btnSiteReset.Text = "Apply company to sites"
        Me.btnSiteReset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSiteReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvSite
        '
        Me.dgvSite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSite.Location = New System.Drawing.Point(6, 56)
        Me.dgvSite.Name = "dgvSite"
        Me.dgvSite.Size = New System.Drawing.Size(1011, 197)
        Me.dgvSite.TabIndex = 0
        '
        'rbtnSiteEqually
        '
        Me.rbtnSiteEqually.AutoSize = True
        Me.rbtnSiteEqually.Checked = True
        Me.rbtnSiteEqually.Location = New System.Drawing.Point(9, 31)
        Me.rbtnSiteEqually.Name = "rbtnSiteEqually"
        Me.rbtnSiteEqually.Size = New System.Drawing.Size(216, 17)
        Me.rbtnSiteEqually.TabIndex = 52
        Me.rbtnSiteEqually.TabStop = True
        Me.rbtnSiteEqually.Text = "Reset based on company target equally"
        Me.rbtnSiteEqually.UseVisualStyleBackColor = True
        '
        'rbtnSitePropotioanlly
        '
        Me.rbtnSitePropotioanlly.AutoSize = True
        Me.rbtnSitePropotioanlly.Location = New System.Drawing.Point(9, 8)
        Me.rbtnSitePropotioanlly.Name = "rbtnSitePropotioanlly"
        Me.rbtnSitePropotioanlly.Size = New System.Drawing.Size(248, 17)
        Me.rbtnSitePropotioanlly.TabIndex = 52
        Me.rbtnSitePropotioanlly.Text = "Reset based on company target proportionally"
        Me.rbtnSitePropotioanlly.UseVisualStyleBackColor = True
        '
        'tpEmployee
        '
        Me.tpEmployee.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpEmployee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpEmployee.Controls.Add(Me.btnResetEmployee)
        Me.tpEmployee.Controls.Add(Me.rbtnEqually)
        Me.tpEmployee.Controls.Add(Me.rbtnEmployeePropotionally)
        Me.tpEmployee.Controls.Add(Me.dgvEmployee)
        Me.tpEmployee.Location = New System.Drawing.Point(4, 22)
        Me.tpEmployee.Name = "tpEmployee"
        Me.tpEmployee.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEmployee.Size = New System.Drawing.Size(1025, 259)
        Me.tpEmployee.TabIndex = 1
        Me.tpEmployee.Text = "Employee Targets"
        Me.tpEmployee.UseVisualStyleBackColor = True
        '
        'btnResetEmployee
        '
        Me.btnResetEmployee.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btnResetEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetEmployee.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnResetEmployee.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnResetEmployee.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnResetEmployee.Image = WinResourceFile.ss_sub_reset
        Me.btnResetEmployee.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnResetEmployee.Location = New System.Drawing.Point(304, 16)
        Me.btnResetEmployee.Name = "btnResetEmployee"
        Me.btnResetEmployee.Size = New System.Drawing.Size(107, 38)
        Me.btnResetEmployee.TabIndex = 56
        Me.btnResetEmployee.Text = "Apply to employees"
        Me.btnResetEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbtnEqually
        '
        Me.rbtnEqually.AutoSize = True
        Me.rbtnEqually.Checked = True
        Me.rbtnEqually.Location = New System.Drawing.Point(9, 31)
        Me.rbtnEqually.Name = "rbtnEqually"
        Me.rbtnEqually.Size = New System.Drawing.Size(216, 17)
        Me.rbtnEqually.TabIndex = 55
        Me.rbtnEqually.TabStop = True
        Me.rbtnEqually.Text = "Reset based on company target equally"
        Me.rbtnEqually.UseVisualStyleBackColor = True
        '
        'rbtnEmployeePropotionally
        '
        Me.rbtnEmployeePropotionally.AutoSize = True
        Me.rbtnEmployeePropotionally.Location = New System.Drawing.Point(9, 8)
        Me.rbtnEmployeePropotionally.Name = "rbtnEmployeePropotionally"
        Me.rbtnEmployeePropotionally.Size = New System.Drawing.Size(248, 17)
        Me.rbtnEmployeePropotionally.TabIndex = 54
        Me.rbtnEmployeePropotionally.Text = "Reset based on company target proportionally"
        Me.rbtnEmployeePropotionally.UseVisualStyleBackColor = True
        '
        'dgvEmployee
        '
        Me.dgvEmployee.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEmployee.Location = New System.Drawing.Point(6, 56)
        Me.dgvEmployee.Name = "dgvEmployee"
        Me.dgvEmployee.Size = New System.Drawing.Size(977, 197)
        Me.dgvEmployee.TabIndex = 1
        '
        'cmsMenu
        '
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem, Me.tsmiEqually, Me.tsmiPropotionally})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(204, 70)
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.TestToolStripMenuItem.Text = "Set number of days"
        '
        'tsmiEqually
        '
        Me.tsmiEqually.Name = "tsmiEqually"
        Me.tsmiEqually.Size = New System.Drawing.Size(203, 22)
        Me.tsmiEqually.Text = "Distribute Equally"
        '
        'tsmiPropotionally
        '
        Me.tsmiPropotionally.Name = "tsmiPropotionally"
        Me.tsmiPropotionally.Size = New System.Drawing.Size(203, 22)
        Me.tsmiPropotionally.Text = "Distribute Proportionally"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(953, 611)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 46
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(761, 611)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackColor = System.Drawing.Color.Transparent
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnUndo.Location = New System.Drawing.Point(857, 611)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 48
        Me.btnUndo.Text = "Undo"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = False
        '
        'frmTarget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 659)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1016, 638)
        Me.Name = "frmTarget"
        Me.Text = "target"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbWeekDays.ResumeLayout(False)
        Me.gbWeekDays.PerformLayout()
        Me.tcMain.ResumeLayout(False)
        Me.tpSite.ResumeLayout(False)
        Me.tpSite.PerformLayout()
        CType(Me.dgvSite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEmployee.ResumeLayout(False)
        Me.tpEmployee.PerformLayout()
        CType(Me.dgvEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
