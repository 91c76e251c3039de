Partial Class frmCommissionReconciliation
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionReconciliation))
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblFilterPeriod = New System.Windows.Forms.Label
        Me.chkView = New System.Windows.Forms.CheckBox
        Me.chkOutStanding = New System.Windows.Forms.CheckBox
        Me.txtTo = New System.Windows.Forms.Label
        Me.dtpPeriodStart = New System.Windows.Forms.DateTimePicker
        Me.cmbview = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkPeriod = New System.Windows.Forms.CheckBox
        Me.btnToBegining = New System.Windows.Forms.Button
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbNetwork = New System.Windows.Forms.ComboBox
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.cmbDispute = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpPeriodEnd = New System.Windows.Forms.DateTimePicker
        Me.btnPevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnToEnd = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnExpectedPaid = New System.Windows.Forms.Button
        Me.pnlReconcile = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btnSearchStatement = New System.Windows.Forms.Button
        Me.btnNewStatement = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.dtpStatementDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClawBack = New System.Windows.Forms.Button
        Me.btnRegisterUnrecognised = New System.Windows.Forms.Button
        Me.btnFullyPaid = New System.Windows.Forms.Button
        Me.btnEnterPayments = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStatementRef = New System.Windows.Forms.TextBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.btnSetUnderPaid = New System.Windows.Forms.Button
        Me.pnlConnections = New System.Windows.Forms.Panel
        Me.btnConnectionView = New System.Windows.Forms.Button
        Me.dgConnection = New System.Windows.Forms.DataGridView
        Me.ctxtTotal = New callarel.CurrencyTextBox
        Me.ctxtPaid2 = New callarel.CurrencyTextBox
        Me.ctxtOutstanding = New callarel.CurrencyTextBox
        Me.ctxtExpected = New callarel.CurrencyTextBox
        Me.ctxtPaid1 = New callarel.CurrencyTextBox
        Me.ctxtDiscrepancy = New callarel.CurrencyTextBox
        Me.lblout = New System.Windows.Forms.Label
        Me.lblde = New System.Windows.Forms.Label
        Me.lblpaid = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lbltot = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.ttpReconciliation = New Calritro.View.Common.ToolTip
        Me.ilDisconnectIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkEnableStatement = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnSearchCommStatement = New System.Windows.Forms.Button
        Me.dtpCSStatementDate = New System.Windows.Forms.DateTimePicker
        Me.Label24 = New System.Windows.Forms.Label
        Me.btnNewCSStatement = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtCSStatementRef = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtCSNote = New System.Windows.Forms.TextBox
        Me.pnlFilter.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlReconcile.SuspendLayout()
        Me.pnlConnections.SuspendLayout()
        CType(Me.dgConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.Controls.Add(Me.GroupBox1)
        Me.pnlFilter.Controls.Add(Me.lblFilterPeriod)
        Me.pnlFilter.Controls.Add(Me.chkView)
        Me.pnlFilter.Controls.Add(Me.chkOutStanding)
        Me.pnlFilter.Controls.Add(Me.txtTo)
        Me.pnlFilter.Controls.Add(Me.dtpPeriodStart)
        Me.pnlFilter.Controls.Add(Me.cmbview)
        Me.pnlFilter.Controls.Add(Me.Label17)
        Me.pnlFilter.Controls.Add(Me.chkPeriod)
        Me.pnlFilter.Controls.Add(Me.btnToBegining)
        Me.pnlFilter.Controls.Add(Me.txtPhoneNumber)
        Me.pnlFilter.Controls.Add(Me.cmbServiceProvider)
        Me.pnlFilter.Controls.Add(Me.Label4)
        Me.pnlFilter.Controls.Add(Me.Label5)
        Me.pnlFilter.Controls.Add(Me.Label6)
        Me.pnlFilter.Controls.Add(Me.Label7)
        Me.pnlFilter.Controls.Add(Me.Label8)
        Me.pnlFilter.Controls.Add(Me.cmbNetwork)
        Me.pnlFilter.Controls.Add(Me.cmbStatus)
        Me.pnlFilter.Controls.Add(Me.cmbDispute)
        Me.pnlFilter.Controls.Add(Me.Label9)
        Me.pnlFilter.Controls.Add(Me.cmbType)
        Me.pnlFilter.Controls.Add(Me.Label10)
        Me.pnlFilter.Controls.Add(Me.dtpPeriodEnd)
        Me.pnlFilter.Controls.Add(Me.btnPevious)
        Me.pnlFilter.Controls.Add(Me.btnNext)
        Me.pnlFilter.Controls.Add(Me.btnToEnd)
        Me.pnlFilter.Controls.Add(Me.btnApply)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilter.Location = New System.Drawing.Point(0, 73)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(960, 133)
        Me.pnlFilter.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(0, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(963, 1)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'lblFilterPeriod
        '
        Me.lblFilterPeriod.AutoSize = True
        Me.lblFilterPeriod.Location = New System.Drawing.Point(809, 55)
        Me.lblFilterPeriod.Name = "lblFilterPeriod"
        Me.lblFilterPeriod.Size = New System.Drawing.Size(0, 13)
        Me.lblFilterPeriod.TabIndex = 18
        '
        'chkView
        '
        Me.chkView.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkView.Location = New System.Drawing.Point(584, 53)
        Me.chkView.Name = "chkView"
        Me.chkView.Size = New System.Drawing.Size(70, 17)
        Me.chkView.TabIndex = 17
        Me.chkView.Text = "View :"
        Me.chkView.UseVisualStyleBackColor = True
        '
        'chkOutStanding
        '
        Me.chkOutStanding.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOutStanding.Location = New System.Drawing.Point(320, 76)
        Me.chkOutStanding.Name = "chkOutStanding"
        Me.chkOutStanding.Size = New System.Drawing.Size(106, 17)
        Me.chkOutStanding.TabIndex = 16
        Me.chkOutStanding.Text = "All Outstanding :"
        Me.chkOutStanding.UseVisualStyleBackColor = True
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(806, 32)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(18, 16)
        Me.txtTo.TabIndex = 15
        Me.txtTo.Text = "to"
        '
        'dtpPeriodStart
        '
        Me.dtpPeriodStart.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPeriodStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodStart.Location = New System.Drawing.Point(680, 27)
        Me.dtpPeriodStart.Name = "dtpPeriodStart"
        Me.dtpPeriodStart.Size = New System.Drawing.Size(120, 21)
        Me.dtpPeriodStart.TabIndex = 14
        '
        'cmbview
        '
        Me.cmbview.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbview.Location = New System.Drawing.Point(680, 51)
        Me.cmbview.Name = "cmbview"
        Me.cmbview.Size = New System.Drawing.Size(120, 21)
        Me.cmbview.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(344, 17)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "2. Filter Connections"
        '
        'chkPeriod
        '
        Me.chkPeriod.Checked = True
        Me.chkPeriod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPeriod.Location = New System.Drawing.Point(640, 24)
        Me.chkPeriod.Name = "chkPeriod"
        Me.chkPeriod.Size = New System.Drawing.Size(24, 26)
        Me.chkPeriod.TabIndex = 10
        '
        'btnToBegining
        '
        Me.btnToBegining.BackColor = System.Drawing.Color.Transparent
        Me.btnToBegining.BackgroundImage = CType(resources.GetObject("btnToBegining.BackgroundImage"), System.Drawing.Image)
        Me.btnToBegining.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnToBegining.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnToBegining.Image = WinResourceFile.ss_sub_fast_backward
        Me.btnToBegining.Location = New System.Drawing.Point(680, 74)
        Me.btnToBegining.Name = "btnToBegining"
        Me.btnToBegining.Size = New System.Drawing.Size(40, 26)
        Me.btnToBegining.TabIndex = 9
        Me.btnToBegining.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnToBegining.UseVisualStyleBackColor = False
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(320, 105)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(232, 21)
        Me.txtPhoneNumber.TabIndex = 2
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServiceProvider.Location = New System.Drawing.Point(149, 27)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(144, 21)
        Me.cmbServiceProvider.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Service Provider :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Network :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Status :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(296, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Dispute :"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Search Phone Number/IMEI/Connection Reference :"
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNetwork.Location = New System.Drawing.Point(149, 51)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(144, 21)
        Me.cmbNetwork.TabIndex = 1
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.Location = New System.Drawing.Point(149, 74)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(144, 21)
        Me.cmbStatus.TabIndex = 1
        '
        'cmbDispute
        '
        Me.cmbDispute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispute.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDispute.Location = New System.Drawing.Point(408, 4)
        Me.cmbDispute.Name = "cmbDispute"
        Me.cmbDispute.Size = New System.Drawing.Size(144, 21)
        Me.cmbDispute.TabIndex = 1
        Me.cmbDispute.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(320, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Type :"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.Location = New System.Drawing.Point(408, 27)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(144, 21)
        Me.cmbType.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(584, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 18)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Period :"
        '
        'dtpPeriodEnd
        '
        Me.dtpPeriodEnd.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodEnd.Location = New System.Drawing.Point(828, 27)
        Me.dtpPeriodEnd.Name = "dtpPeriodEnd"
        Me.dtpPeriodEnd.Size = New System.Drawing.Size(120, 21)
        Me.dtpPeriodEnd.TabIndex = 8
        '
        'btnPevious
        '
        Me.btnPevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPevious.BackgroundImage = CType(resources.GetObject("btnPevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPevious.Image = WinResourceFile.ss_sub_backward
        Me.btnPevious.Location = New System.Drawing.Point(728, 74)
        Me.btnPevious.Name = "btnPevious"
        Me.btnPevious.Size = New System.Drawing.Size(40, 26)
        Me.btnPevious.TabIndex = 9
        Me.btnPevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPevious.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_forward
        Me.btnNext.Location = New System.Drawing.Point(776, 74)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 26)
        Me.btnNext.TabIndex = 9
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnToEnd
        '
        Me.btnToEnd.BackColor = System.Drawing.Color.Transparent
        Me.btnToEnd.BackgroundImage = CType(resources.GetObject("btnToEnd.BackgroundImage"), System.Drawing.Image)
        Me.btnToEnd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnToEnd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnToEnd.Image = WinResourceFile.ss_sub_fast_forward
        Me.btnToEnd.Location = New System.Drawing.Point(824, 74)
        Me.btnToEnd.Name = "btnToEnd"
        Me.btnToEnd.Size = New System.Drawing.Size(40, 26)
        Me.btnToEnd.TabIndex = 9
        Me.btnToEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnToEnd.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.Transparent
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = WinResourceFile.find_24x24
        Me.btnApply.Location = New System.Drawing.Point(558, 94)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Search"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttpReconciliation.SetToolTip(Me.btnApply, "Apply")
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox3)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFooter.Location = New System.Drawing.Point(0, 594)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(960, 48)
        Me.pnlFooter.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(-1, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(963, 1)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(860, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExpectedPaid
        '
        Me.btnExpectedPaid.BackColor = System.Drawing.Color.Transparent
        Me.btnExpectedPaid.BackgroundImage = CType(resources.GetObject("btnExpectedPaid.BackgroundImage"), System.Drawing.Image)
        Me.btnExpectedPaid.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExpectedPaid.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExpectedPaid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExpectedPaid.Image = CType(resources.GetObject("btnExpectedPaid.Image"), System.Drawing.Image)
        Me.btnExpectedPaid.Location = New System.Drawing.Point(24, 84)
        Me.btnExpectedPaid.Name = "btnExpectedPaid"
        Me.btnExpectedPaid.Size = New System.Drawing.Size(131, 37)
        Me.btnExpectedPaid.TabIndex = 1
        Me.btnExpectedPaid.Text = "Set Selected as Expected Paid"
        Me.btnExpectedPaid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExpectedPaid.UseVisualStyleBackColor = False
        '
        'pnlReconcile
        '
        Me.pnlReconcile.BackColor = System.Drawing.Color.Transparent
        Me.pnlReconcile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlReconcile.Controls.Add(Me.GroupBox2)
        Me.pnlReconcile.Controls.Add(Me.Label22)
        Me.pnlReconcile.Controls.Add(Me.btnSearchStatement)
        Me.pnlReconcile.Controls.Add(Me.btnNewStatement)
        Me.pnlReconcile.Controls.Add(Me.Label13)
        Me.pnlReconcile.Controls.Add(Me.Label19)
        Me.pnlReconcile.Controls.Add(Me.dtpStatementDate)
        Me.pnlReconcile.Controls.Add(Me.Label1)
        Me.pnlReconcile.Controls.Add(Me.btnExpectedPaid)
        Me.pnlReconcile.Controls.Add(Me.btnClawBack)
        Me.pnlReconcile.Controls.Add(Me.btnRegisterUnrecognised)
        Me.pnlReconcile.Controls.Add(Me.btnFullyPaid)
        Me.pnlReconcile.Controls.Add(Me.btnEnterPayments)
        Me.pnlReconcile.Controls.Add(Me.Label2)
        Me.pnlReconcile.Controls.Add(Me.txtStatementRef)
        Me.pnlReconcile.Controls.Add(Me.txtNote)
        Me.pnlReconcile.Controls.Add(Me.Label3)
        Me.pnlReconcile.Controls.Add(Me.Label14)
        Me.pnlReconcile.Controls.Add(Me.Label12)
        Me.pnlReconcile.Controls.Add(Me.Label15)
        Me.pnlReconcile.Controls.Add(Me.Label16)
        Me.pnlReconcile.Controls.Add(Me.Label20)
        Me.pnlReconcile.Controls.Add(Me.btnSetUnderPaid)
        Me.pnlReconcile.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlReconcile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlReconcile.Location = New System.Drawing.Point(0, 464)
        Me.pnlReconcile.Name = "pnlReconcile"
        Me.pnlReconcile.Size = New System.Drawing.Size(960, 130)
        Me.pnlReconcile.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-2, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(963, 1)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Location = New System.Drawing.Point(481, 104)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 16)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "D)"
        '
        'btnSearchStatement
        '
        Me.btnSearchStatement.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchStatement.BackgroundImage = CType(resources.GetObject("btnSearchStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchStatement.Image = CType(resources.GetObject("btnSearchStatement.Image"), System.Drawing.Image)
        Me.btnSearchStatement.Location = New System.Drawing.Point(357, 30)
        Me.btnSearchStatement.Name = "btnSearchStatement"
        Me.btnSearchStatement.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchStatement.TabIndex = 7
        Me.btnSearchStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttpReconciliation.SetToolTip(Me.btnSearchStatement, "Search Existing Commission Statement")
        Me.btnSearchStatement.UseVisualStyleBackColor = False
        '
        'btnNewStatement
        '
        Me.btnNewStatement.BackColor = System.Drawing.Color.Transparent
        Me.btnNewStatement.BackgroundImage = CType(resources.GetObject("btnNewStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnNewStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewStatement.Image = CType(resources.GetObject("btnNewStatement.Image"), System.Drawing.Image)
        Me.btnNewStatement.Location = New System.Drawing.Point(383, 30)
        Me.btnNewStatement.Name = "btnNewStatement"
        Me.btnNewStatement.Size = New System.Drawing.Size(25, 22)
        Me.btnNewStatement.TabIndex = 7
        Me.btnNewStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttpReconciliation.SetToolTip(Me.btnNewStatement, "Create New Commission Statement")
        Me.btnNewStatement.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 105)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "A)"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(408, 17)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "4. Reconcile"
        '
        'dtpStatementDate
        '
        Me.dtpStatementDate.CustomFormat = "dd MMM yyyy"
        Me.dtpStatementDate.Enabled = False
        Me.dtpStatementDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStatementDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatementDate.Location = New System.Drawing.Point(210, 31)
        Me.dtpStatementDate.Name = "dtpStatementDate"
        Me.dtpStatementDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpStatementDate.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Statement Date :"
        '
        'btnClawBack
        '
        Me.btnClawBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClawBack.BackColor = System.Drawing.Color.Transparent
        Me.btnClawBack.BackgroundImage = CType(resources.GetObject("btnClawBack.BackgroundImage"), System.Drawing.Image)
        Me.btnClawBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClawBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClawBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClawBack.Image = CType(resources.GetObject("btnClawBack.Image"), System.Drawing.Image)
        Me.btnClawBack.Location = New System.Drawing.Point(660, 84)
        Me.btnClawBack.Name = "btnClawBack"
        Me.btnClawBack.Size = New System.Drawing.Size(131, 37)
        Me.btnClawBack.TabIndex = 1
        Me.btnClawBack.Text = "Claw Back"
        Me.btnClawBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClawBack.UseVisualStyleBackColor = False
        '
        'btnRegisterUnrecognised
        '
        Me.btnRegisterUnrecognised.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegisterUnrecognised.BackColor = System.Drawing.Color.Transparent
        Me.btnRegisterUnrecognised.BackgroundImage = CType(resources.GetObject("btnRegisterUnrecognised.BackgroundImage"), System.Drawing.Image)
        Me.btnRegisterUnrecognised.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRegisterUnrecognised.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRegisterUnrecognised.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegisterUnrecognised.Image = CType(resources.GetObject("btnRegisterUnrecognised.Image"), System.Drawing.Image)
        Me.btnRegisterUnrecognised.Location = New System.Drawing.Point(817, 84)
        Me.btnRegisterUnrecognised.Name = "btnRegisterUnrecognised"
        Me.btnRegisterUnrecognised.Size = New System.Drawing.Size(131, 37)
        Me.btnRegisterUnrecognised.TabIndex = 1
        Me.btnRegisterUnrecognised.Text = "Register Unrecognised Payments"
        Me.btnRegisterUnrecognised.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRegisterUnrecognised.UseVisualStyleBackColor = False
        '
        'btnFullyPaid
        '
        Me.btnFullyPaid.BackColor = System.Drawing.Color.Transparent
        Me.btnFullyPaid.BackgroundImage = CType(resources.GetObject("btnFullyPaid.BackgroundImage"), System.Drawing.Image)
        Me.btnFullyPaid.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFullyPaid.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFullyPaid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFullyPaid.Image = CType(resources.GetObject("btnFullyPaid.Image"), System.Drawing.Image)
        Me.btnFullyPaid.Location = New System.Drawing.Point(183, 84)
        Me.btnFullyPaid.Name = "btnFullyPaid"
        Me.btnFullyPaid.Size = New System.Drawing.Size(131, 37)
        Me.btnFullyPaid.TabIndex = 1
        Me.btnFullyPaid.Text = "Set Selected as  Fully Paid"
        Me.btnFullyPaid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFullyPaid.UseVisualStyleBackColor = False
        '
        'btnEnterPayments
        '
        Me.btnEnterPayments.BackColor = System.Drawing.Color.Transparent
        Me.btnEnterPayments.BackgroundImage = CType(resources.GetObject("btnEnterPayments.BackgroundImage"), System.Drawing.Image)
        Me.btnEnterPayments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEnterPayments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEnterPayments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnterPayments.Image = CType(resources.GetObject("btnEnterPayments.Image"), System.Drawing.Image)
        Me.btnEnterPayments.Location = New System.Drawing.Point(344, 83)
        Me.btnEnterPayments.Name = "btnEnterPayments"
        Me.btnEnterPayments.Size = New System.Drawing.Size(131, 37)
        Me.btnEnterPayments.TabIndex = 1
        Me.btnEnterPayments.Text = "Enter Payments for Selected"
        Me.btnEnterPayments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnterPayments.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Statement Reference :"
        '
        'txtStatementRef
        '
        Me.txtStatementRef.Enabled = False
        Me.txtStatementRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatementRef.Location = New System.Drawing.Point(210, 55)
        Me.txtStatementRef.Name = "txtStatementRef"
        Me.txtStatementRef.Size = New System.Drawing.Size(222, 21)
        Me.txtStatementRef.TabIndex = 3
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Enabled = False
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.Location = New System.Drawing.Point(618, 32)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(328, 44)
        Me.txtNote.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(562, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Note :"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(168, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "B)"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(644, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "E)"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(327, 105)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "C)"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Location = New System.Drawing.Point(481, 105)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(10, 15)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "D)"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.Location = New System.Drawing.Point(802, 104)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 16)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "F)"
        '
        'btnSetUnderPaid
        '
        Me.btnSetUnderPaid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetUnderPaid.BackColor = System.Drawing.Color.Transparent
        Me.btnSetUnderPaid.BackgroundImage = CType(resources.GetObject("btnSetUnderPaid.BackgroundImage"), System.Drawing.Image)
        Me.btnSetUnderPaid.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSetUnderPaid.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSetUnderPaid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetUnderPaid.Image = CType(resources.GetObject("btnSetUnderPaid.Image"), System.Drawing.Image)
        Me.btnSetUnderPaid.Location = New System.Drawing.Point(495, 84)
        Me.btnSetUnderPaid.Name = "btnSetUnderPaid"
        Me.btnSetUnderPaid.Size = New System.Drawing.Size(143, 37)
        Me.btnSetUnderPaid.TabIndex = 1
        Me.btnSetUnderPaid.Text = "Selected not Found (set as underpaid)"
        Me.btnSetUnderPaid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetUnderPaid.UseVisualStyleBackColor = False
        '
        'pnlConnections
        '
        Me.pnlConnections.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnections.Controls.Add(Me.btnConnectionView)
        Me.pnlConnections.Controls.Add(Me.dgConnection)
        Me.pnlConnections.Controls.Add(Me.ctxtTotal)
        Me.pnlConnections.Controls.Add(Me.ctxtPaid2)
        Me.pnlConnections.Controls.Add(Me.ctxtOutstanding)
        Me.pnlConnections.Controls.Add(Me.ctxtExpected)
        Me.pnlConnections.Controls.Add(Me.ctxtPaid1)
        Me.pnlConnections.Controls.Add(Me.ctxtDiscrepancy)
        Me.pnlConnections.Controls.Add(Me.lblout)
        Me.pnlConnections.Controls.Add(Me.lblde)
        Me.pnlConnections.Controls.Add(Me.lblpaid)
        Me.pnlConnections.Controls.Add(Me.Label21)
        Me.pnlConnections.Controls.Add(Me.lbltot)
        Me.pnlConnections.Controls.Add(Me.Label11)
        Me.pnlConnections.Controls.Add(Me.Label18)
        Me.pnlConnections.Controls.Add(Me.lnkSelectNone)
        Me.pnlConnections.Controls.Add(Me.lnkSelectAll)
        Me.pnlConnections.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlConnections.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlConnections.Location = New System.Drawing.Point(0, 206)
        Me.pnlConnections.Name = "pnlConnections"
        Me.pnlConnections.Size = New System.Drawing.Size(960, 258)
        Me.pnlConnections.TabIndex = 3
        '
        'btnConnectionView
        '
        Me.btnConnectionView.BackgroundImage = CType(resources.GetObject("btnConnectionView.BackgroundImage"), System.Drawing.Image)
        Me.btnConnectionView.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionView.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionView.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnectionView.Image = WinResourceFile.ss_m_icon_ConnectionView16
        Me.btnConnectionView.Location = New System.Drawing.Point(212, 1)
        Me.btnConnectionView.Name = "btnConnectionView"
        Me.btnConnectionView.Size = New System.Drawing.Size(32, 23)
        Me.btnConnectionView.TabIndex = 12
        Me.btnConnectionView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttpReconciliation.SetToolTip(Me.btnConnectionView, "View Connection")
        '
        'dgConnection
        '
        Me.dgConnection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgConnection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConnection.Location = New System.Drawing.Point(19, 27)
        Me.dgConnection.Name = "dgConnection"
        Me.dgConnection.Size = New System.Drawing.Size(931, 187)
        Me.dgConnection.TabIndex = 6
        '
        'ctxtTotal
        '
        Me.ctxtTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtTotal.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtTotal.Location = New System.Drawing.Point(590, 237)
        Me.ctxtTotal.Name = "ctxtTotal"
        Me.ctxtTotal.ReadOnly = True
        Me.ctxtTotal.Size = New System.Drawing.Size(65, 18)
        Me.ctxtTotal.TabIndex = 5
        Me.ctxtTotal.Text = "0.0"
        Me.ctxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxtPaid2
        '
        Me.ctxtPaid2.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtPaid2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtPaid2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtPaid2.Location = New System.Drawing.Point(727, 237)
        Me.ctxtPaid2.Name = "ctxtPaid2"
        Me.ctxtPaid2.ReadOnly = True
        Me.ctxtPaid2.Size = New System.Drawing.Size(65, 18)
        Me.ctxtPaid2.TabIndex = 5
        Me.ctxtPaid2.Text = "0.0"
        Me.ctxtPaid2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxtOutstanding
        '
        Me.ctxtOutstanding.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtOutstanding.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtOutstanding.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtOutstanding.Location = New System.Drawing.Point(883, 237)
        Me.ctxtOutstanding.Name = "ctxtOutstanding"
        Me.ctxtOutstanding.ReadOnly = True
        Me.ctxtOutstanding.Size = New System.Drawing.Size(65, 18)
        Me.ctxtOutstanding.TabIndex = 5
        Me.ctxtOutstanding.Text = "0.0"
        Me.ctxtOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxtExpected
        '
        Me.ctxtExpected.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtExpected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtExpected.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtExpected.Location = New System.Drawing.Point(590, 220)
        Me.ctxtExpected.Name = "ctxtExpected"
        Me.ctxtExpected.ReadOnly = True
        Me.ctxtExpected.Size = New System.Drawing.Size(65, 18)
        Me.ctxtExpected.TabIndex = 5
        Me.ctxtExpected.Text = "0.0"
        Me.ctxtExpected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxtPaid1
        '
        Me.ctxtPaid1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtPaid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtPaid1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtPaid1.Location = New System.Drawing.Point(727, 220)
        Me.ctxtPaid1.Name = "ctxtPaid1"
        Me.ctxtPaid1.ReadOnly = True
        Me.ctxtPaid1.Size = New System.Drawing.Size(65, 18)
        Me.ctxtPaid1.TabIndex = 5
        Me.ctxtPaid1.Text = "0.0"
        Me.ctxtPaid1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxtDiscrepancy
        '
        Me.ctxtDiscrepancy.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ctxtDiscrepancy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctxtDiscrepancy.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxtDiscrepancy.Location = New System.Drawing.Point(883, 220)
        Me.ctxtDiscrepancy.Name = "ctxtDiscrepancy"
        Me.ctxtDiscrepancy.ReadOnly = True
        Me.ctxtDiscrepancy.Size = New System.Drawing.Size(65, 18)
        Me.ctxtDiscrepancy.TabIndex = 5
        Me.ctxtDiscrepancy.Text = "0.0"
        Me.ctxtDiscrepancy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblout
        '
        Me.lblout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblout.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblout.Location = New System.Drawing.Point(813, 240)
        Me.lblout.Name = "lblout"
        Me.lblout.Size = New System.Drawing.Size(64, 13)
        Me.lblout.TabIndex = 4
        Me.lblout.Text = "Outstanding :"
        '
        'lblde
        '
        Me.lblde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblde.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblde.Location = New System.Drawing.Point(813, 223)
        Me.lblde.Name = "lblde"
        Me.lblde.Size = New System.Drawing.Size(65, 13)
        Me.lblde.TabIndex = 4
        Me.lblde.Text = "Discrepancy :"
        '
        'lblpaid
        '
        Me.lblpaid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblpaid.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpaid.Location = New System.Drawing.Point(678, 240)
        Me.lblpaid.Name = "lblpaid"
        Me.lblpaid.Size = New System.Drawing.Size(39, 13)
        Me.lblpaid.TabIndex = 4
        Me.lblpaid.Text = "Paid :"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(678, 223)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Paid :"
        '
        'lbltot
        '
        Me.lbltot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbltot.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltot.Location = New System.Drawing.Point(531, 240)
        Me.lbltot.Name = "lbltot"
        Me.lbltot.Size = New System.Drawing.Size(52, 13)
        Me.lbltot.TabIndex = 4
        Me.lbltot.Text = "Total :"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(531, 223)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Expected :"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(210, 18)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "3. Select Connections to Reconcile"
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectNone.Location = New System.Drawing.Point(72, 219)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(72, 17)
        Me.lnkSelectNone.TabIndex = 2
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectAll.Location = New System.Drawing.Point(16, 219)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(56, 17)
        Me.lnkSelectAll.TabIndex = 1
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'ilDisconnectIcon
        '
        Me.ilDisconnectIcon.ImageStream = CType(resources.GetObject("ilDisconnectIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilDisconnectIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ilDisconnectIcon.Images.SetKeyName(0, "")
        Me.ilDisconnectIcon.Images.SetKeyName(1, "")
        Me.ilDisconnectIcon.Images.SetKeyName(2, "")
        Me.ilDisconnectIcon.Images.SetKeyName(3, "")
        Me.ilDisconnectIcon.Images.SetKeyName(4, "")
        Me.ilDisconnectIcon.Images.SetKeyName(5, "")
        Me.ilDisconnectIcon.Images.SetKeyName(6, "PAC_pending.png")
        Me.ilDisconnectIcon.Images.SetKeyName(7, "Incomplete_pending.png")
        Me.ilDisconnectIcon.Images.SetKeyName(8, "proof.png")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.chkEnableStatement)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.btnSearchCommStatement)
        Me.Panel1.Controls.Add(Me.dtpCSStatementDate)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.btnNewCSStatement)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.txtCSStatementRef)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.txtCSNote)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(960, 80)
        Me.Panel1.TabIndex = 22
        '
        'chkEnableStatement
        '
        Me.chkEnableStatement.Location = New System.Drawing.Point(213, 7)
        Me.chkEnableStatement.Name = "chkEnableStatement"
        Me.chkEnableStatement.Size = New System.Drawing.Size(39, 19)
        Me.chkEnableStatement.TabIndex = 13
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(9, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(232, 17)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "1. Filter by Commission Statement"
        '
        'btnSearchCommStatement
        '
        Me.btnSearchCommStatement.BackgroundImage = CType(resources.GetObject("btnSearchCommStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchCommStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchCommStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchCommStatement.Image = CType(resources.GetObject("btnSearchCommStatement.Image"), System.Drawing.Image)
        Me.btnSearchCommStatement.Location = New System.Drawing.Point(299, 28)
        Me.btnSearchCommStatement.Name = "btnSearchCommStatement"
        Me.btnSearchCommStatement.Size = New System.Drawing.Size(32, 23)
        Me.btnSearchCommStatement.TabIndex = 11
        Me.btnSearchCommStatement.Tag = ""
        Me.btnSearchCommStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchCommStatement.UseVisualStyleBackColor = True
        '
        'dtpCSStatementDate
        '
        Me.dtpCSStatementDate.CustomFormat = "dd MMM yyyy"
        Me.dtpCSStatementDate.Enabled = False
        Me.dtpCSStatementDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCSStatementDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCSStatementDate.Location = New System.Drawing.Point(149, 55)
        Me.dtpCSStatementDate.Name = "dtpCSStatementDate"
        Me.dtpCSStatementDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpCSStatementDate.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(25, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(119, 18)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Statement Reference :"
        '
        'btnNewCSStatement
        '
        Me.btnNewCSStatement.BackgroundImage = CType(resources.GetObject("btnNewCSStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCSStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCSStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCSStatement.Image = CType(resources.GetObject("btnNewCSStatement.Image"), System.Drawing.Image)
        Me.btnNewCSStatement.Location = New System.Drawing.Point(337, 28)
        Me.btnNewCSStatement.Name = "btnNewCSStatement"
        Me.btnNewCSStatement.Size = New System.Drawing.Size(32, 23)
        Me.btnNewCSStatement.TabIndex = 10
        Me.btnNewCSStatement.Tag = "New"
        Me.btnNewCSStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewCSStatement.UseVisualStyleBackColor = True
        Me.btnNewCSStatement.Visible = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(25, 56)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 18)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Statement Date :"
        '
        'txtCSStatementRef
        '
        Me.txtCSStatementRef.Enabled = False
        Me.txtCSStatementRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCSStatementRef.Location = New System.Drawing.Point(149, 29)
        Me.txtCSStatementRef.Name = "txtCSStatementRef"
        Me.txtCSStatementRef.Size = New System.Drawing.Size(144, 21)
        Me.txtCSStatementRef.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(426, 31)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 18)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Note :"
        '
        'txtCSNote
        '
        Me.txtCSNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCSNote.Enabled = False
        Me.txtCSNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCSNote.Location = New System.Drawing.Point(486, 30)
        Me.txtCSNote.Multiline = True
        Me.txtCSNote.Name = "txtCSNote"
        Me.txtCSNote.Size = New System.Drawing.Size(465, 44)
        Me.txtCSNote.TabIndex = 3
        '
        'frmCommissionReconciliation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(960, 642)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.pnlConnections)
        Me.Controls.Add(Me.pnlReconcile)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(966, 662)
        Me.Name = "frmCommissionReconciliation"
        Me.Text = "commission reconciliation"
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlReconcile.ResumeLayout(False)
        Me.pnlReconcile.PerformLayout()
        Me.pnlConnections.ResumeLayout(False)
        Me.pnlConnections.PerformLayout()
        CType(Me.dgConnection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
