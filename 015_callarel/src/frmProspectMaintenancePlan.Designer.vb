Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProspectMaintenancePlan
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProspectMaintenancePlan))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbnNoEndDate = New System.Windows.Forms.RadioButton()
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.pnlWeekly = New System.Windows.Forms.Panel()
        Me.pnlMonthly = New System.Windows.Forms.Panel()
        Me.ndDayMonths = New System.Windows.Forms.NumericUpDown()
        Me.cbDayStart = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbDay = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ndMonths = New System.Windows.Forms.NumericUpDown()
        Me.ndDay = New System.Windows.Forms.NumericUpDown()
        Me.rbnThe = New System.Windows.Forms.RadioButton()
        Me.rbnDay = New System.Windows.Forms.RadioButton()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.nbWeeklyRecurs = New System.Windows.Forms.NumericUpDown()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rbnEndDate = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnViewModify = New System.Windows.Forms.Button()
        Me.btnDisable = New System.Windows.Forms.Button()
        Me.btnEnable = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.dgvRules = New System.Windows.Forms.DataGridView()
        Me.btnDisableJob = New System.Windows.Forms.Button()
        Me.btnRunNow = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ndDailyFrequencyInterval = New System.Windows.Forms.NumericUpDown()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlDaily = New System.Windows.Forms.Panel()
        Me.lblDayRecursStatus = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblJobStatus = New System.Windows.Forms.Label()
        Me.cbFrequencyType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlCampaigns = New System.Windows.Forms.Panel()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlWeekly.SuspendLayout()
        Me.pnlMonthly.SuspendLayout()
        CType(Me.ndDayMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbWeeklyRecurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndDailyFrequencyInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlDaily.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlCampaigns.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(211, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "week(s) on"
        '
        'rbnNoEndDate
        '
        Me.rbnNoEndDate.AutoSize = True
        Me.rbnNoEndDate.Location = New System.Drawing.Point(226, 45)
        Me.rbnNoEndDate.Name = "rbnNoEndDate"
        Me.rbnNoEndDate.Size = New System.Drawing.Size(85, 17)
        Me.rbnNoEndDate.TabIndex = 6
        Me.rbnNoEndDate.TabStop = True
        Me.rbnNoEndDate.Text = "No End Date"
        Me.rbnNoEndDate.UseVisualStyleBackColor = True
        '
        'dtpStartTime
        '
        Me.dtpStartTime.Checked = False
        Me.dtpStartTime.CustomFormat = "HH:mm"
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartTime.Location = New System.Drawing.Point(94, 42)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(58, 21)
        Me.dtpStartTime.TabIndex = 7
        '
        'pnlWeekly
        '
        Me.pnlWeekly.BackColor = System.Drawing.Color.Transparent
        Me.pnlWeekly.Controls.Add(Me.pnlMonthly)
        Me.pnlWeekly.Controls.Add(Me.chkWednesday)
        Me.pnlWeekly.Controls.Add(Me.Label5)
        Me.pnlWeekly.Controls.Add(Me.chkTuesday)
        Me.pnlWeekly.Controls.Add(Me.chkThursday)
        Me.pnlWeekly.Controls.Add(Me.Label3)
        Me.pnlWeekly.Controls.Add(Me.chkSaturday)
        Me.pnlWeekly.Controls.Add(Me.Label4)
        Me.pnlWeekly.Controls.Add(Me.chkSunday)
        Me.pnlWeekly.Controls.Add(Me.nbWeeklyRecurs)
        Me.pnlWeekly.Controls.Add(Me.chkFriday)
        Me.pnlWeekly.Controls.Add(Me.chkMonday)
        Me.pnlWeekly.Location = New System.Drawing.Point(4, 46)
        Me.pnlWeekly.Name = "pnlWeekly"
        Me.pnlWeekly.Size = New System.Drawing.Size(671, 88)
        Me.pnlWeekly.TabIndex = 6
        '
        'pnlMonthly
        '
        Me.pnlMonthly.Controls.Add(Me.ndDayMonths)
        Me.pnlMonthly.Controls.Add(Me.cbDayStart)
        Me.pnlMonthly.Controls.Add(Me.Label8)
        Me.pnlMonthly.Controls.Add(Me.Label10)
        Me.pnlMonthly.Controls.Add(Me.Label9)
        Me.pnlMonthly.Controls.Add(Me.cbDay)
        Me.pnlMonthly.Controls.Add(Me.Label7)
        Me.pnlMonthly.Controls.Add(Me.ndMonths)
        Me.pnlMonthly.Controls.Add(Me.ndDay)
        Me.pnlMonthly.Controls.Add(Me.rbnThe)
        Me.pnlMonthly.Controls.Add(Me.rbnDay)
        Me.pnlMonthly.Location = New System.Drawing.Point(0, 0)
        Me.pnlMonthly.Name = "pnlMonthly"
        Me.pnlMonthly.Size = New System.Drawing.Size(671, 85)
        Me.pnlMonthly.TabIndex = 7
        '
        'ndDayMonths
        '
        Me.ndDayMonths.Location = New System.Drawing.Point(390, 34)
        Me.ndDayMonths.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.ndDayMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndDayMonths.Name = "ndDayMonths"
        Me.ndDayMonths.Size = New System.Drawing.Size(120, 21)
        Me.ndDayMonths.TabIndex = 9
        Me.ndDayMonths.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbDayStart
        '
        Me.cbDayStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDayStart.FormattingEnabled = True
        Me.cbDayStart.Location = New System.Drawing.Point(89, 35)
        Me.cbDayStart.Name = "cbDayStart"
        Me.cbDayStart.Size = New System.Drawing.Size(121, 21)
        Me.cbDayStart.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(385, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "month(s)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(512, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "month(s)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(339, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "of every"
        '
        'cbDay
        '
        Me.cbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDay.FormattingEnabled = True
        Me.cbDay.Location = New System.Drawing.Point(216, 34)
        Me.cbDay.Name = "cbDay"
        Me.cbDay.Size = New System.Drawing.Size(121, 21)
        Me.cbDay.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(211, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "of every"
        '
        'ndMonths
        '
        Me.ndMonths.Location = New System.Drawing.Point(263, 8)
        Me.ndMonths.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.ndMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndMonths.Name = "ndMonths"
        Me.ndMonths.Size = New System.Drawing.Size(120, 21)
        Me.ndMonths.TabIndex = 3
        Me.ndMonths.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ndDay
        '
        Me.ndDay.Location = New System.Drawing.Point(89, 8)
        Me.ndDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.ndDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndDay.Name = "ndDay"
        Me.ndDay.Size = New System.Drawing.Size(120, 21)
        Me.ndDay.TabIndex = 2
        Me.ndDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbnThe
        '
        Me.rbnThe.AutoSize = True
        Me.rbnThe.Location = New System.Drawing.Point(13, 36)
        Me.rbnThe.Name = "rbnThe"
        Me.rbnThe.Size = New System.Drawing.Size(43, 17)
        Me.rbnThe.TabIndex = 1
        Me.rbnThe.TabStop = True
        Me.rbnThe.Text = "The"
        Me.rbnThe.UseVisualStyleBackColor = True
        '
        'rbnDay
        '
        Me.rbnDay.AutoSize = True
        Me.rbnDay.Location = New System.Drawing.Point(13, 8)
        Me.rbnDay.Name = "rbnDay"
        Me.rbnDay.Size = New System.Drawing.Size(44, 17)
        Me.rbnDay.TabIndex = 0
        Me.rbnDay.TabStop = True
        Me.rbnDay.Text = "Day"
        Me.rbnDay.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.Location = New System.Drawing.Point(89, 30)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(83, 17)
        Me.chkWednesday.TabIndex = 12
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(13, 55)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(67, 17)
        Me.chkTuesday.TabIndex = 11
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.AutoSize = True
        Me.chkThursday.Location = New System.Drawing.Point(89, 55)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(71, 17)
        Me.chkThursday.TabIndex = 10
        Me.chkThursday.Text = "Thursday"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Recurs every :"
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(267, 30)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(70, 17)
        Me.chkSaturday.TabIndex = 9
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(215, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 4
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(267, 55)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(62, 17)
        Me.chkSunday.TabIndex = 8
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'nbWeeklyRecurs
        '
        Me.nbWeeklyRecurs.Location = New System.Drawing.Point(89, 3)
        Me.nbWeeklyRecurs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbWeeklyRecurs.Name = "nbWeeklyRecurs"
        Me.nbWeeklyRecurs.Size = New System.Drawing.Size(120, 21)
        Me.nbWeeklyRecurs.TabIndex = 3
        Me.nbWeeklyRecurs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(197, 30)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(56, 17)
        Me.chkFriday.TabIndex = 7
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Location = New System.Drawing.Point(13, 30)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(64, 17)
        Me.chkMonday.TabIndex = 6
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.lblSummary)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 229)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(682, 46)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Summary"
        '
        'lblSummary
        '
        Me.lblSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummary.Location = New System.Drawing.Point(92, 14)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(583, 24)
        Me.lblSummary.TabIndex = 2
        Me.lblSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Description :"
        '
        'rbnEndDate
        '
        Me.rbnEndDate.AutoSize = True
        Me.rbnEndDate.Location = New System.Drawing.Point(224, 17)
        Me.rbnEndDate.Name = "rbnEndDate"
        Me.rbnEndDate.Size = New System.Drawing.Size(69, 17)
        Me.rbnEndDate.TabIndex = 5
        Me.rbnEndDate.TabStop = True
        Me.rbnEndDate.Text = "End Date"
        Me.rbnEndDate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Start Time :"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rbnNoEndDate)
        Me.GroupBox2.Controls.Add(Me.dtpStartTime)
        Me.GroupBox2.Controls.Add(Me.rbnEndDate)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.dtpEndDate)
        Me.GroupBox2.Controls.Add(Me.dtpStartDate)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 149)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(682, 74)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Duration"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(299, 15)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpEndDate.TabIndex = 4
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(93, 15)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpStartDate.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Start Date :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Recurs every: "
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.btnRemove)
        Me.GroupBox5.Controls.Add(Me.btnViewModify)
        Me.GroupBox5.Controls.Add(Me.btnDisable)
        Me.GroupBox5.Controls.Add(Me.btnEnable)
        Me.GroupBox5.Controls.Add(Me.btnAdd)
        Me.GroupBox5.Controls.Add(Me.dgvRules)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 13)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(682, 204)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Campaigns"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemove.Location = New System.Drawing.Point(598, 46)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(77, 25)
        Me.btnRemove.TabIndex = 140
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnViewModify
        '
        Me.btnViewModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewModify.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnViewModify.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewModify.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewModify.Location = New System.Drawing.Point(598, 77)
        Me.btnViewModify.Name = "btnViewModify"
        Me.btnViewModify.Size = New System.Drawing.Size(77, 25)
        Me.btnViewModify.TabIndex = 139
        Me.btnViewModify.Text = "View/Modify"
        Me.btnViewModify.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewModify.UseVisualStyleBackColor = True
        '
        'btnDisable
        '
        Me.btnDisable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisable.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDisable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisable.Location = New System.Drawing.Point(598, 108)
        Me.btnDisable.Name = "btnDisable"
        Me.btnDisable.Size = New System.Drawing.Size(77, 25)
        Me.btnDisable.TabIndex = 138
        Me.btnDisable.Text = "Disable"
        Me.btnDisable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisable.UseVisualStyleBackColor = True
        '
        'btnEnable
        '
        Me.btnEnable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnable.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnEnable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEnable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEnable.Location = New System.Drawing.Point(598, 139)
        Me.btnEnable.Name = "btnEnable"
        Me.btnEnable.Size = New System.Drawing.Size(77, 25)
        Me.btnEnable.TabIndex = 137
        Me.btnEnable.Text = "Enable"
        Me.btnEnable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnable.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdd.Location = New System.Drawing.Point(598, 15)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(77, 25)
        Me.btnAdd.TabIndex = 135
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'dgvRules
        '
        Me.dgvRules.AllowUserToAddRows = False
        Me.dgvRules.AllowUserToDeleteRows = False
        Me.dgvRules.AllowUserToOrderColumns = True
        Me.dgvRules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRules.Location = New System.Drawing.Point(11, 15)
        Me.dgvRules.Name = "dgvRules"
        Me.dgvRules.ReadOnly = True
        Me.dgvRules.RowHeadersWidth = 22
        Me.dgvRules.Size = New System.Drawing.Size(579, 180)
        Me.dgvRules.TabIndex = 31
        '
        'btnDisableJob
        '
        Me.btnDisableJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisableJob.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDisableJob.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisableJob.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisableJob.Image = CType(resources.GetObject("btnDisableJob.Image"), System.Drawing.Image)
        Me.btnDisableJob.Location = New System.Drawing.Point(109, 11)
        Me.btnDisableJob.Name = "btnDisableJob"
        Me.btnDisableJob.Size = New System.Drawing.Size(90, 38)
        Me.btnDisableJob.TabIndex = 137
        Me.btnDisableJob.Text = "Disable Scheduler"
        Me.btnDisableJob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisableJob.UseVisualStyleBackColor = True
        '
        'btnRunNow
        '
        Me.btnRunNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunNow.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnRunNow.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRunNow.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRunNow.Image = CType(resources.GetObject("btnRunNow.Image"), System.Drawing.Image)
        Me.btnRunNow.Location = New System.Drawing.Point(13, 11)
        Me.btnRunNow.Name = "btnRunNow"
        Me.btnRunNow.Size = New System.Drawing.Size(90, 38)
        Me.btnRunNow.TabIndex = 136
        Me.btnRunNow.Text = "Run Now"
        Me.btnRunNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRunNow.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(11, 2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(683, 1)
        Me.GroupBox6.TabIndex = 138
        Me.GroupBox6.TabStop = False
        '
        'ndDailyFrequencyInterval
        '
        Me.ndDailyFrequencyInterval.Location = New System.Drawing.Point(87, 4)
        Me.ndDailyFrequencyInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndDailyFrequencyInterval.Name = "ndDailyFrequencyInterval"
        Me.ndDailyFrequencyInterval.Size = New System.Drawing.Size(120, 21)
        Me.ndDailyFrequencyInterval.TabIndex = 5
        Me.ndDailyFrequencyInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.btnDisableJob)
        Me.Panel2.Controls.Add(Me.btnRunNow)
        Me.Panel2.Location = New System.Drawing.Point(0, 501)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(708, 56)
        Me.Panel2.TabIndex = 16
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnReturn)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Location = New System.Drawing.Point(408, 9)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(288, 40)
        Me.Panel3.TabIndex = 139
        '
        'btnReturn
        '
        Me.btnReturn.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReturn.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturn.Location = New System.Drawing.Point(12, 0)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(90, 40)
        Me.btnReturn.TabIndex = 136
        Me.btnReturn.Text = "Return"
        Me.btnReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReturn.UseVisualStyleBackColor = True
        Me.btnReturn.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(102, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 40)
        Me.btnSave.TabIndex = 134
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(192, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(6, 40)
        Me.Panel4.TabIndex = 140
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(198, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 40)
        Me.btnClose.TabIndex = 135
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlDaily
        '
        Me.pnlDaily.Controls.Add(Me.ndDailyFrequencyInterval)
        Me.pnlDaily.Controls.Add(Me.Label2)
        Me.pnlDaily.Controls.Add(Me.lblDayRecursStatus)
        Me.pnlDaily.Location = New System.Drawing.Point(6, 46)
        Me.pnlDaily.Name = "pnlDaily"
        Me.pnlDaily.Size = New System.Drawing.Size(257, 28)
        Me.pnlDaily.TabIndex = 5
        '
        'lblDayRecursStatus
        '
        Me.lblDayRecursStatus.AutoSize = True
        Me.lblDayRecursStatus.Location = New System.Drawing.Point(209, 8)
        Me.lblDayRecursStatus.Name = "lblDayRecursStatus"
        Me.lblDayRecursStatus.Size = New System.Drawing.Size(38, 13)
        Me.lblDayRecursStatus.TabIndex = 4
        Me.lblDayRecursStatus.Text = "day(s)"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblJobStatus)
        Me.GroupBox1.Controls.Add(Me.pnlWeekly)
        Me.GroupBox1.Controls.Add(Me.pnlDaily)
        Me.GroupBox1.Controls.Add(Me.cbFrequencyType)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(682, 137)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Schedule"
        '
        'lblJobStatus
        '
        Me.lblJobStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobStatus.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblJobStatus.Location = New System.Drawing.Point(592, 22)
        Me.lblJobStatus.Name = "lblJobStatus"
        Me.lblJobStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblJobStatus.Size = New System.Drawing.Size(83, 13)
        Me.lblJobStatus.TabIndex = 7
        Me.lblJobStatus.Text = "Active"
        '
        'cbFrequencyType
        '
        Me.cbFrequencyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFrequencyType.FormattingEnabled = True
        Me.cbFrequencyType.Location = New System.Drawing.Point(92, 19)
        Me.cbFrequencyType.Name = "cbFrequencyType"
        Me.cbFrequencyType.Size = New System.Drawing.Size(121, 21)
        Me.cbFrequencyType.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Occurs :"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(708, 281)
        Me.Panel1.TabIndex = 7
        '
        'pnlCampaigns
        '
        Me.pnlCampaigns.BackColor = System.Drawing.Color.Transparent
        Me.pnlCampaigns.Controls.Add(Me.GroupBox5)
        Me.pnlCampaigns.Location = New System.Drawing.Point(0, 281)
        Me.pnlCampaigns.Name = "pnlCampaigns"
        Me.pnlCampaigns.Size = New System.Drawing.Size(708, 225)
        Me.pnlCampaigns.TabIndex = 141
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlCampaigns)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.Panel2)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(708, 557)
        Me.pnlMain.TabIndex = 139
        '
        'frmProspectMaintenancePlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 557)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmProspectMaintenancePlan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "prospect maintenance plan"
        Me.pnlWeekly.ResumeLayout(False)
        Me.pnlWeekly.PerformLayout()
        Me.pnlMonthly.ResumeLayout(False)
        Me.pnlMonthly.PerformLayout()
        CType(Me.ndDayMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbWeeklyRecurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.dgvRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndDailyFrequencyInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlDaily.ResumeLayout(False)
        Me.pnlDaily.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlCampaigns.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbnNoEndDate As System.Windows.Forms.RadioButton
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlWeekly As System.Windows.Forms.Panel
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents nbWeeklyRecurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rbnEndDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnViewModify As System.Windows.Forms.Button
    Friend WithEvents btnDisable As System.Windows.Forms.Button
    Friend WithEvents btnEnable As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents dgvRules As System.Windows.Forms.DataGridView
    Friend WithEvents btnDisableJob As System.Windows.Forms.Button
    Friend WithEvents btnRunNow As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMonthly As System.Windows.Forms.Panel
    Friend WithEvents ndDayMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbDayStart As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ndMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbnThe As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDay As System.Windows.Forms.RadioButton
    Friend WithEvents ndDailyFrequencyInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlDaily As System.Windows.Forms.Panel
    Friend WithEvents lblDayRecursStatus As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbFrequencyType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlCampaigns As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblJobStatus As System.Windows.Forms.Label
End Class
