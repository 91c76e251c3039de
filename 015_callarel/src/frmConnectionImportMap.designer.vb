Partial Class frmConnectionImportMap
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionImportMap))
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.dgvMapData = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnImportLate = New System.Windows.Forms.Button
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnImpot = New System.Windows.Forms.Button
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grCommissionOpt = New System.Windows.Forms.GroupBox
        Me.txtref = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpPToDate = New System.Windows.Forms.DateTimePicker
        Me.dtpPFromDate = New System.Windows.Forms.DateTimePicker
        Me.dtpCutoffDate = New System.Windows.Forms.DateTimePicker
        Me.dtpBillingDate = New System.Windows.Forms.DateTimePicker
        Me.txtdesc = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCommIMPOption = New System.Windows.Forms.Label
        Me.cmbCommissionIMPOpt = New System.Windows.Forms.ComboBox
        Me.lblTariff = New System.Windows.Forms.Label
        Me.cmbTariff = New System.Windows.Forms.ComboBox
        Me.rdoprepay = New System.Windows.Forms.RadioButton
        Me.radDealer = New System.Windows.Forms.RadioButton
        Me.radNetwork = New System.Windows.Forms.RadioButton
        Me.btnDealerSearch = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNetworkDealer = New System.Windows.Forms.Label
        Me.cmbConfiguration = New System.Windows.Forms.ComboBox
        Me.cmbNetwork = New System.Windows.Forms.ComboBox
        Me.cmbWorkSheet = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnFileSearch = New System.Windows.Forms.Button
        Me.btnSaveComponent = New System.Windows.Forms.Button
        Me.txtDealer = New System.Windows.Forms.TextBox
        Me.Panel3.SuspendLayout()
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grCommissionOpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.dgvMapData)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 214)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(813, 318)
        Me.Panel3.TabIndex = 5
        '
        'dgvMapData
        '
        Me.dgvMapData.AllowUserToAddRows = False
        Me.dgvMapData.AllowUserToDeleteRows = False
        Me.dgvMapData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMapData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMapData.Location = New System.Drawing.Point(0, 0)
        Me.dgvMapData.Name = "dgvMapData"
        Me.dgvMapData.Size = New System.Drawing.Size(813, 318)
        Me.dgvMapData.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnImportLate)
        Me.Panel2.Controls.Add(Me.btnConnect)
        Me.Panel2.Controls.Add(Me.btnHistory)
        Me.Panel2.Controls.Add(Me.lblMsg)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnImpot)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 532)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(813, 57)
        Me.Panel2.TabIndex = 4
        '
        'btnImportLate
        '
        Me.btnImportLate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportLate.BackgroundImage = CType(resources.GetObject("btnImportLate.BackgroundImage"), System.Drawing.Image)
        Me.btnImportLate.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImportLate.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnImportLate.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnImportLate.Location = New System.Drawing.Point(312, 17)
        Me.btnImportLate.Name = "btnImportLate"
        Me.btnImportLate.Size = New System.Drawing.Size(103, 38)
        Me.btnImportLate.TabIndex = 142
        Me.btnImportLate.Text = "Validate and Import Later"
        Me.btnImportLate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImportLate.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConnect.BackgroundImage = CType(resources.GetObject("btnConnect.BackgroundImage"), System.Drawing.Image)
        Me.btnConnect.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnect.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnConnect.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnConnect.Location = New System.Drawing.Point(421, 17)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(103, 38)
        Me.btnConnect.TabIndex = 141
        Me.btnConnect.Text = "Validate and Import Now"
        Me.btnConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.history1
        Me.btnHistory.Location = New System.Drawing.Point(0, 17)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 140
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        Me.btnHistory.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(3, 26)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 13)
        Me.lblMsg.TabIndex = 130
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(626, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 129
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(722, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 128
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-26, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(865, 1)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnImpot
        '
        Me.btnImpot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImpot.BackgroundImage = CType(resources.GetObject("btnImpot.BackgroundImage"), System.Drawing.Image)
        Me.btnImpot.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImpot.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnImpot.Image = WinResourceFile.ss_sub_ok
        Me.btnImpot.Location = New System.Drawing.Point(530, 17)
        Me.btnImpot.Name = "btnImpot"
        Me.btnImpot.Size = New System.Drawing.Size(90, 38)
        Me.btnImpot.TabIndex = 126
        Me.btnImpot.Text = "Ok"
        Me.btnImpot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImpot.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(152, 58)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(285, 21)
        Me.txtFileName.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "File:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(-53, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(865, 1)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.grCommissionOpt)
        Me.Panel1.Controls.Add(Me.lblCommIMPOption)
        Me.Panel1.Controls.Add(Me.cmbCommissionIMPOpt)
        Me.Panel1.Controls.Add(Me.lblTariff)
        Me.Panel1.Controls.Add(Me.cmbTariff)
        Me.Panel1.Controls.Add(Me.rdoprepay)
        Me.Panel1.Controls.Add(Me.radDealer)
        Me.Panel1.Controls.Add(Me.radNetwork)
        Me.Panel1.Controls.Add(Me.btnDealerSearch)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblNetworkDealer)
        Me.Panel1.Controls.Add(Me.cmbConfiguration)
        Me.Panel1.Controls.Add(Me.cmbNetwork)
        Me.Panel1.Controls.Add(Me.cmbWorkSheet)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.txtFileName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnFileSearch)
        Me.Panel1.Controls.Add(Me.btnSaveComponent)
        Me.Panel1.Controls.Add(Me.txtDealer)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(813, 204)
        Me.Panel1.TabIndex = 3
        '
        'grCommissionOpt
        '
        Me.grCommissionOpt.Controls.Add(Me.txtref)
        Me.grCommissionOpt.Controls.Add(Me.Label20)
        Me.grCommissionOpt.Controls.Add(Me.dtpPToDate)
        Me.grCommissionOpt.Controls.Add(Me.dtpPFromDate)
        Me.grCommissionOpt.Controls.Add(Me.dtpCutoffDate)
        Me.grCommissionOpt.Controls.Add(Me.dtpBillingDate)
        Me.grCommissionOpt.Controls.Add(Me.txtdesc)
        Me.grCommissionOpt.Controls.Add(Me.Label9)
        Me.grCommissionOpt.Controls.Add(Me.Label8)
        Me.grCommissionOpt.Controls.Add(Me.Label7)
        Me.grCommissionOpt.Controls.Add(Me.Label6)
        Me.grCommissionOpt.Controls.Add(Me.Label5)
        Me.grCommissionOpt.Controls.Add(Me.Label3)
        Me.grCommissionOpt.Location = New System.Drawing.Point(479, 6)
        Me.grCommissionOpt.Name = "grCommissionOpt"
        Me.grCommissionOpt.Size = New System.Drawing.Size(324, 181)
        Me.grCommissionOpt.TabIndex = 29
        Me.grCommissionOpt.TabStop = False
        Me.grCommissionOpt.Text = "Commission Import"
        Me.grCommissionOpt.Visible = False
        '
        'txtref
        '
        Me.txtref.Location = New System.Drawing.Point(126, 22)
        Me.txtref.Name = "txtref"
        Me.txtref.Size = New System.Drawing.Size(143, 21)
        Me.txtref.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(265, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 17)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "*"
        '
        'dtpPToDate
        '
        Me.dtpPToDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPToDate.Location = New System.Drawing.Point(126, 149)
        Me.dtpPToDate.Name = "dtpPToDate"
        Me.dtpPToDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpPToDate.TabIndex = 11
        Me.dtpPToDate.Value = New Date(2007, 8, 3, 0, 0, 0, 0)
        '
        'dtpPFromDate
        '
        Me.dtpPFromDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPFromDate.Location = New System.Drawing.Point(126, 125)
        Me.dtpPFromDate.Name = "dtpPFromDate"
        Me.dtpPFromDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpPFromDate.TabIndex = 10
        Me.dtpPFromDate.Value = New Date(2007, 8, 3, 0, 0, 0, 0)
        '
        'dtpCutoffDate
        '
        Me.dtpCutoffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutoffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutoffDate.Location = New System.Drawing.Point(126, 98)
        Me.dtpCutoffDate.Name = "dtpCutoffDate"
        Me.dtpCutoffDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpCutoffDate.TabIndex = 9
        Me.dtpCutoffDate.Value = New Date(2007, 8, 3, 0, 0, 0, 0)
        '
        'dtpBillingDate
        '
        Me.dtpBillingDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBillingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBillingDate.Location = New System.Drawing.Point(126, 72)
        Me.dtpBillingDate.Name = "dtpBillingDate"
        Me.dtpBillingDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpBillingDate.TabIndex = 8
        Me.dtpBillingDate.Value = New Date(2007, 8, 3, 0, 0, 0, 0)
        '
        'txtdesc
        '
        Me.txtdesc.Location = New System.Drawing.Point(126, 47)
        Me.txtdesc.Name = "txtdesc"
        Me.txtdesc.Size = New System.Drawing.Size(192, 21)
        Me.txtdesc.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Period To Date:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Period From Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Cutoff Date:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Billing Date:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Statement Description:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Statement Reference:"
        '
        'lblCommIMPOption
        '
        Me.lblCommIMPOption.AutoSize = True
        Me.lblCommIMPOption.Location = New System.Drawing.Point(3, 166)
        Me.lblCommIMPOption.Name = "lblCommIMPOption"
        Me.lblCommIMPOption.Size = New System.Drawing.Size(136, 13)
        Me.lblCommIMPOption.TabIndex = 28
        Me.lblCommIMPOption.Text = "Commission Import Option:"
        Me.lblCommIMPOption.Visible = False
        '
        'cmbCommissionIMPOpt
        '
        Me.cmbCommissionIMPOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommissionIMPOpt.FormattingEnabled = True
        Me.cmbCommissionIMPOpt.Location = New System.Drawing.Point(152, 166)
        Me.cmbCommissionIMPOpt.Name = "cmbCommissionIMPOpt"
        Me.cmbCommissionIMPOpt.Size = New System.Drawing.Size(285, 21)
        Me.cmbCommissionIMPOpt.TabIndex = 27
        Me.cmbCommissionIMPOpt.Visible = False
        '
        'lblTariff
        '
        Me.lblTariff.Location = New System.Drawing.Point(3, 139)
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Size = New System.Drawing.Size(138, 13)
        Me.lblTariff.TabIndex = 26
        Me.lblTariff.Text = "Tariff:"
        '
        'cmbTariff
        '
        Me.cmbTariff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariff.FormattingEnabled = True
        Me.cmbTariff.Location = New System.Drawing.Point(152, 139)
        Me.cmbTariff.Name = "cmbTariff"
        Me.cmbTariff.Size = New System.Drawing.Size(285, 21)
        Me.cmbTariff.TabIndex = 25
        '
        'rdoprepay
        '
        Me.rdoprepay.AutoSize = True
        Me.rdoprepay.Location = New System.Drawing.Point(169, 3)
        Me.rdoprepay.Name = "rdoprepay"
        Me.rdoprepay.Size = New System.Drawing.Size(114, 17)
        Me.rdoprepay.TabIndex = 24
        Me.rdoprepay.Text = "Prepay connection"
        Me.rdoprepay.UseVisualStyleBackColor = True
        '
        'radDealer
        '
        Me.radDealer.AutoSize = True
        Me.radDealer.Location = New System.Drawing.Point(92, 3)
        Me.radDealer.Name = "radDealer"
        Me.radDealer.Size = New System.Drawing.Size(71, 17)
        Me.radDealer.TabIndex = 23
        Me.radDealer.Text = "by Dealer"
        Me.radDealer.UseVisualStyleBackColor = True
        '
        'radNetwork
        '
        Me.radNetwork.AutoSize = True
        Me.radNetwork.Checked = True
        Me.radNetwork.Location = New System.Drawing.Point(6, 3)
        Me.radNetwork.Name = "radNetwork"
        Me.radNetwork.Size = New System.Drawing.Size(80, 17)
        Me.radNetwork.TabIndex = 22
        Me.radNetwork.TabStop = True
        Me.radNetwork.Text = "by Network"
        Me.radNetwork.UseVisualStyleBackColor = True
        '
        'btnDealerSearch
        '
        Me.btnDealerSearch.BackgroundImage = CType(resources.GetObject("btnDealerSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnDealerSearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealerSearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnDealerSearch.Image = WinResourceFile.ss_sub_search_dealer_16
        Me.btnDealerSearch.Location = New System.Drawing.Point(443, 31)
        Me.btnDealerSearch.Name = "btnDealerSearch"
        Me.btnDealerSearch.Size = New System.Drawing.Size(25, 21)
        Me.btnDealerSearch.TabIndex = 21
        Me.btnDealerSearch.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Configuration:"
        '
        'lblNetworkDealer
        '
        Me.lblNetworkDealer.Location = New System.Drawing.Point(3, 31)
        Me.lblNetworkDealer.Name = "lblNetworkDealer"
        Me.lblNetworkDealer.Size = New System.Drawing.Size(139, 13)
        Me.lblNetworkDealer.TabIndex = 17
        Me.lblNetworkDealer.Text = "Network:"
        '
        'cmbConfiguration
        '
        Me.cmbConfiguration.FormattingEnabled = True
        Me.cmbConfiguration.Location = New System.Drawing.Point(152, 112)
        Me.cmbConfiguration.Name = "cmbConfiguration"
        Me.cmbConfiguration.Size = New System.Drawing.Size(285, 21)
        Me.cmbConfiguration.TabIndex = 16
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(152, 31)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(285, 21)
        Me.cmbNetwork.TabIndex = 15
        '
        'cmbWorkSheet
        '
        Me.cmbWorkSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorkSheet.Enabled = False
        Me.cmbWorkSheet.FormattingEnabled = True
        Me.cmbWorkSheet.Location = New System.Drawing.Point(152, 85)
        Me.cmbWorkSheet.Name = "cmbWorkSheet"
        Me.cmbWorkSheet.Size = New System.Drawing.Size(285, 21)
        Me.cmbWorkSheet.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Worksheet:"
        '
        'btnFileSearch
        '
        Me.btnFileSearch.BackgroundImage = CType(resources.GetObject("btnFileSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnFileSearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileSearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnFileSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFileSearch.Location = New System.Drawing.Point(443, 58)
        Me.btnFileSearch.Name = "btnFileSearch"
        Me.btnFileSearch.Size = New System.Drawing.Size(25, 21)
        Me.btnFileSearch.TabIndex = 7
        '
        'btnSaveComponent
        '
        Me.btnSaveComponent.BackgroundImage = CType(resources.GetObject("btnSaveComponent.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveComponent.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveComponent.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveComponent.Image = WinResourceFile.ss_sub_browse_16
        Me.btnSaveComponent.Location = New System.Drawing.Point(274, 113)
        Me.btnSaveComponent.Name = "btnSaveComponent"
        Me.btnSaveComponent.Size = New System.Drawing.Size(21, 18)
        Me.btnSaveComponent.TabIndex = 19
        '
        'txtDealer
        '
        Me.txtDealer.Location = New System.Drawing.Point(152, 31)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.ReadOnly = True
        Me.txtDealer.Size = New System.Drawing.Size(285, 21)
        Me.txtDealer.TabIndex = 20
        Me.txtDealer.Visible = False
        '
        'frmConnectionImportMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 599)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(739, 538)
        Me.Name = "frmConnectionImportMap"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "connection import map"
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grCommissionOpt.ResumeLayout(False)
        Me.grCommissionOpt.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
