Imports Calritro.Model
Imports Calritro.BusinessLogic
Imports Calritro.Utility
Imports Calritro.Controls.CommissionPlan


Partial Public Class frmProductSearchForChannels
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSearchForChannels))
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnChangeSupplierCode = New System.Windows.Forms.Button
        Me.btnCheckAvailability = New System.Windows.Forms.Button
        Me.pnlHandsetTariff = New System.Windows.Forms.Panel
        Me.txtDuration = New NumericTextBox
        Me.chkIncludeinactive1 = New System.Windows.Forms.CheckBox
        Me.cboBusinessType = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblMnufacturer = New System.Windows.Forms.Label
        Me.cboTariffType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHTProductCode = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.txtHTName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboManufacturer = New System.Windows.Forms.ComboBox
        Me.cboHTProductCategory = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboServiceProvider = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmoNetwork = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnPhoneBrowse = New System.Windows.Forms.Button
        Me.pnlTrackableDetails = New System.Windows.Forms.Panel
        Me.txtTrackableNo = New System.Windows.Forms.TextBox
        Me.lblTrackableNo = New System.Windows.Forms.Label
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnOrderHistory = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblManufacturer = New System.Windows.Forms.Label
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.lblAttribute = New System.Windows.Forms.Label
        Me.chkIncludeinactive = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cboSupplier = New System.Windows.Forms.ComboBox
        Me.cboDepartment = New System.Windows.Forms.ComboBox
        Me.txtManufacturer = New System.Windows.Forms.TextBox
        Me.txtAttribute = New System.Windows.Forms.TextBox
        Me.cboHandset = New System.Windows.Forms.ComboBox
        Me.cboTariff = New System.Windows.Forms.ComboBox
        Me.optTariff = New System.Windows.Forms.RadioButton
        Me.optHandset = New System.Windows.Forms.RadioButton
        Me.pnlAdvance = New System.Windows.Forms.Panel
        Me.lblName = New System.Windows.Forms.Label
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.lblProductCode = New System.Windows.Forms.Label
        Me.lblBarCode = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtProductCode = New System.Windows.Forms.TextBox
        Me.txtBarCode = New System.Windows.Forms.TextBox
        Me.cboProductCategory = New System.Windows.Forms.ComboBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lnkAdvance = New System.Windows.Forms.LinkLabel
        Me.pnlPurchasedByCustomer = New System.Windows.Forms.Panel
        Me.chkPurchasedByCustomer = New System.Windows.Forms.CheckBox
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel
        Me.Panel3.SuspendLayout()
        Me.pnlHandsetTariff.SuspendLayout()
        Me.pnlTrackableDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlPurchasedByCustomer.SuspendLayout()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnSelect)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 527)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(897, 57)
        Me.Panel3.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 1)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(804, 18)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(709, 18)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 40
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnChangeSupplierCode
        '
        Me.btnChangeSupplierCode.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnChangeSupplierCode.BackgroundImage = CType(resources.GetObject("btnChangeSupplierCode.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeSupplierCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnChangeSupplierCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnChangeSupplierCode.Image = WinResourceFile.note_edit24x24
        Me.btnChangeSupplierCode.Location = New System.Drawing.Point(195, 3)
        Me.btnChangeSupplierCode.Name = "btnChangeSupplierCode"
        Me.btnChangeSupplierCode.Size = New System.Drawing.Size(119, 38)
        Me.btnChangeSupplierCode.TabIndex = 43
        Me.btnChangeSupplierCode.Text = "Change Supplier Product Code"
        Me.btnChangeSupplierCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChangeSupplierCode.Visible = False
        '
        'btnCheckAvailability
        '
        Me.btnCheckAvailability.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCheckAvailability.BackgroundImage = CType(resources.GetObject("btnCheckAvailability.BackgroundImage"), System.Drawing.Image)
        Me.btnCheckAvailability.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCheckAvailability.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCheckAvailability.Image = WinResourceFile.ss_m_icon_Discrepancy_rec
        Me.btnCheckAvailability.Location = New System.Drawing.Point(99, 3)
        Me.btnCheckAvailability.Name = "btnCheckAvailability"
        Me.btnCheckAvailability.Size = New System.Drawing.Size(90, 38)
        Me.btnCheckAvailability.TabIndex = 42
        Me.btnCheckAvailability.Text = "Check Availability"
        Me.btnCheckAvailability.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckAvailability.Visible = False
        '
        'pnlHandsetTariff
        '
        Me.pnlHandsetTariff.BackColor = System.Drawing.Color.Transparent
        Me.pnlHandsetTariff.Controls.Add(Me.txtDuration)
        Me.pnlHandsetTariff.Controls.Add(Me.chkIncludeinactive1)
        Me.pnlHandsetTariff.Controls.Add(Me.cboBusinessType)
        Me.pnlHandsetTariff.Controls.Add(Me.Label7)
        Me.pnlHandsetTariff.Controls.Add(Me.lblMnufacturer)
        Me.pnlHandsetTariff.Controls.Add(Me.cboTariffType)
        Me.pnlHandsetTariff.Controls.Add(Me.Label6)
        Me.pnlHandsetTariff.Controls.Add(Me.txtHTProductCode)
        Me.pnlHandsetTariff.Controls.Add(Me.Label5)
        Me.pnlHandsetTariff.Controls.Add(Me.lblDuration)
        Me.pnlHandsetTariff.Controls.Add(Me.txtHTName)
        Me.pnlHandsetTariff.Controls.Add(Me.Label4)
        Me.pnlHandsetTariff.Controls.Add(Me.cboManufacturer)
        Me.pnlHandsetTariff.Controls.Add(Me.cboHTProductCategory)
        Me.pnlHandsetTariff.Controls.Add(Me.Label3)
        Me.pnlHandsetTariff.Controls.Add(Me.cboServiceProvider)
        Me.pnlHandsetTariff.Controls.Add(Me.Label2)
        Me.pnlHandsetTariff.Controls.Add(Me.cmoNetwork)
        Me.pnlHandsetTariff.Controls.Add(Me.Label1)
        Me.pnlHandsetTariff.Controls.Add(Me.btnPhoneBrowse)
        Me.pnlHandsetTariff.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHandsetTariff.Location = New System.Drawing.Point(10, 252)
        Me.pnlHandsetTariff.Name = "pnlHandsetTariff"
        Me.pnlHandsetTariff.Size = New System.Drawing.Size(897, 131)
        Me.pnlHandsetTariff.TabIndex = 2
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(120, 59)
        Me.txtDuration.MaxLength = 4
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(274, 21)
        Me.txtDuration.TabIndex = 105
        '
        'chkIncludeinactive1
        '
        Me.chkIncludeinactive1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeinactive1.Checked = True
        Me.chkIncludeinactive1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeinactive1.Location = New System.Drawing.Point(14, 109)
        Me.chkIncludeinactive1.Name = "chkIncludeinactive1"
        Me.chkIncludeinactive1.Size = New System.Drawing.Size(120, 22)
        Me.chkIncludeinactive1.TabIndex = 103
        Me.chkIncludeinactive1.Text = "Only Active"
        Me.chkIncludeinactive1.Visible = False
        '
        'cboBusinessType
        '
        Me.cboBusinessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBusinessType.FormattingEnabled = True
        Me.cboBusinessType.Items.AddRange(New Object() {"All", "Only Main", "Only Sharer"})
        Me.cboBusinessType.Location = New System.Drawing.Point(519, 85)
        Me.cboBusinessType.Name = "cboBusinessType"
        Me.cboBusinessType.Size = New System.Drawing.Size(275, 21)
        Me.cboBusinessType.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(406, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 102
        Me.Label7.Text = "Business Type:"
        '
        'lblMnufacturer
        '
        Me.lblMnufacturer.AutoSize = True
        Me.lblMnufacturer.Location = New System.Drawing.Point(14, 64)
        Me.lblMnufacturer.Name = "lblMnufacturer"
        Me.lblMnufacturer.Size = New System.Drawing.Size(76, 13)
        Me.lblMnufacturer.TabIndex = 92
        Me.lblMnufacturer.Text = "Manufacturer:"
        '
        'cboTariffType
        '
        Me.cboTariffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTariffType.FormattingEnabled = True
        Me.cboTariffType.Items.AddRange(New Object() {"All", "Only Main", "Only Sharer"})
        Me.cboTariffType.Location = New System.Drawing.Point(119, 85)
        Me.cboTariffType.Name = "cboTariffType"
        Me.cboTariffType.Size = New System.Drawing.Size(275, 21)
        Me.cboTariffType.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "Tariff Type:"
        '
        'txtHTProductCode
        '
        Me.txtHTProductCode.Location = New System.Drawing.Point(519, 59)
        Me.txtHTProductCode.Name = "txtHTProductCode"
        Me.txtHTProductCode.Size = New System.Drawing.Size(275, 21)
        Me.txtHTProductCode.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(406, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 98
        Me.Label5.Text = "Product Code:"
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.Location = New System.Drawing.Point(14, 64)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(48, 13)
        Me.lblDuration.TabIndex = 97
        Me.lblDuration.Text = "Duration"
        '
        'txtHTName
        '
        Me.txtHTName.Location = New System.Drawing.Point(519, 33)
        Me.txtHTName.Name = "txtHTName"
        Me.txtHTName.Size = New System.Drawing.Size(275, 21)
        Me.txtHTName.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(406, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Product Name:"
        '
        'cboManufacturer
        '
        Me.cboManufacturer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManufacturer.FormattingEnabled = True
        Me.cboManufacturer.Items.AddRange(New Object() {"<Any>"})
        Me.cboManufacturer.Location = New System.Drawing.Point(120, 59)
        Me.cboManufacturer.Name = "cboManufacturer"
        Me.cboManufacturer.Size = New System.Drawing.Size(275, 21)
        Me.cboManufacturer.TabIndex = 4
        '
        'cboHTProductCategory
        '
        Me.cboHTProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHTProductCategory.FormattingEnabled = True
        Me.cboHTProductCategory.Items.AddRange(New Object() {"<Any>"})
        Me.cboHTProductCategory.Location = New System.Drawing.Point(120, 33)
        Me.cboHTProductCategory.Name = "cboHTProductCategory"
        Me.cboHTProductCategory.Size = New System.Drawing.Size(275, 21)
        Me.cboHTProductCategory.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Product Category:"
        '
        'cboServiceProvider
        '
        Me.cboServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboServiceProvider.FormattingEnabled = True
        Me.cboServiceProvider.Items.AddRange(New Object() {"Generic 3 SP"})
        Me.cboServiceProvider.Location = New System.Drawing.Point(519, 7)
        Me.cboServiceProvider.Name = "cboServiceProvider"
        Me.cboServiceProvider.Size = New System.Drawing.Size(275, 21)
        Me.cboServiceProvider.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(406, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Service Provider:"
        '
        'cmoNetwork
        '
        Me.cmoNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmoNetwork.FormattingEnabled = True
        Me.cmoNetwork.Items.AddRange(New Object() {"3"})
        Me.cmoNetwork.Location = New System.Drawing.Point(120, 7)
        Me.cmoNetwork.Name = "cmoNetwork"
        Me.cmoNetwork.Size = New System.Drawing.Size(275, 21)
        Me.cmoNetwork.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "Network:"
        '
        'btnPhoneBrowse
        '
        Me.btnPhoneBrowse.BackgroundImage = CType(resources.GetObject("btnPhoneBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnPhoneBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPhoneBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPhoneBrowse.Image = CType(resources.GetObject("btnPhoneBrowse.Image"), System.Drawing.Image)
        Me.btnPhoneBrowse.Location = New System.Drawing.Point(804, 7)
        Me.btnPhoneBrowse.Name = "btnPhoneBrowse"
        Me.btnPhoneBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnPhoneBrowse.TabIndex = 20
        Me.btnPhoneBrowse.Text = "Search"
        Me.btnPhoneBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlTrackableDetails
        '
        Me.pnlTrackableDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlTrackableDetails.Controls.Add(Me.txtTrackableNo)
        Me.pnlTrackableDetails.Controls.Add(Me.lblTrackableNo)
        Me.pnlTrackableDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTrackableDetails.Location = New System.Drawing.Point(10, 383)
        Me.pnlTrackableDetails.Name = "pnlTrackableDetails"
        Me.pnlTrackableDetails.Size = New System.Drawing.Size(897, 27)
        Me.pnlTrackableDetails.TabIndex = 36
        '
        'txtTrackableNo
        '
        Me.txtTrackableNo.Location = New System.Drawing.Point(119, 2)
        Me.txtTrackableNo.Name = "txtTrackableNo"
        Me.txtTrackableNo.Size = New System.Drawing.Size(275, 21)
        Me.txtTrackableNo.TabIndex = 95
        '
        'lblTrackableNo
        '
        Me.lblTrackableNo.AutoSize = True
        Me.lblTrackableNo.Location = New System.Drawing.Point(14, 5)
        Me.lblTrackableNo.Name = "lblTrackableNo"
        Me.lblTrackableNo.Size = New System.Drawing.Size(33, 13)
        Me.lblTrackableNo.TabIndex = 96
        Me.lblTrackableNo.Text = "IMEI:"
        '
        'dgvDetails
        '
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(10, 410)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetails.Size = New System.Drawing.Size(897, 117)
        Me.dgvDetails.TabIndex = 37
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOrderHistory)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCheckAvailability)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnChangeSupplierCode)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 542)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(327, 42)
        Me.FlowLayoutPanel1.TabIndex = 44
        '
        'btnOrderHistory
        '
        Me.btnOrderHistory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOrderHistory.BackgroundImage = CType(resources.GetObject("btnOrderHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOrderHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOrderHistory.Image = WinResourceFile.ss_sub_history
        Me.btnOrderHistory.Location = New System.Drawing.Point(3, 3)
        Me.btnOrderHistory.Name = "btnOrderHistory"
        Me.btnOrderHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderHistory.TabIndex = 43
        Me.btnOrderHistory.Text = "Order History"
        Me.btnOrderHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderHistory.Visible = False
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(8, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(80, 17)
        Me.lblDescription.TabIndex = 12
        Me.lblDescription.Text = "Description:"
        '
        'lblManufacturer
        '
        Me.lblManufacturer.Location = New System.Drawing.Point(8, 36)
        Me.lblManufacturer.Name = "lblManufacturer"
        Me.lblManufacturer.Size = New System.Drawing.Size(80, 17)
        Me.lblManufacturer.TabIndex = 13
        Me.lblManufacturer.Text = "Manufacturer:"
        '
        'lblSupplier
        '
        Me.lblSupplier.Location = New System.Drawing.Point(8, 62)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(80, 17)
        Me.lblSupplier.TabIndex = 14
        Me.lblSupplier.Text = "Supplied By:"
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(406, 10)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(120, 21)
        Me.lblDepartment.TabIndex = 15
        Me.lblDepartment.Text = "Product Department:"
        '
        'lblAttribute
        '
        Me.lblAttribute.Location = New System.Drawing.Point(801, 74)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(88, 17)
        Me.lblAttribute.TabIndex = 16
        Me.lblAttribute.Text = "Attribute:"
        Me.lblAttribute.Visible = False
        '
        'chkIncludeinactive
        '
        Me.chkIncludeinactive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeinactive.Checked = True
        Me.chkIncludeinactive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeinactive.Location = New System.Drawing.Point(406, 34)
        Me.chkIncludeinactive.Name = "chkIncludeinactive"
        Me.chkIncludeinactive.Size = New System.Drawing.Size(127, 22)
        Me.chkIncludeinactive.TabIndex = 11
        Me.chkIncludeinactive.Text = "Only Active"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(119, 7)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(275, 21)
        Me.txtDescription.TabIndex = 5
        '
        'cboSupplier
        '
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.Location = New System.Drawing.Point(119, 59)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(275, 21)
        Me.cboSupplier.TabIndex = 7
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.Location = New System.Drawing.Point(519, 7)
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(275, 21)
        Me.cboDepartment.TabIndex = 10
        '
        'txtManufacturer
        '
        Me.txtManufacturer.Location = New System.Drawing.Point(119, 33)
        Me.txtManufacturer.Name = "txtManufacturer"
        Me.txtManufacturer.Size = New System.Drawing.Size(275, 21)
        Me.txtManufacturer.TabIndex = 6
        '
        'txtAttribute
        '
        Me.txtAttribute.Location = New System.Drawing.Point(804, 94)
        Me.txtAttribute.Name = "txtAttribute"
        Me.txtAttribute.Size = New System.Drawing.Size(89, 21)
        Me.txtAttribute.TabIndex = 17
        Me.txtAttribute.Visible = False
        '
        'cboHandset
        '
        Me.cboHandset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandset.Location = New System.Drawing.Point(119, 87)
        Me.cboHandset.Name = "cboHandset"
        Me.cboHandset.Size = New System.Drawing.Size(275, 21)
        Me.cboHandset.TabIndex = 9
        '
        'cboTariff
        '
        Me.cboTariff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTariff.Enabled = False
        Me.cboTariff.Location = New System.Drawing.Point(519, 88)
        Me.cboTariff.Name = "cboTariff"
        Me.cboTariff.Size = New System.Drawing.Size(275, 21)
        Me.cboTariff.TabIndex = 13
        '
        'optTariff
        '
        Me.optTariff.Checked = True
        Me.optTariff.Location = New System.Drawing.Point(11, 84)
        Me.optTariff.Name = "optTariff"
        Me.optTariff.Size = New System.Drawing.Size(107, 35)
        Me.optTariff.TabIndex = 8
        Me.optTariff.TabStop = True
        Me.optTariff.Text = "Display Handsets for Tariff:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'optHandset
        '
        Me.optHandset.Location = New System.Drawing.Point(409, 85)
        Me.optHandset.Name = "optHandset"
        Me.optHandset.Size = New System.Drawing.Size(104, 32)
        Me.optHandset.TabIndex = 12
        Me.optHandset.Text = "Display Tariffs for Handset:"
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.optHandset)
        Me.pnlAdvance.Controls.Add(Me.optTariff)
        Me.pnlAdvance.Controls.Add(Me.cboTariff)
        Me.pnlAdvance.Controls.Add(Me.cboHandset)
        Me.pnlAdvance.Controls.Add(Me.txtAttribute)
        Me.pnlAdvance.Controls.Add(Me.txtManufacturer)
        Me.pnlAdvance.Controls.Add(Me.cboDepartment)
        Me.pnlAdvance.Controls.Add(Me.cboSupplier)
        Me.pnlAdvance.Controls.Add(Me.txtDescription)
        Me.pnlAdvance.Controls.Add(Me.chkIncludeinactive)
        Me.pnlAdvance.Controls.Add(Me.lblAttribute)
        Me.pnlAdvance.Controls.Add(Me.lblDepartment)
        Me.pnlAdvance.Controls.Add(Me.lblSupplier)
        Me.pnlAdvance.Controls.Add(Me.lblManufacturer)
        Me.pnlAdvance.Controls.Add(Me.lblDescription)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 129)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(897, 123)
        Me.pnlAdvance.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 19)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(80, 17)
        Me.lblName.TabIndex = 44
        Me.lblName.Text = "Product Name:"
        '
        'lblProductCategory
        '
        Me.lblProductCategory.Location = New System.Drawing.Point(406, 19)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(104, 17)
        Me.lblProductCategory.TabIndex = 45
        Me.lblProductCategory.Text = "Product Category:"
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(8, 42)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(80, 18)
        Me.lblProductCode.TabIndex = 46
        Me.lblProductCode.Text = "Product Code:"
        '
        'lblBarCode
        '
        Me.lblBarCode.Location = New System.Drawing.Point(406, 42)
        Me.lblBarCode.Name = "lblBarCode"
        Me.lblBarCode.Size = New System.Drawing.Size(104, 18)
        Me.lblBarCode.TabIndex = 47
        Me.lblBarCode.Text = "Bar Code:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(119, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(275, 21)
        Me.txtName.TabIndex = 0
        '
        'txtProductCode
        '
        Me.txtProductCode.Location = New System.Drawing.Point(119, 42)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(275, 21)
        Me.txtProductCode.TabIndex = 1
        '
        'txtBarCode
        '
        Me.txtBarCode.Location = New System.Drawing.Point(519, 42)
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(275, 21)
        Me.txtBarCode.TabIndex = 3
        '
        'cboProductCategory
        '
        Me.cboProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductCategory.Location = New System.Drawing.Point(519, 16)
        Me.cboProductCategory.Name = "cboProductCategory"
        Me.cboProductCategory.Size = New System.Drawing.Size(275, 21)
        Me.cboProductCategory.TabIndex = 2
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(800, 16)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 19
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lnkAdvance)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 92)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(897, 27)
        Me.Panel1.TabIndex = 109
        '
        'lnkAdvance
        '
        Me.lnkAdvance.Location = New System.Drawing.Point(8, 5)
        Me.lnkAdvance.Name = "lnkAdvance"
        Me.lnkAdvance.Size = New System.Drawing.Size(192, 17)
        Me.lnkAdvance.TabIndex = 4
        Me.lnkAdvance.TabStop = True
        Me.lnkAdvance.Text = "Advanced >>"
        '
        'pnlPurchasedByCustomer
        '
        Me.pnlPurchasedByCustomer.BackColor = System.Drawing.Color.Transparent
        Me.pnlPurchasedByCustomer.Controls.Add(Me.lblDateTo)
        Me.pnlPurchasedByCustomer.Controls.Add(Me.dtpToDate)
        Me.pnlPurchasedByCustomer.Controls.Add(Me.dtpFromDate)
        Me.pnlPurchasedByCustomer.Controls.Add(Me.lblDateFrom)
        Me.pnlPurchasedByCustomer.Controls.Add(Me.chkPurchasedByCustomer)
        Me.pnlPurchasedByCustomer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPurchasedByCustomer.Location = New System.Drawing.Point(0, 65)
        Me.pnlPurchasedByCustomer.Name = "pnlPurchasedByCustomer"
        Me.pnlPurchasedByCustomer.Size = New System.Drawing.Size(897, 27)
        Me.pnlPurchasedByCustomer.TabIndex = 98
        Me.pnlPurchasedByCustomer.Visible = False
        '
        'chkPurchasedByCustomer
        '
        Me.chkPurchasedByCustomer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPurchasedByCustomer.Location = New System.Drawing.Point(8, 2)
        Me.chkPurchasedByCustomer.Name = "chkPurchasedByCustomer"
        Me.chkPurchasedByCustomer.Size = New System.Drawing.Size(145, 22)
        Me.chkPurchasedByCustomer.TabIndex = 104
        Me.chkPurchasedByCustomer.Text = "Purchased by Customer:"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(165, 5)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(80, 17)
        Me.lblDateFrom.TabIndex = 105
        Me.lblDateFrom.Text = "Date From :"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd MMM yyyy"
        Me.dtpFromDate.Enabled = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(235, 3)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpFromDate.TabIndex = 106
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.CustomFormat = "dd MMM yyyy"
        Me.dtpToDate.Enabled = False
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(519, 3)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpToDate.TabIndex = 107
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateTo.Location = New System.Drawing.Point(406, 5)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(56, 17)
        Me.lblDateTo.TabIndex = 108
        Me.lblDateTo.Text = "Date To :"
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchCriteria.Controls.Add(Me.pnlPurchasedByCustomer)
        Me.pnlSearchCriteria.Controls.Add(Me.Panel1)
        Me.pnlSearchCriteria.Controls.Add(Me.btnSearch)
        Me.pnlSearchCriteria.Controls.Add(Me.cboProductCategory)
        Me.pnlSearchCriteria.Controls.Add(Me.txtBarCode)
        Me.pnlSearchCriteria.Controls.Add(Me.txtProductCode)
        Me.pnlSearchCriteria.Controls.Add(Me.txtName)
        Me.pnlSearchCriteria.Controls.Add(Me.lblBarCode)
        Me.pnlSearchCriteria.Controls.Add(Me.lblProductCode)
        Me.pnlSearchCriteria.Controls.Add(Me.lblProductCategory)
        Me.pnlSearchCriteria.Controls.Add(Me.lblName)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(897, 119)
        Me.pnlSearchCriteria.TabIndex = 0
        '
        'frmProductSearchForChannels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 594)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.dgvDetails)
        Me.Controls.Add(Me.pnlTrackableDetails)
        Me.Controls.Add(Me.pnlHandsetTariff)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.Controls.Add(Me.Panel3)
        Me.MinimumSize = New System.Drawing.Size(933, 630)
        Me.Name = "frmProductSearchForChannels"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "product search"
        Me.Panel3.ResumeLayout(False)
        Me.pnlHandsetTariff.ResumeLayout(False)
        Me.pnlHandsetTariff.PerformLayout()
        Me.pnlTrackableDetails.ResumeLayout(False)
        Me.pnlTrackableDetails.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlPurchasedByCustomer.ResumeLayout(False)
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.pnlSearchCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
