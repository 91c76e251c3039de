Partial Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleConnectionWizardVodafone))
        Me.tcConectionWizard = New System.Windows.Forms.TabControl
        Me.tpgProduct = New System.Windows.Forms.TabPage
        Me.flpProduct = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlScan = New System.Windows.Forms.Panel
        Me.gbScan = New System.Windows.Forms.GroupBox
        Me.flpScan = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlScanSerialNo = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.btnScanSerial = New System.Windows.Forms.Button
        Me.txtScanSerial = New System.Windows.Forms.TextBox
        Me.pnlScanProduct = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnScanProductCode = New System.Windows.Forms.Button
        Me.txtSacnProductCode = New System.Windows.Forms.TextBox
        Me.pnlSelect = New System.Windows.Forms.Panel
        Me.gbSelect = New System.Windows.Forms.GroupBox
        Me.flpSelect = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlTariffNDevice = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbTariffSearch = New System.Windows.Forms.ComboBox
        Me.cmbPhoneSearch = New System.Windows.Forms.ComboBox
        Me.btnTariffBrowse = New System.Windows.Forms.Button
        Me.btnPhoneBrowse = New System.Windows.Forms.Button
        Me.Label26 = New System.Windows.Forms.Label
        Me.pnlAddInsurance = New System.Windows.Forms.Panel
        Me.chkAddInsuarance = New System.Windows.Forms.CheckBox
        Me.pnlDevice = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSIM = New System.Windows.Forms.ComboBox
        Me.pnlTrackingInformation = New System.Windows.Forms.Panel
        Me.gbTrackingInformation = New System.Windows.Forms.GroupBox
        Me.btnClearSIM = New System.Windows.Forms.Button
        Me.txtSelectedSIM = New System.Windows.Forms.TextBox
        Me.btnClearDevice = New System.Windows.Forms.Button
        Me.txtSelectedDevice = New System.Windows.Forms.TextBox
        Me.gbProductFotter = New System.Windows.Forms.GroupBox
        Me.flpFotter = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlPhoneNumber = New System.Windows.Forms.Panel
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtRePhoneNo = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkNumberPorting = New System.Windows.Forms.CheckBox
        Me.flpOptions = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlRegisterConnectionAutomatically = New System.Windows.Forms.Panel
        Me.chkRegisterConAuto = New System.Windows.Forms.CheckBox
        Me.pnlOverrrideHTRestriction = New System.Windows.Forms.Panel
        Me.chkOverrideHTRestrictions = New System.Windows.Forms.CheckBox
        Me.tpgCustomer = New System.Windows.Forms.TabPage
        Me.UcCustomerPanel2 = New Calritro.View.UserControls.ucCustomerPanel
        Me.tpgCreditCheck = New System.Windows.Forms.TabPage
        Me.flpCreditCheck = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlPaymentMethod = New System.Windows.Forms.Panel
        Me.txtNumberOfConnectionsRequired = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.optDirectDebit = New System.Windows.Forms.RadioButton
        Me.optInvoice = New System.Windows.Forms.RadioButton
        Me.pnlCreditCheck = New System.Windows.Forms.Panel
        Me.btnCreditCheck = New System.Windows.Forms.Button
        Me.chkManualCreditCheckWithoutConnect = New System.Windows.Forms.CheckBox
        Me.txtCreditLimt = New CurrencyTextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCreditReference = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDepAmt = New CurrencyTextBox
        Me.chkRomingAuth = New System.Windows.Forms.CheckBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtreason = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.txtMaxhandset = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.cmbCreditStatus = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.DepRef = New System.Windows.Forms.TextBox
        Me.pnlMultipleAddress = New System.Windows.Forms.Panel
        Me.gbMultipleAddress = New System.Windows.Forms.GroupBox
        Me.btnMultipleAddress = New System.Windows.Forms.Button
        Me.cmbMultipleAddress = New System.Windows.Forms.ComboBox
        Me.lblMultipleAddress = New System.Windows.Forms.Label
        Me.tpgBoltons = New System.Windows.Forms.TabPage
        Me.pnlBoltOns = New System.Windows.Forms.Panel
        Me.pnlServices = New System.Windows.Forms.Panel
        Me.chkServices = New System.Windows.Forms.CheckedListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlTariffOptions = New System.Windows.Forms.Panel
        Me.pnlTariffOptionsHeader = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox
        Me.tpgProofs = New System.Windows.Forms.TabPage
        Me.flpProofs = New System.Windows.Forms.FlowLayoutPanel
        Me.gbProofs = New System.Windows.Forms.GroupBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.chkProofShowPrevious = New System.Windows.Forms.CheckBox
        Me.pnlproof = New System.Windows.Forms.Panel
        Me.pnlProofSearch = New System.Windows.Forms.Panel
        Me.cmbProofCategoryFilter = New System.Windows.Forms.ComboBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.btnProofFilter = New System.Windows.Forms.Button
        Me.txtProofNameFilter = New System.Windows.Forms.TextBox
        Me.btnProofSelect = New System.Windows.Forms.Button
        Me.pnlProofGrid = New System.Windows.Forms.Panel
        Me.dgvProof = New System.Windows.Forms.DataGridView
        Me.gbProofsRight = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dgvProofField = New System.Windows.Forms.DataGridView
        Me.cmbProofCategory = New System.Windows.Forms.ComboBox
        Me.btnProofBrowse = New System.Windows.Forms.Button
        Me.btnProofViewFullSize = New System.Windows.Forms.Button
        Me.cmbProofType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnProofSaveAdd = New System.Windows.Forms.Button
        Me.picProofPreview = New System.Windows.Forms.PictureBox
        Me.txtProofDescription = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtProofName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnProofAcquire = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.tpgCompleteConnection = New System.Windows.Forms.TabPage
        Me.flpCompleteConnection = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlInsurance = New System.Windows.Forms.Panel
        Me.btnViewInsurance = New System.Windows.Forms.Button
        Me.cmbInsurance = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlNumberPorting = New System.Windows.Forms.Panel
        Me.gbNumberPorting = New System.Windows.Forms.GroupBox
        Me.dtpPACExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmdOtherNetworks = New System.Windows.Forms.ComboBox
        Me.cmbTariffType = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.dtpEstimatedActivationDate = New System.Windows.Forms.DateTimePicker
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtPACNumber = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtExistingPortPhoneNo = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.pnlConnectionDetails = New System.Windows.Forms.Panel
        Me.gbConnectionDetails = New System.Windows.Forms.GroupBox
        Me.flpConnectionDetails = New System.Windows.Forms.FlowLayoutPanel
        Me.flpAgreementReference = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlAgreementRef = New System.Windows.Forms.Panel
        Me.txtAgreementReferenceNo = New System.Windows.Forms.TextBox
        Me.lblReference = New System.Windows.Forms.Label
        Me.pnlAltAgreementRef = New System.Windows.Forms.Panel
        Me.txtAlternativeAgreementReferenceNo = New System.Windows.Forms.TextBox
        Me.lblAltReference = New System.Windows.Forms.Label
        Me.pnlUserName = New System.Windows.Forms.Panel
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.flpConnectionDate = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlConDate = New System.Windows.Forms.Panel
        Me.dtpConnectionDate = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.pnlConRenewalDate = New System.Windows.Forms.Panel
        Me.dtpConnectionRenewalDate = New System.Windows.Forms.DateTimePicker
        Me.Label45 = New System.Windows.Forms.Label
        Me.pnlBillingDate = New System.Windows.Forms.Panel
        Me.DtpBillingDate = New System.Windows.Forms.DateTimePicker
        Me.Label28 = New System.Windows.Forms.Label
        Me.pnlNote = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.pnlFotter = New System.Windows.Forms.Panel
        Me.lblGP = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.UcCustomerPanel1 = New Calritro.View.UserControls.ucCustomerPanel
        Me.btnClearTariff = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.chkRegisterConectionAutomaticaly = New System.Windows.Forms.CheckBox
        Me.chkOverrideHandsetTariffRestrictions = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.flpAgreementRef = New System.Windows.Forms.FlowLayoutPanel
        Me.txtCreditLimit1 = New CurrencyTextBox
        Me.dgvPrevProofs = New System.Windows.Forms.DataGridView
        Me.txtCreditLimit = New CurrencyTextBox
        Me.dgvPreviousProofs = New System.Windows.Forms.DataGridView
        Me.DsCommon1 = New Calritro.View.StaffCommission.dsCommon
        Me.tcConectionWizard.SuspendLayout()
        Me.tpgProduct.SuspendLayout()
        Me.flpProduct.SuspendLayout()
        Me.pnlScan.SuspendLayout()
        Me.gbScan.SuspendLayout()
        Me.flpScan.SuspendLayout()
        Me.pnlScanSerialNo.SuspendLayout()
        Me.pnlScanProduct.SuspendLayout()
        Me.pnlSelect.SuspendLayout()
        Me.gbSelect.SuspendLayout()
        Me.flpSelect.SuspendLayout()
        Me.pnlTariffNDevice.SuspendLayout()
        Me.pnlAddInsurance.SuspendLayout()
        Me.pnlDevice.SuspendLayout()
        Me.pnlTrackingInformation.SuspendLayout()
        Me.gbTrackingInformation.SuspendLayout()
        Me.gbProductFotter.SuspendLayout()
        Me.flpFotter.SuspendLayout()
        Me.pnlPhoneNumber.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.flpOptions.SuspendLayout()
        Me.pnlRegisterConnectionAutomatically.SuspendLayout()
        Me.pnlOverrrideHTRestriction.SuspendLayout()
        Me.tpgCustomer.SuspendLayout()
        Me.tpgCreditCheck.SuspendLayout()
        Me.flpCreditCheck.SuspendLayout()
        Me.pnlPaymentMethod.SuspendLayout()
        Me.pnlCreditCheck.SuspendLayout()
        Me.pnlMultipleAddress.SuspendLayout()
        Me.gbMultipleAddress.SuspendLayout()
        Me.tpgBoltons.SuspendLayout()
        Me.pnlBoltOns.SuspendLayout()
        Me.pnlServices.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTariffOptions.SuspendLayout()
        Me.pnlTariffOptionsHeader.SuspendLayout()
        Me.tpgProofs.SuspendLayout()
        Me.flpProofs.SuspendLayout()
        Me.gbProofs.SuspendLayout()
        Me.pnlproof.SuspendLayout()
        Me.pnlProofSearch.SuspendLayout()
        Me.pnlProofGrid.SuspendLayout()
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbProofsRight.SuspendLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgCompleteConnection.SuspendLayout()
        Me.flpCompleteConnection.SuspendLayout()
        Me.pnlInsurance.SuspendLayout()
        Me.pnlNumberPorting.SuspendLayout()
        Me.gbNumberPorting.SuspendLayout()
        Me.pnlConnectionDetails.SuspendLayout()
        Me.gbConnectionDetails.SuspendLayout()
        Me.flpConnectionDetails.SuspendLayout()
        Me.flpAgreementReference.SuspendLayout()
        Me.pnlAgreementRef.SuspendLayout()
        Me.pnlAltAgreementRef.SuspendLayout()
        Me.pnlUserName.SuspendLayout()
        Me.flpConnectionDate.SuspendLayout()
        Me.pnlConDate.SuspendLayout()
        Me.pnlConRenewalDate.SuspendLayout()
        Me.pnlBillingDate.SuspendLayout()
        Me.pnlNote.SuspendLayout()
        Me.pnlFotter.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvPrevProofs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPreviousProofs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcConectionWizard
        '
        Me.tcConectionWizard.Controls.Add(Me.tpgProduct)
        Me.tcConectionWizard.Controls.Add(Me.tpgCustomer)
        Me.tcConectionWizard.Controls.Add(Me.tpgCreditCheck)
        Me.tcConectionWizard.Controls.Add(Me.tpgBoltons)
        Me.tcConectionWizard.Controls.Add(Me.tpgProofs)
        Me.tcConectionWizard.Controls.Add(Me.tpgCompleteConnection)
        Me.tcConectionWizard.Location = New System.Drawing.Point(0, 0)
        Me.tcConectionWizard.Name = "tcConectionWizard"
        Me.tcConectionWizard.SelectedIndex = 0
        Me.tcConectionWizard.Size = New System.Drawing.Size(743, 446)
        Me.tcConectionWizard.TabIndex = 0
        '
        'tpgProduct
        '
        Me.tpgProduct.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProduct.Controls.Add(Me.flpProduct)
        Me.tpgProduct.Location = New System.Drawing.Point(4, 22)
        Me.tpgProduct.Name = "tpgProduct"
        Me.tpgProduct.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgProduct.Size = New System.Drawing.Size(735, 420)
        Me.tpgProduct.TabIndex = 0
        Me.tpgProduct.Text = "Product"
        Me.tpgProduct.UseVisualStyleBackColor = True
        '
        'flpProduct
        '
        Me.flpProduct.BackColor = System.Drawing.Color.Transparent
        Me.flpProduct.Controls.Add(Me.pnlScan)
        Me.flpProduct.Controls.Add(Me.pnlSelect)
        Me.flpProduct.Controls.Add(Me.pnlTrackingInformation)
        Me.flpProduct.Controls.Add(Me.gbProductFotter)
        Me.flpProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpProduct.Location = New System.Drawing.Point(3, 3)
        Me.flpProduct.Name = "flpProduct"
        Me.flpProduct.Size = New System.Drawing.Size(729, 414)
        Me.flpProduct.TabIndex = 0
        '
        'pnlScan
        '
        Me.pnlScan.BackColor = System.Drawing.Color.Transparent
        Me.pnlScan.Controls.Add(Me.gbScan)
        Me.pnlScan.Location = New System.Drawing.Point(3, 3)
        Me.pnlScan.Name = "pnlScan"
        Me.pnlScan.Size = New System.Drawing.Size(723, 69)
        Me.pnlScan.TabIndex = 0
        '
        'gbScan
        '
        Me.gbScan.Controls.Add(Me.flpScan)
        Me.gbScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbScan.Location = New System.Drawing.Point(0, -2)
        Me.gbScan.Name = "gbScan"
        Me.gbScan.Size = New System.Drawing.Size(723, 69)
        Me.gbScan.TabIndex = 81
        Me.gbScan.TabStop = False
        Me.gbScan.Text = "Scan"
        '
        'flpScan
        '
        Me.flpScan.Controls.Add(Me.pnlScanSerialNo)
        Me.flpScan.Controls.Add(Me.pnlScanProduct)
        Me.flpScan.Location = New System.Drawing.Point(4, 12)
        Me.flpScan.Name = "flpScan"
        Me.flpScan.Size = New System.Drawing.Size(717, 55)
        Me.flpScan.TabIndex = 0
        '
        'pnlScanSerialNo
        '
        Me.pnlScanSerialNo.Controls.Add(Me.Label25)
        Me.pnlScanSerialNo.Controls.Add(Me.btnScanSerial)
        Me.pnlScanSerialNo.Controls.Add(Me.txtScanSerial)
        Me.pnlScanSerialNo.Location = New System.Drawing.Point(3, 3)
        Me.pnlScanSerialNo.Name = "pnlScanSerialNo"
        Me.pnlScanSerialNo.Size = New System.Drawing.Size(346, 49)
        Me.pnlScanSerialNo.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(156, 15)
        Me.Label25.TabIndex = 84
        Me.Label25.Text = "Serial No. (IMEI / SIM) :"
        '
        'btnScanSerial
        '
        Me.btnScanSerial.BackgroundImage = CType(resources.GetObject("btnScanSerial.BackgroundImage"), System.Drawing.Image)
        Me.btnScanSerial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnScanSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanSerial.Image = WinResourceFile.ss_sub_find
        Me.btnScanSerial.Location = New System.Drawing.Point(294, 16)
        Me.btnScanSerial.Name = "btnScanSerial"
        Me.btnScanSerial.Size = New System.Drawing.Size(50, 30)
        Me.btnScanSerial.TabIndex = 86
        '
        'txtScanSerial
        '
        Me.txtScanSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanSerial.Location = New System.Drawing.Point(6, 20)
        Me.txtScanSerial.Multiline = True
        Me.txtScanSerial.Name = "txtScanSerial"
        Me.txtScanSerial.Size = New System.Drawing.Size(284, 22)
        Me.txtScanSerial.TabIndex = 85
        '
        'pnlScanProduct
        '
        Me.pnlScanProduct.Controls.Add(Me.Label1)
        Me.pnlScanProduct.Controls.Add(Me.btnScanProductCode)
        Me.pnlScanProduct.Controls.Add(Me.txtSacnProductCode)
        Me.pnlScanProduct.Location = New System.Drawing.Point(355, 3)
        Me.pnlScanProduct.Name = "pnlScanProduct"
        Me.pnlScanProduct.Size = New System.Drawing.Size(359, 49)
        Me.pnlScanProduct.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 15)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Barcode / Product Code :"
        '
        'btnScanProductCode
        '
        Me.btnScanProductCode.BackgroundImage = CType(resources.GetObject("btnScanProductCode.BackgroundImage"), System.Drawing.Image)
        Me.btnScanProductCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnScanProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanProductCode.Image = WinResourceFile.ss_sub_find
        Me.btnScanProductCode.Location = New System.Drawing.Point(308, 15)
        Me.btnScanProductCode.Name = "btnScanProductCode"
        Me.btnScanProductCode.Size = New System.Drawing.Size(50, 30)
        Me.btnScanProductCode.TabIndex = 89
        '
        'txtSacnProductCode
        '
        Me.txtSacnProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSacnProductCode.Location = New System.Drawing.Point(14, 20)
        Me.txtSacnProductCode.Multiline = True
        Me.txtSacnProductCode.Name = "txtSacnProductCode"
        Me.txtSacnProductCode.Size = New System.Drawing.Size(290, 21)
        Me.txtSacnProductCode.TabIndex = 88
        '
        'pnlSelect
        '
        Me.pnlSelect.Controls.Add(Me.gbSelect)
        Me.pnlSelect.Location = New System.Drawing.Point(3, 78)
        Me.pnlSelect.Name = "pnlSelect"
        Me.pnlSelect.Size = New System.Drawing.Size(723, 108)
        Me.pnlSelect.TabIndex = 1
        '
        'gbSelect
        '
        Me.gbSelect.Controls.Add(Me.flpSelect)
        Me.gbSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelect.Location = New System.Drawing.Point(0, -1)
        Me.gbSelect.Name = "gbSelect"
        Me.gbSelect.Size = New System.Drawing.Size(723, 109)
        Me.gbSelect.TabIndex = 191
        Me.gbSelect.TabStop = False
        Me.gbSelect.Text = "Select Deal"
        '
        'flpSelect
        '
        Me.flpSelect.Controls.Add(Me.pnlTariffNDevice)
        Me.flpSelect.Controls.Add(Me.pnlAddInsurance)
        Me.flpSelect.Controls.Add(Me.pnlDevice)
        Me.flpSelect.Location = New System.Drawing.Point(3, 13)
        Me.flpSelect.Name = "flpSelect"
        Me.flpSelect.Size = New System.Drawing.Size(717, 92)
        Me.flpSelect.TabIndex = 0
        '
        'pnlTariffNDevice
        '
        Me.pnlTariffNDevice.Controls.Add(Me.Label27)
        Me.pnlTariffNDevice.Controls.Add(Me.cmbTariffSearch)
        Me.pnlTariffNDevice.Controls.Add(Me.cmbPhoneSearch)
        Me.pnlTariffNDevice.Controls.Add(Me.btnTariffBrowse)
        Me.pnlTariffNDevice.Controls.Add(Me.btnPhoneBrowse)
        Me.pnlTariffNDevice.Controls.Add(Me.Label26)
        Me.pnlTariffNDevice.Location = New System.Drawing.Point(3, 3)
        Me.pnlTariffNDevice.Name = "pnlTariffNDevice"
        Me.pnlTariffNDevice.Size = New System.Drawing.Size(711, 36)
        Me.pnlTariffNDevice.TabIndex = 191
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(5, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 12)
        Me.Label27.TabIndex = 188
        Me.Label27.Text = "Tariff:"
        '
        'cmbTariffSearch
        '
        Me.cmbTariffSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbTariffSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbTariffSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTariffSearch.FormattingEnabled = True
        Me.cmbTariffSearch.Location = New System.Drawing.Point(47, 8)
        Me.cmbTariffSearch.Name = "cmbTariffSearch"
        Me.cmbTariffSearch.Size = New System.Drawing.Size(246, 21)
        Me.cmbTariffSearch.TabIndex = 190
        '
        'cmbPhoneSearch
        '
        Me.cmbPhoneSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPhoneSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPhoneSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPhoneSearch.FormattingEnabled = True
        Me.cmbPhoneSearch.Location = New System.Drawing.Point(411, 8)
        Me.cmbPhoneSearch.Name = "cmbPhoneSearch"
        Me.cmbPhoneSearch.Size = New System.Drawing.Size(245, 21)
        Me.cmbPhoneSearch.TabIndex = 191
        '
        'btnTariffBrowse
        '
        Me.btnTariffBrowse.BackgroundImage = CType(resources.GetObject("btnTariffBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnTariffBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTariffBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTariffBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnTariffBrowse.Location = New System.Drawing.Point(296, 3)
        Me.btnTariffBrowse.Name = "btnTariffBrowse"
        Me.btnTariffBrowse.Size = New System.Drawing.Size(50, 30)
        Me.btnTariffBrowse.TabIndex = 189
        Me.btnTariffBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPhoneBrowse
        '
        Me.btnPhoneBrowse.BackgroundImage = CType(resources.GetObject("btnPhoneBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnPhoneBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPhoneBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhoneBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnPhoneBrowse.Location = New System.Drawing.Point(660, 3)
        Me.btnPhoneBrowse.Name = "btnPhoneBrowse"
        Me.btnPhoneBrowse.Size = New System.Drawing.Size(50, 30)
        Me.btnPhoneBrowse.TabIndex = 190
        Me.btnPhoneBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(363, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(44, 18)
        Me.Label26.TabIndex = 189
        Me.Label26.Text = "Device:"
        '
        'pnlAddInsurance
        '
        Me.pnlAddInsurance.Controls.Add(Me.chkAddInsuarance)
        Me.pnlAddInsurance.Location = New System.Drawing.Point(3, 45)
        Me.pnlAddInsurance.Name = "pnlAddInsurance"
        Me.pnlAddInsurance.Size = New System.Drawing.Size(710, 18)
        Me.pnlAddInsurance.TabIndex = 194
        '
        'chkAddInsuarance
        '
        Me.chkAddInsuarance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddInsuarance.Location = New System.Drawing.Point(411, 1)
        Me.chkAddInsuarance.Name = "chkAddInsuarance"
        Me.chkAddInsuarance.Size = New System.Drawing.Size(101, 16)
        Me.chkAddInsuarance.TabIndex = 195
        Me.chkAddInsuarance.Text = "Add Insuarance"
        Me.chkAddInsuarance.UseVisualStyleBackColor = True
        '
        'pnlDevice
        '
        Me.pnlDevice.Controls.Add(Me.Label3)
        Me.pnlDevice.Controls.Add(Me.cmbSIM)
        Me.pnlDevice.Location = New System.Drawing.Point(3, 69)
        Me.pnlDevice.Name = "pnlDevice"
        Me.pnlDevice.Size = New System.Drawing.Size(711, 23)
        Me.pnlDevice.TabIndex = 195
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 193
        Me.Label3.Text = "SIM:"
        '
        'cmbSIM
        '
        Me.cmbSIM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSIM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSIM.FormattingEnabled = True
        Me.cmbSIM.Location = New System.Drawing.Point(47, 2)
        Me.cmbSIM.Name = "cmbSIM"
        Me.cmbSIM.Size = New System.Drawing.Size(246, 21)
        Me.cmbSIM.TabIndex = 194
        '
        'pnlTrackingInformation
        '
        Me.pnlTrackingInformation.Controls.Add(Me.gbTrackingInformation)
        Me.pnlTrackingInformation.Location = New System.Drawing.Point(3, 192)
        Me.pnlTrackingInformation.Name = "pnlTrackingInformation"
        Me.pnlTrackingInformation.Size = New System.Drawing.Size(723, 82)
        Me.pnlTrackingInformation.TabIndex = 197
        '
        'gbTrackingInformation
        '
        Me.gbTrackingInformation.Controls.Add(Me.btnClearSIM)
        Me.gbTrackingInformation.Controls.Add(Me.txtSelectedSIM)
        Me.gbTrackingInformation.Controls.Add(Me.btnClearDevice)
        Me.gbTrackingInformation.Controls.Add(Me.txtSelectedDevice)
        Me.gbTrackingInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTrackingInformation.Location = New System.Drawing.Point(2, 8)
        Me.gbTrackingInformation.Name = "gbTrackingInformation"
        Me.gbTrackingInformation.Size = New System.Drawing.Size(719, 73)
        Me.gbTrackingInformation.TabIndex = 194
        Me.gbTrackingInformation.TabStop = False
        Me.gbTrackingInformation.Text = "Tracking Information"
        '
        'btnClearSIM
        '
        Me.btnClearSIM.BackgroundImage = CType(resources.GetObject("btnClearSIM.BackgroundImage"), System.Drawing.Image)
        Me.btnClearSIM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSIM.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearSIM.Location = New System.Drawing.Point(664, 24)
        Me.btnClearSIM.Name = "btnClearSIM"
        Me.btnClearSIM.Size = New System.Drawing.Size(50, 30)
        Me.btnClearSIM.TabIndex = 194
        Me.btnClearSIM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSelectedSIM
        '
        Me.txtSelectedSIM.BackColor = System.Drawing.SystemColors.Control
        Me.txtSelectedSIM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedSIM.Enabled = False
        Me.txtSelectedSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedSIM.Location = New System.Drawing.Point(370, 24)
        Me.txtSelectedSIM.Multiline = True
        Me.txtSelectedSIM.Name = "txtSelectedSIM"
        Me.txtSelectedSIM.Size = New System.Drawing.Size(290, 42)
        Me.txtSelectedSIM.TabIndex = 193
        Me.txtSelectedSIM.Text = "Selected SIM"
        '
        'btnClearDevice
        '
        Me.btnClearDevice.BackgroundImage = CType(resources.GetObject("btnClearDevice.BackgroundImage"), System.Drawing.Image)
        Me.btnClearDevice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearDevice.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearDevice.Location = New System.Drawing.Point(300, 24)
        Me.btnClearDevice.Name = "btnClearDevice"
        Me.btnClearDevice.Size = New System.Drawing.Size(50, 30)
        Me.btnClearDevice.TabIndex = 192
        Me.btnClearDevice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSelectedDevice
        '
        Me.txtSelectedDevice.BackColor = System.Drawing.SystemColors.Control
        Me.txtSelectedDevice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedDevice.Enabled = False
        Me.txtSelectedDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedDevice.Location = New System.Drawing.Point(12, 24)
        Me.txtSelectedDevice.Multiline = True
        Me.txtSelectedDevice.Name = "txtSelectedDevice"
        Me.txtSelectedDevice.Size = New System.Drawing.Size(283, 42)
        Me.txtSelectedDevice.TabIndex = 191
        Me.txtSelectedDevice.Text = "Selected Device (IMEI, Serial No.)"
        '
        'gbProductFotter
        '
        Me.gbProductFotter.Controls.Add(Me.flpFotter)
        Me.gbProductFotter.Location = New System.Drawing.Point(3, 280)
        Me.gbProductFotter.Name = "gbProductFotter"
        Me.gbProductFotter.Size = New System.Drawing.Size(723, 137)
        Me.gbProductFotter.TabIndex = 205
        Me.gbProductFotter.TabStop = False
        '
        'flpFotter
        '
        Me.flpFotter.Controls.Add(Me.pnlPhoneNumber)
        Me.flpFotter.Controls.Add(Me.Panel2)
        Me.flpFotter.Controls.Add(Me.flpOptions)
        Me.flpFotter.Location = New System.Drawing.Point(3, 11)
        Me.flpFotter.Name = "flpFotter"
        Me.flpFotter.Size = New System.Drawing.Size(720, 131)
        Me.flpFotter.TabIndex = 0
        '
        'pnlPhoneNumber
        '
        Me.pnlPhoneNumber.Controls.Add(Me.txtPhoneNo)
        Me.pnlPhoneNumber.Controls.Add(Me.Label34)
        Me.pnlPhoneNumber.Controls.Add(Me.txtRePhoneNo)
        Me.pnlPhoneNumber.Controls.Add(Me.Label83)
        Me.pnlPhoneNumber.Location = New System.Drawing.Point(3, 3)
        Me.pnlPhoneNumber.Name = "pnlPhoneNumber"
        Me.pnlPhoneNumber.Size = New System.Drawing.Size(712, 25)
        Me.pnlPhoneNumber.TabIndex = 0
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(84, 2)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(204, 20)
        Me.txtPhoneNo.TabIndex = 109
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(3, 3)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(83, 16)
        Me.Label34.TabIndex = 111
        Me.Label34.Text = "Phone Number:"
        '
        'txtRePhoneNo
        '
        Me.txtRePhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRePhoneNo.Location = New System.Drawing.Point(489, 2)
        Me.txtRePhoneNo.Name = "txtRePhoneNo"
        Me.txtRePhoneNo.ShortcutsEnabled = False
        Me.txtRePhoneNo.Size = New System.Drawing.Size(162, 20)
        Me.txtRePhoneNo.TabIndex = 110
        '
        'Label83
        '
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(358, 4)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(125, 17)
        Me.Label83.TabIndex = 112
        Me.Label83.Text = "Re-enter Phone Number:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkNumberPorting)
        Me.Panel2.Location = New System.Drawing.Point(3, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(709, 22)
        Me.Panel2.TabIndex = 1
        '
        'chkNumberPorting
        '
        Me.chkNumberPorting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNumberPorting.Location = New System.Drawing.Point(6, 3)
        Me.chkNumberPorting.Name = "chkNumberPorting"
        Me.chkNumberPorting.Size = New System.Drawing.Size(145, 18)
        Me.chkNumberPorting.TabIndex = 0
        Me.chkNumberPorting.Text = "Number Porting Required"
        Me.chkNumberPorting.UseVisualStyleBackColor = True
        '
        'flpOptions
        '
        Me.flpOptions.Controls.Add(Me.pnlRegisterConnectionAutomatically)
        Me.flpOptions.Controls.Add(Me.pnlOverrrideHTRestriction)
        Me.flpOptions.Location = New System.Drawing.Point(3, 62)
        Me.flpOptions.Name = "flpOptions"
        Me.flpOptions.Size = New System.Drawing.Size(712, 59)
        Me.flpOptions.TabIndex = 205
        '
        'pnlRegisterConnectionAutomatically
        '
        Me.pnlRegisterConnectionAutomatically.AccessibleDescription = "v"
        Me.pnlRegisterConnectionAutomatically.Controls.Add(Me.chkRegisterConAuto)
        Me.pnlRegisterConnectionAutomatically.Location = New System.Drawing.Point(3, 3)
        Me.pnlRegisterConnectionAutomatically.Name = "pnlRegisterConnectionAutomatically"
        Me.pnlRegisterConnectionAutomatically.Size = New System.Drawing.Size(706, 22)
        Me.pnlRegisterConnectionAutomatically.TabIndex = 2
        '
        'chkRegisterConAuto
        '
        Me.chkRegisterConAuto.AutoSize = True
        Me.chkRegisterConAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterConAuto.Location = New System.Drawing.Point(3, 2)
        Me.chkRegisterConAuto.Name = "chkRegisterConAuto"
        Me.chkRegisterConAuto.Size = New System.Drawing.Size(185, 17)
        Me.chkRegisterConAuto.TabIndex = 2
        Me.chkRegisterConAuto.Text = "Register Connection Automaticaly"
        Me.chkRegisterConAuto.UseVisualStyleBackColor = True
        '
        'pnlOverrrideHTRestriction
        '
        Me.pnlOverrrideHTRestriction.AccessibleDescription = "v"
        Me.pnlOverrrideHTRestriction.Controls.Add(Me.chkOverrideHTRestrictions)
        Me.pnlOverrrideHTRestriction.Location = New System.Drawing.Point(3, 31)
        Me.pnlOverrrideHTRestriction.Name = "pnlOverrrideHTRestriction"
        Me.pnlOverrrideHTRestriction.Size = New System.Drawing.Size(706, 23)
        Me.pnlOverrrideHTRestriction.TabIndex = 3
        '
        'chkOverrideHTRestrictions
        '
        Me.chkOverrideHTRestrictions.AutoSize = True
        Me.chkOverrideHTRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideHTRestrictions.Location = New System.Drawing.Point(3, 3)
        Me.chkOverrideHTRestrictions.Name = "chkOverrideHTRestrictions"
        Me.chkOverrideHTRestrictions.Size = New System.Drawing.Size(202, 17)
        Me.chkOverrideHTRestrictions.TabIndex = 3
        Me.chkOverrideHTRestrictions.Text = "Override Handset / Tariff Restrictions"
        Me.chkOverrideHTRestrictions.UseVisualStyleBackColor = True
        '
        'tpgCustomer
        '
        Me.tpgCustomer.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCustomer.Controls.Add(Me.UcCustomerPanel2)
        Me.tpgCustomer.Location = New System.Drawing.Point(4, 22)
        Me.tpgCustomer.Name = "tpgCustomer"
        Me.tpgCustomer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCustomer.Size = New System.Drawing.Size(735, 420)
        Me.tpgCustomer.TabIndex = 1
        Me.tpgCustomer.Text = "Customer"
        Me.tpgCustomer.UseVisualStyleBackColor = True
        '
        'UcCustomerPanel2
        '
        Me.UcCustomerPanel2.AccountHolderName = ""
        Me.UcCustomerPanel2.AddressLine1 = ""
        Me.UcCustomerPanel2.AddressLine1Visible = False
        Me.UcCustomerPanel2.AddressLine2 = ""
        Me.UcCustomerPanel2.AddressLine2Visible = False
        Me.UcCustomerPanel2.AddressLine3 = ""
        Me.UcCustomerPanel2.AddressLine3Visible = False
        Me.UcCustomerPanel2.AddressLine4 = ""
        Me.UcCustomerPanel2.AddressLine4Visible = False
        Me.UcCustomerPanel2.AddressLine5Visible = False
        Me.UcCustomerPanel2.AddressTypeVisible = False
        Me.UcCustomerPanel2.BackColor = System.Drawing.Color.Transparent
        Me.UcCustomerPanel2.BankAccountNumber = ""
        Me.UcCustomerPanel2.BankName = ""
        Me.UcCustomerPanel2.BankSortCode = ""
        Me.UcCustomerPanel2.City = ""
        Me.UcCustomerPanel2.CityVisible = False
        Me.UcCustomerPanel2.Country = "0"
        Me.UcCustomerPanel2.CountryText = ""
        Me.UcCustomerPanel2.CountryVisible = False
        Me.UcCustomerPanel2.CountyStateVisible = False
        Me.UcCustomerPanel2.DOB = New Date(2012, 10, 10, 18, 17, 54, 110)
        Me.UcCustomerPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcCustomerPanel2.Email = ""
        Me.UcCustomerPanel2.EmploymentStatus = "0"
        Me.UcCustomerPanel2.EmploymentType = "0"
        Me.UcCustomerPanel2.EmploymentTypeText = ""
        Me.UcCustomerPanel2.EnableIsExistingCustomer = True
        Me.UcCustomerPanel2.ExistingPhoneNumber = ""
        Me.UcCustomerPanel2.FirstName = ""
        Me.UcCustomerPanel2.HideAccountNo = True
        Me.UcCustomerPanel2.HideAddressBankTab = True
        Me.UcCustomerPanel2.HideAddressMoreInfo = True
        Me.UcCustomerPanel2.HideBankName = True
        Me.UcCustomerPanel2.HideBankSortCode = True
        Me.UcCustomerPanel2.HideBranchName = True
        Me.UcCustomerPanel2.HideCreditCard = True
        Me.UcCustomerPanel2.HideDOB = True
        Me.UcCustomerPanel2.HideDurationWithBank = True
        Me.UcCustomerPanel2.HideDurationWithEmployer = True
        Me.UcCustomerPanel2.HideEmail = True
        Me.UcCustomerPanel2.HideEmploymentStatus = True
        Me.UcCustomerPanel2.HideEmploymentType = True
        Me.UcCustomerPanel2.HideExistingCustomer = True
        Me.UcCustomerPanel2.HideExistingMobile = True
        Me.UcCustomerPanel2.HideFirstName = True
        Me.UcCustomerPanel2.HideGender = True
        Me.UcCustomerPanel2.HideHoldersName = True
        Me.UcCustomerPanel2.HideMaritialStatus = True
        Me.UcCustomerPanel2.HideMarketingAllowed = True
        Me.UcCustomerPanel2.HideNetworkReference = True
        Me.UcCustomerPanel2.HidePhone = True
        Me.UcCustomerPanel2.HideResidentialStatus = True
        Me.UcCustomerPanel2.HideSource = True
        Me.UcCustomerPanel2.HideSurname = True
        Me.UcCustomerPanel2.HideTitle = True
        Me.UcCustomerPanel2.HouseName = ""
        Me.UcCustomerPanel2.HouseNameVisible = False
        Me.UcCustomerPanel2.iNetworkIDm = 0
        Me.UcCustomerPanel2.IsExistingCustomer = False
        Me.UcCustomerPanel2.IsExistingCustomerVisible = False
        Me.UcCustomerPanel2.LastName = ""
        Me.UcCustomerPanel2.Location = New System.Drawing.Point(3, 3)
        Me.UcCustomerPanel2.MaritialStatus = "0"
        Me.UcCustomerPanel2.MonthsAtAddress = ""
        Me.UcCustomerPanel2.MonthsBank = ""
        Me.UcCustomerPanel2.Name = "UcCustomerPanel2"
        Me.UcCustomerPanel2.Network = CType(0, Calritro.View.UserControls.ucCustomerPanel.eNetwork)
        Me.UcCustomerPanel2.NetworkReferenceNo = ""
        Me.UcCustomerPanel2.OwnsCreditCard = ""
        Me.UcCustomerPanel2.PhoneNo = ""
        Me.UcCustomerPanel2.PostCode = ""
        Me.UcCustomerPanel2.PostCodeVisible = False
        Me.UcCustomerPanel2.ResidentialStatus = "0"
        Me.UcCustomerPanel2.Size = New System.Drawing.Size(186, 68)
        Me.UcCustomerPanel2.State = ""
        Me.UcCustomerPanel2.TabIndex = 0
        Me.UcCustomerPanel2.TimeWithAddressVisible = False
        Me.UcCustomerPanel2.Title = ""
        Me.UcCustomerPanel2.YearsAtAddress = ""
        Me.UcCustomerPanel2.YearsBank = ""
        '
        'tpgCreditCheck
        '
        Me.tpgCreditCheck.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCreditCheck.Controls.Add(Me.flpCreditCheck)
        Me.tpgCreditCheck.Location = New System.Drawing.Point(4, 22)
        Me.tpgCreditCheck.Name = "tpgCreditCheck"
        Me.tpgCreditCheck.Size = New System.Drawing.Size(735, 420)
        Me.tpgCreditCheck.TabIndex = 2
        Me.tpgCreditCheck.Text = "Credit Check"
        Me.tpgCreditCheck.UseVisualStyleBackColor = True
        '
        'flpCreditCheck
        '
        Me.flpCreditCheck.BackColor = System.Drawing.Color.Transparent
        Me.flpCreditCheck.Controls.Add(Me.pnlPaymentMethod)
        Me.flpCreditCheck.Controls.Add(Me.pnlCreditCheck)
        Me.flpCreditCheck.Controls.Add(Me.pnlMultipleAddress)
        Me.flpCreditCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCreditCheck.Location = New System.Drawing.Point(0, 0)
        Me.flpCreditCheck.Name = "flpCreditCheck"
        Me.flpCreditCheck.Size = New System.Drawing.Size(192, 74)
        Me.flpCreditCheck.TabIndex = 0
        '
        'pnlPaymentMethod
        '
        Me.pnlPaymentMethod.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlPaymentMethod.Controls.Add(Me.txtNumberOfConnectionsRequired)
        Me.pnlPaymentMethod.Controls.Add(Me.Label84)
        Me.pnlPaymentMethod.Controls.Add(Me.Label74)
        Me.pnlPaymentMethod.Controls.Add(Me.Label67)
        Me.pnlPaymentMethod.Controls.Add(Me.Label73)
        Me.pnlPaymentMethod.Controls.Add(Me.Label70)
        Me.pnlPaymentMethod.Controls.Add(Me.optDirectDebit)
        Me.pnlPaymentMethod.Controls.Add(Me.optInvoice)
        Me.pnlPaymentMethod.Location = New System.Drawing.Point(3, 3)
        Me.pnlPaymentMethod.Name = "pnlPaymentMethod"
        Me.pnlPaymentMethod.Size = New System.Drawing.Size(650, 84)
        Me.pnlPaymentMethod.TabIndex = 187
        '
        'txtNumberOfConnectionsRequired
        '
        Me.txtNumberOfConnectionsRequired.Location = New System.Drawing.Point(176, 55)
        Me.txtNumberOfConnectionsRequired.Name = "txtNumberOfConnectionsRequired"
        Me.txtNumberOfConnectionsRequired.Size = New System.Drawing.Size(67, 21)
        Me.txtNumberOfConnectionsRequired.TabIndex = 193
        Me.txtNumberOfConnectionsRequired.Text = "1"
        Me.txtNumberOfConnectionsRequired.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(12, 58)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(164, 13)
        Me.Label84.TabIndex = 194
        Me.Label84.Text = "Number of connections required:"
        '
        'Label74
        '
        Me.Label74.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label74.Location = New System.Drawing.Point(372, 14)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(175, 4)
        Me.Label74.TabIndex = 192
        Me.Label74.Text = "Label67"
        Me.Label74.Visible = False
        '
        'Label67
        '
        Me.Label67.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label67.Location = New System.Drawing.Point(363, 38)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(175, 4)
        Me.Label67.TabIndex = 192
        Me.Label67.Text = "Label67"
        Me.Label67.Visible = False
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(308, 5)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(61, 20)
        Me.Label73.TabIndex = 191
        Me.Label73.Text = "Bank Detail"
        Me.Label73.Visible = False
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(8, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(94, 20)
        Me.Label70.TabIndex = 191
        Me.Label70.Text = "Payment By"
        '
        'optDirectDebit
        '
        Me.optDirectDebit.AutoSize = True
        Me.optDirectDebit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDirectDebit.Location = New System.Drawing.Point(107, 28)
        Me.optDirectDebit.Name = "optDirectDebit"
        Me.optDirectDebit.Size = New System.Drawing.Size(81, 17)
        Me.optDirectDebit.TabIndex = 1
        Me.optDirectDebit.Text = "Direct Debit"
        Me.optDirectDebit.UseVisualStyleBackColor = True
        '
        'optInvoice
        '
        Me.optInvoice.AutoSize = True
        Me.optInvoice.Checked = True
        Me.optInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInvoice.Location = New System.Drawing.Point(30, 28)
        Me.optInvoice.Name = "optInvoice"
        Me.optInvoice.Size = New System.Drawing.Size(60, 17)
        Me.optInvoice.TabIndex = 0
        Me.optInvoice.TabStop = True
        Me.optInvoice.Text = "Invoice"
        Me.optInvoice.UseVisualStyleBackColor = True
        '
        'pnlCreditCheck
        '
        Me.pnlCreditCheck.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlCreditCheck.Controls.Add(Me.btnCreditCheck)
        Me.pnlCreditCheck.Controls.Add(Me.chkManualCreditCheckWithoutConnect)
        Me.pnlCreditCheck.Controls.Add(Me.txtCreditLimt)
        Me.pnlCreditCheck.Controls.Add(Me.Label24)
        Me.pnlCreditCheck.Controls.Add(Me.txtCreditReference)
        Me.pnlCreditCheck.Controls.Add(Me.Label17)
        Me.pnlCreditCheck.Controls.Add(Me.txtDepAmt)
        Me.pnlCreditCheck.Controls.Add(Me.chkRomingAuth)
        Me.pnlCreditCheck.Controls.Add(Me.txtNotes)
        Me.pnlCreditCheck.Controls.Add(Me.txtreason)
        Me.pnlCreditCheck.Controls.Add(Me.Label71)
        Me.pnlCreditCheck.Controls.Add(Me.txtMaxhandset)
        Me.pnlCreditCheck.Controls.Add(Me.Label54)
        Me.pnlCreditCheck.Controls.Add(Me.cmbCreditStatus)
        Me.pnlCreditCheck.Controls.Add(Me.Label23)
        Me.pnlCreditCheck.Controls.Add(Me.Label57)
        Me.pnlCreditCheck.Controls.Add(Me.Label56)
        Me.pnlCreditCheck.Controls.Add(Me.Label55)
        Me.pnlCreditCheck.Controls.Add(Me.DepRef)
        Me.pnlCreditCheck.Location = New System.Drawing.Point(3, 93)
        Me.pnlCreditCheck.Name = "pnlCreditCheck"
        Me.pnlCreditCheck.Size = New System.Drawing.Size(653, 225)
        Me.pnlCreditCheck.TabIndex = 186
        '
        'btnCreditCheck
        '
        Me.btnCreditCheck.BackgroundImage = CType(resources.GetObject("btnCreditCheck.BackgroundImage"), System.Drawing.Image)
        Me.btnCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreditCheck.Image = WinResourceFile.creadit_check
        Me.btnCreditCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.Location = New System.Drawing.Point(12, 11)
        Me.btnCreditCheck.Name = "btnCreditCheck"
        Me.btnCreditCheck.Size = New System.Drawing.Size(102, 40)
        Me.btnCreditCheck.TabIndex = 198
        Me.btnCreditCheck.Text = "Perform Credit Check"
        Me.btnCreditCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCreditCheck.UseVisualStyleBackColor = True
        '
        'chkManualCreditCheckWithoutConnect
        '
        Me.chkManualCreditCheckWithoutConnect.AutoSize = True
        Me.chkManualCreditCheckWithoutConnect.Location = New System.Drawing.Point(120, 34)
        Me.chkManualCreditCheckWithoutConnect.Name = "chkManualCreditCheckWithoutConnect"
        Me.chkManualCreditCheckWithoutConnect.Size = New System.Drawing.Size(125, 17)
        Me.chkManualCreditCheckWithoutConnect.TabIndex = 197
        Me.chkManualCreditCheckWithoutConnect.Text = "Manual Credit Check"
        Me.chkManualCreditCheckWithoutConnect.UseVisualStyleBackColor = True
        '
        'txtCreditLimt
        '
        Me.txtCreditLimt.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtCreditLimt.Location = New System.Drawing.Point(399, 61)
        Me.txtCreditLimt.Name = "txtCreditLimt"
        Me.txtCreditLimt.Size = New System.Drawing.Size(67, 21)
        Me.txtCreditLimt.TabIndex = 13
        Me.txtCreditLimt.Text = "0.00"
        Me.txtCreditLimt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(9, 161)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(94, 17)
        Me.Label24.TabIndex = 196
        Me.Label24.Text = "Notes:"
        '
        'txtCreditReference
        '
        Me.txtCreditReference.Location = New System.Drawing.Point(104, 134)
        Me.txtCreditReference.Name = "txtCreditReference"
        Me.txtCreditReference.Size = New System.Drawing.Size(201, 21)
        Me.txtCreditReference.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(9, 135)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 17)
        Me.Label17.TabIndex = 196
        Me.Label17.Text = "Credit Reference:"
        '
        'txtDepAmt
        '
        Me.txtDepAmt.AcceptsReturn = True
        Me.txtDepAmt.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtDepAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepAmt.Location = New System.Drawing.Point(104, 86)
        Me.txtDepAmt.Name = "txtDepAmt"
        Me.txtDepAmt.Size = New System.Drawing.Size(78, 21)
        Me.txtDepAmt.TabIndex = 10
        Me.txtDepAmt.Text = "0.00"
        Me.txtDepAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRomingAuth
        '
        Me.chkRomingAuth.AutoSize = True
        Me.chkRomingAuth.Location = New System.Drawing.Point(399, 89)
        Me.chkRomingAuth.Name = "chkRomingAuth"
        Me.chkRomingAuth.Size = New System.Drawing.Size(121, 17)
        Me.chkRomingAuth.TabIndex = 15
        Me.chkRomingAuth.Text = "Roaming Authorised"
        Me.chkRomingAuth.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(104, 158)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(201, 64)
        Me.txtNotes.TabIndex = 16
        '
        'txtreason
        '
        Me.txtreason.Location = New System.Drawing.Point(399, 112)
        Me.txtreason.Multiline = True
        Me.txtreason.Name = "txtreason"
        Me.txtreason.Size = New System.Drawing.Size(235, 42)
        Me.txtreason.TabIndex = 16
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(320, 115)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(72, 13)
        Me.Label71.TabIndex = 68
        Me.Label71.Text = "Reason Text:"
        '
        'txtMaxhandset
        '
        Me.txtMaxhandset.Location = New System.Drawing.Point(567, 61)
        Me.txtMaxhandset.Name = "txtMaxhandset"
        Me.txtMaxhandset.Size = New System.Drawing.Size(67, 21)
        Me.txtMaxhandset.TabIndex = 14
        Me.txtMaxhandset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(9, 65)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(73, 13)
        Me.Label54.TabIndex = 60
        Me.Label54.Text = "Credit Result:"
        '
        'cmbCreditStatus
        '
        Me.cmbCreditStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreditStatus.FormattingEnabled = True
        Me.cmbCreditStatus.Location = New System.Drawing.Point(104, 61)
        Me.cmbCreditStatus.Name = "cmbCreditStatus"
        Me.cmbCreditStatus.Size = New System.Drawing.Size(170, 21)
        Me.cmbCreditStatus.TabIndex = 9
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(491, 65)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 13)
        Me.Label23.TabIndex = 64
        Me.Label23.Text = "Max Handset:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(9, 113)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(67, 13)
        Me.Label57.TabIndex = 63
        Me.Label57.Text = "Deposit Ref:"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(9, 89)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(87, 13)
        Me.Label56.TabIndex = 62
        Me.Label56.Text = "Deposit Amount:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(320, 65)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(64, 13)
        Me.Label55.TabIndex = 61
        Me.Label55.Text = "Credit Limit:"
        '
        'DepRef
        '
        Me.DepRef.Location = New System.Drawing.Point(104, 110)
        Me.DepRef.Name = "DepRef"
        Me.DepRef.Size = New System.Drawing.Size(201, 21)
        Me.DepRef.TabIndex = 11
        '
        'pnlMultipleAddress
        '
        Me.pnlMultipleAddress.Controls.Add(Me.gbMultipleAddress)
        Me.pnlMultipleAddress.Location = New System.Drawing.Point(3, 324)
        Me.pnlMultipleAddress.Name = "pnlMultipleAddress"
        Me.pnlMultipleAddress.Size = New System.Drawing.Size(653, 75)
        Me.pnlMultipleAddress.TabIndex = 188
        '
        'gbMultipleAddress
        '
        Me.gbMultipleAddress.Controls.Add(Me.btnMultipleAddress)
        Me.gbMultipleAddress.Controls.Add(Me.cmbMultipleAddress)
        Me.gbMultipleAddress.Controls.Add(Me.lblMultipleAddress)
        Me.gbMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMultipleAddress.Location = New System.Drawing.Point(0, 5)
        Me.gbMultipleAddress.Name = "gbMultipleAddress"
        Me.gbMultipleAddress.Size = New System.Drawing.Size(650, 54)
        Me.gbMultipleAddress.TabIndex = 0
        Me.gbMultipleAddress.TabStop = False
        Me.gbMultipleAddress.Text = "Address Selection "
        Me.gbMultipleAddress.Visible = False
        '
        'btnMultipleAddress
        '
        Me.btnMultipleAddress.BackColor = System.Drawing.Color.Transparent
        Me.btnMultipleAddress.BackgroundImage = CType(resources.GetObject("btnMultipleAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnMultipleAddress.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnMultipleAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultipleAddress.Image = CType(resources.GetObject("btnMultipleAddress.Image"), System.Drawing.Image)
        Me.btnMultipleAddress.Location = New System.Drawing.Point(391, 19)
        Me.btnMultipleAddress.Name = "btnMultipleAddress"
        Me.btnMultipleAddress.Size = New System.Drawing.Size(25, 22)
        Me.btnMultipleAddress.TabIndex = 10
        Me.btnMultipleAddress.UseVisualStyleBackColor = False
        '
        'cmbMultipleAddress
        '
        Me.cmbMultipleAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMultipleAddress.FormattingEnabled = True
        Me.cmbMultipleAddress.Location = New System.Drawing.Point(100, 20)
        Me.cmbMultipleAddress.Name = "cmbMultipleAddress"
        Me.cmbMultipleAddress.Size = New System.Drawing.Size(285, 21)
        Me.cmbMultipleAddress.TabIndex = 9
        '
        'lblMultipleAddress
        '
        Me.lblMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultipleAddress.Location = New System.Drawing.Point(4, 23)
        Me.lblMultipleAddress.Name = "lblMultipleAddress"
        Me.lblMultipleAddress.Size = New System.Drawing.Size(94, 17)
        Me.lblMultipleAddress.TabIndex = 196
        Me.lblMultipleAddress.Text = "Address:"
        '
        'tpgBoltons
        '
        Me.tpgBoltons.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgBoltons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgBoltons.Controls.Add(Me.pnlBoltOns)
        Me.tpgBoltons.Location = New System.Drawing.Point(4, 22)
        Me.tpgBoltons.Name = "tpgBoltons"
        Me.tpgBoltons.Size = New System.Drawing.Size(735, 420)
        Me.tpgBoltons.TabIndex = 3
        Me.tpgBoltons.Text = "Bolt ons"
        Me.tpgBoltons.UseVisualStyleBackColor = True
        '
        'pnlBoltOns
        '
        Me.pnlBoltOns.BackColor = System.Drawing.Color.Transparent
        Me.pnlBoltOns.Controls.Add(Me.pnlServices)
        Me.pnlBoltOns.Controls.Add(Me.pnlTariffOptions)
        Me.pnlBoltOns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBoltOns.Location = New System.Drawing.Point(0, 0)
        Me.pnlBoltOns.Name = "pnlBoltOns"
        Me.pnlBoltOns.Size = New System.Drawing.Size(192, 74)
        Me.pnlBoltOns.TabIndex = 1
        '
        'pnlServices
        '
        Me.pnlServices.BackColor = System.Drawing.Color.Transparent
        Me.pnlServices.Controls.Add(Me.chkServices)
        Me.pnlServices.Controls.Add(Me.Panel1)
        Me.pnlServices.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlServices.Location = New System.Drawing.Point(-177, 0)
        Me.pnlServices.Name = "pnlServices"
        Me.pnlServices.Size = New System.Drawing.Size(369, 74)
        Me.pnlServices.TabIndex = 1
        '
        'chkServices
        '
        Me.chkServices.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkServices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkServices.CheckOnClick = True
        Me.chkServices.Location = New System.Drawing.Point(4, 42)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.Size = New System.Drawing.Size(363, 370)
        Me.chkServices.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 35)
        Me.Panel1.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(214, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Services Available for selected Connection:"
        '
        'pnlTariffOptions
        '
        Me.pnlTariffOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlTariffOptions.Controls.Add(Me.pnlTariffOptionsHeader)
        Me.pnlTariffOptions.Controls.Add(Me.chkTariffOptions)
        Me.pnlTariffOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTariffOptions.Location = New System.Drawing.Point(0, 0)
        Me.pnlTariffOptions.Name = "pnlTariffOptions"
        Me.pnlTariffOptions.Size = New System.Drawing.Size(369, 74)
        Me.pnlTariffOptions.TabIndex = 0
        '
        'pnlTariffOptionsHeader
        '
        Me.pnlTariffOptionsHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTariffOptionsHeader.Controls.Add(Me.Label2)
        Me.pnlTariffOptionsHeader.Location = New System.Drawing.Point(6, 3)
        Me.pnlTariffOptionsHeader.Name = "pnlTariffOptionsHeader"
        Me.pnlTariffOptionsHeader.Size = New System.Drawing.Size(354, 35)
        Me.pnlTariffOptionsHeader.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(239, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Tariff Options available for selected Connection:"
        '
        'chkTariffOptions
        '
        Me.chkTariffOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkTariffOptions.CheckOnClick = True
        Me.chkTariffOptions.Location = New System.Drawing.Point(4, 42)
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.chkTariffOptions.Size = New System.Drawing.Size(357, 372)
        Me.chkTariffOptions.TabIndex = 1
        '
        'tpgProofs
        '
        Me.tpgProofs.BackColor = System.Drawing.Color.Transparent
        Me.tpgProofs.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProofs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProofs.Controls.Add(Me.flpProofs)
        Me.tpgProofs.Location = New System.Drawing.Point(4, 22)
        Me.tpgProofs.Name = "tpgProofs"
        Me.tpgProofs.Size = New System.Drawing.Size(735, 420)
        Me.tpgProofs.TabIndex = 4
        Me.tpgProofs.Text = "Proofs"
        '
        'flpProofs
        '
        Me.flpProofs.BackColor = System.Drawing.Color.Transparent
        Me.flpProofs.Controls.Add(Me.gbProofs)
        Me.flpProofs.Controls.Add(Me.gbProofsRight)
        Me.flpProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpProofs.Location = New System.Drawing.Point(0, 0)
        Me.flpProofs.Name = "flpProofs"
        Me.flpProofs.Size = New System.Drawing.Size(735, 420)
        Me.flpProofs.TabIndex = 0
        '
        'gbProofs
        '
        Me.gbProofs.BackColor = System.Drawing.Color.Transparent
        Me.gbProofs.Controls.Add(Me.Label78)
        Me.gbProofs.Controls.Add(Me.chkProofShowPrevious)
        Me.gbProofs.Controls.Add(Me.pnlproof)
        Me.gbProofs.Location = New System.Drawing.Point(3, 3)
        Me.gbProofs.Name = "gbProofs"
        Me.gbProofs.Size = New System.Drawing.Size(304, 416)
        Me.gbProofs.TabIndex = 125
        Me.gbProofs.TabStop = False
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ForeColor = System.Drawing.Color.Red
        Me.Label78.Location = New System.Drawing.Point(3, 416)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(314, 13)
        Me.Label78.TabIndex = 124
        Me.Label78.Text = "Warning: Credit card details should not be stored in the system."
        '
        'chkProofShowPrevious
        '
        Me.chkProofShowPrevious.AutoSize = True
        Me.chkProofShowPrevious.Location = New System.Drawing.Point(6, 12)
        Me.chkProofShowPrevious.Name = "chkProofShowPrevious"
        Me.chkProofShowPrevious.Size = New System.Drawing.Size(97, 17)
        Me.chkProofShowPrevious.TabIndex = 0
        Me.chkProofShowPrevious.Text = "Show Previous"
        Me.chkProofShowPrevious.UseVisualStyleBackColor = False
        '
        'pnlproof
        '
        Me.pnlproof.BackColor = System.Drawing.Color.Transparent
        Me.pnlproof.Controls.Add(Me.pnlProofSearch)
        Me.pnlproof.Controls.Add(Me.btnProofSelect)
        Me.pnlproof.Controls.Add(Me.pnlProofGrid)
        Me.pnlproof.Location = New System.Drawing.Point(5, 35)
        Me.pnlproof.Name = "pnlproof"
        Me.pnlproof.Size = New System.Drawing.Size(295, 378)
        Me.pnlproof.TabIndex = 123
        '
        'pnlProofSearch
        '
        Me.pnlProofSearch.Controls.Add(Me.cmbProofCategoryFilter)
        Me.pnlProofSearch.Controls.Add(Me.Label80)
        Me.pnlProofSearch.Controls.Add(Me.Label81)
        Me.pnlProofSearch.Controls.Add(Me.btnProofFilter)
        Me.pnlProofSearch.Controls.Add(Me.txtProofNameFilter)
        Me.pnlProofSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlProofSearch.Name = "pnlProofSearch"
        Me.pnlProofSearch.Size = New System.Drawing.Size(295, 109)
        Me.pnlProofSearch.TabIndex = 68
        '
        'cmbProofCategoryFilter
        '
        Me.cmbProofCategoryFilter.BackColor = System.Drawing.Color.White
        Me.cmbProofCategoryFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategoryFilter.DropDownWidth = 170
        Me.cmbProofCategoryFilter.Location = New System.Drawing.Point(6, 71)
        Me.cmbProofCategoryFilter.Name = "cmbProofCategoryFilter"
        Me.cmbProofCategoryFilter.Size = New System.Drawing.Size(193, 21)
        Me.cmbProofCategoryFilter.TabIndex = 121
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(3, 8)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(38, 13)
        Me.Label80.TabIndex = 106
        Me.Label80.Text = "Name:"
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(3, 50)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(92, 18)
        Me.Label81.TabIndex = 122
        Me.Label81.Text = "Proof Category:"
        '
        'btnProofFilter
        '
        Me.btnProofFilter.BackgroundImage = CType(resources.GetObject("btnProofFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnProofFilter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofFilter.Image = WinResourceFile.ss_sub_find
        Me.btnProofFilter.Location = New System.Drawing.Point(205, 65)
        Me.btnProofFilter.Name = "btnProofFilter"
        Me.btnProofFilter.Size = New System.Drawing.Size(50, 30)
        Me.btnProofFilter.TabIndex = 123
        '
        'txtProofNameFilter
        '
        Me.txtProofNameFilter.AcceptsTab = True
        Me.txtProofNameFilter.Location = New System.Drawing.Point(6, 24)
        Me.txtProofNameFilter.Name = "txtProofNameFilter"
        Me.txtProofNameFilter.Size = New System.Drawing.Size(193, 21)
        Me.txtProofNameFilter.TabIndex = 107
        '
        'btnProofSelect
        '
        Me.btnProofSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProofSelect.BackgroundImage = CType(resources.GetObject("btnProofSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnProofSelect.Location = New System.Drawing.Point(205, 115)
        Me.btnProofSelect.Name = "btnProofSelect"
        Me.btnProofSelect.Size = New System.Drawing.Size(50, 30)
        Me.btnProofSelect.TabIndex = 57
        Me.btnProofSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSelect.UseVisualStyleBackColor = True
        '
        'pnlProofGrid
        '
        Me.pnlProofGrid.Controls.Add(Me.dgvProof)
        Me.pnlProofGrid.Location = New System.Drawing.Point(1, 111)
        Me.pnlProofGrid.Name = "pnlProofGrid"
        Me.pnlProofGrid.Size = New System.Drawing.Size(198, 264)
        Me.pnlProofGrid.TabIndex = 69
        '
        'dgvProof
        '
        Me.dgvProof.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProof.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProof.Location = New System.Drawing.Point(0, 0)
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProof.Size = New System.Drawing.Size(198, 264)
        Me.dgvProof.TabIndex = 125
        '
        'gbProofsRight
        '
        Me.gbProofsRight.Controls.Add(Me.Label10)
        Me.gbProofsRight.Controls.Add(Me.Label9)
        Me.gbProofsRight.Controls.Add(Me.dgvProofField)
        Me.gbProofsRight.Controls.Add(Me.cmbProofCategory)
        Me.gbProofsRight.Controls.Add(Me.btnProofBrowse)
        Me.gbProofsRight.Controls.Add(Me.btnProofViewFullSize)
        Me.gbProofsRight.Controls.Add(Me.cmbProofType)
        Me.gbProofsRight.Controls.Add(Me.Label8)
        Me.gbProofsRight.Controls.Add(Me.btnProofSaveAdd)
        Me.gbProofsRight.Controls.Add(Me.picProofPreview)
        Me.gbProofsRight.Controls.Add(Me.txtProofDescription)
        Me.gbProofsRight.Controls.Add(Me.Label7)
        Me.gbProofsRight.Controls.Add(Me.txtProofName)
        Me.gbProofsRight.Controls.Add(Me.Label5)
        Me.gbProofsRight.Controls.Add(Me.btnProofAcquire)
        Me.gbProofsRight.Controls.Add(Me.Label13)
        Me.gbProofsRight.Controls.Add(Me.Label79)
        Me.gbProofsRight.Location = New System.Drawing.Point(313, 3)
        Me.gbProofsRight.Name = "gbProofsRight"
        Me.gbProofsRight.Size = New System.Drawing.Size(414, 416)
        Me.gbProofsRight.TabIndex = 126
        Me.gbProofsRight.TabStop = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(393, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 15)
        Me.Label10.TabIndex = 142
        Me.Label10.Text = "*"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(125, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 15)
        Me.Label9.TabIndex = 141
        Me.Label9.Text = "*"
        '
        'dgvProofField
        '
        Me.dgvProofField.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProofField.Location = New System.Drawing.Point(9, 229)
        Me.dgvProofField.Name = "dgvProofField"
        Me.dgvProofField.Size = New System.Drawing.Size(302, 181)
        Me.dgvProofField.TabIndex = 140
        '
        'cmbProofCategory
        '
        Me.cmbProofCategory.BackColor = System.Drawing.Color.White
        Me.cmbProofCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategory.DropDownWidth = 150
        Me.cmbProofCategory.Location = New System.Drawing.Point(156, 31)
        Me.cmbProofCategory.Name = "cmbProofCategory"
        Me.cmbProofCategory.Size = New System.Drawing.Size(236, 21)
        Me.cmbProofCategory.TabIndex = 138
        '
        'btnProofBrowse
        '
        Me.btnProofBrowse.BackgroundImage = CType(resources.GetObject("btnProofBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnProofBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnProofBrowse.Location = New System.Drawing.Point(329, 160)
        Me.btnProofBrowse.Name = "btnProofBrowse"
        Me.btnProofBrowse.Size = New System.Drawing.Size(80, 40)
        Me.btnProofBrowse.TabIndex = 137
        Me.btnProofBrowse.Text = "Browse"
        Me.btnProofBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofBrowse.UseVisualStyleBackColor = True
        '
        'btnProofViewFullSize
        '
        Me.btnProofViewFullSize.BackgroundImage = CType(resources.GetObject("btnProofViewFullSize.BackgroundImage"), System.Drawing.Image)
        Me.btnProofViewFullSize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofViewFullSize.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnProofViewFullSize.Location = New System.Drawing.Point(328, 204)
        Me.btnProofViewFullSize.Name = "btnProofViewFullSize"
        Me.btnProofViewFullSize.Size = New System.Drawing.Size(80, 40)
        Me.btnProofViewFullSize.TabIndex = 135
        Me.btnProofViewFullSize.Text = "View Full Size"
        Me.btnProofViewFullSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofViewFullSize.UseVisualStyleBackColor = True
        '
        'cmbProofType
        '
        Me.cmbProofType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofType.DropDownWidth = 170
        Me.cmbProofType.Location = New System.Drawing.Point(9, 31)
        Me.cmbProofType.Name = "cmbProofType"
        Me.cmbProofType.Size = New System.Drawing.Size(116, 21)
        Me.cmbProofType.TabIndex = 134
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Type:"
        '
        'btnProofSaveAdd
        '
        Me.btnProofSaveAdd.BackgroundImage = CType(resources.GetObject("btnProofSaveAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSaveAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSaveAdd.Image = WinResourceFile.ss_sub_save_add
        Me.btnProofSaveAdd.Location = New System.Drawing.Point(329, 248)
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSaveAdd.Size = New System.Drawing.Size(80, 40)
        Me.btnProofSaveAdd.TabIndex = 132
        Me.btnProofSaveAdd.Text = "Save / Add"
        Me.btnProofSaveAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSaveAdd.UseVisualStyleBackColor = True
        '
        'picProofPreview
        '
        Me.picProofPreview.BackColor = System.Drawing.Color.Transparent
        Me.picProofPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProofPreview.Location = New System.Drawing.Point(9, 116)
        Me.picProofPreview.Name = "picProofPreview"
        Me.picProofPreview.Size = New System.Drawing.Size(302, 106)
        Me.picProofPreview.TabIndex = 131
        Me.picProofPreview.TabStop = False
        '
        'txtProofDescription
        '
        Me.txtProofDescription.Location = New System.Drawing.Point(155, 82)
        Me.txtProofDescription.Name = "txtProofDescription"
        Me.txtProofDescription.Size = New System.Drawing.Size(237, 21)
        Me.txtProofDescription.TabIndex = 130
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(152, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "Description:"
        '
        'txtProofName
        '
        Me.txtProofName.Location = New System.Drawing.Point(9, 82)
        Me.txtProofName.Name = "txtProofName"
        Me.txtProofName.Size = New System.Drawing.Size(116, 21)
        Me.txtProofName.TabIndex = 128
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Identifier:"
        '
        'btnProofAcquire
        '
        Me.btnProofAcquire.BackgroundImage = CType(resources.GetObject("btnProofAcquire.BackgroundImage"), System.Drawing.Image)
        Me.btnProofAcquire.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofAcquire.Image = WinResourceFile.ss_sub_acquire
        Me.btnProofAcquire.Location = New System.Drawing.Point(328, 116)
        Me.btnProofAcquire.Name = "btnProofAcquire"
        Me.btnProofAcquire.Size = New System.Drawing.Size(80, 40)
        Me.btnProofAcquire.TabIndex = 126
        Me.btnProofAcquire.Text = "Acquire"
        Me.btnProofAcquire.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofAcquire.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(125, 31)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 15)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "*"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Location = New System.Drawing.Point(153, 16)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(85, 13)
        Me.Label79.TabIndex = 139
        Me.Label79.Text = "Proof Category:"
        '
        'tpgCompleteConnection
        '
        Me.tpgCompleteConnection.BackColor = System.Drawing.Color.Transparent
        Me.tpgCompleteConnection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCompleteConnection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCompleteConnection.Controls.Add(Me.flpCompleteConnection)
        Me.tpgCompleteConnection.Location = New System.Drawing.Point(4, 22)
        Me.tpgCompleteConnection.Name = "tpgCompleteConnection"
        Me.tpgCompleteConnection.Size = New System.Drawing.Size(735, 420)
        Me.tpgCompleteConnection.TabIndex = 5
        Me.tpgCompleteConnection.Text = "Complete Connection"
        '
        'flpCompleteConnection
        '
        Me.flpCompleteConnection.BackColor = System.Drawing.Color.Transparent
        Me.flpCompleteConnection.Controls.Add(Me.pnlInsurance)
        Me.flpCompleteConnection.Controls.Add(Me.pnlNumberPorting)
        Me.flpCompleteConnection.Controls.Add(Me.pnlConnectionDetails)
        Me.flpCompleteConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCompleteConnection.Location = New System.Drawing.Point(0, 0)
        Me.flpCompleteConnection.Name = "flpCompleteConnection"
        Me.flpCompleteConnection.Size = New System.Drawing.Size(192, 74)
        Me.flpCompleteConnection.TabIndex = 0
        '
        'pnlInsurance
        '
        Me.pnlInsurance.Controls.Add(Me.btnViewInsurance)
        Me.pnlInsurance.Controls.Add(Me.cmbInsurance)
        Me.pnlInsurance.Controls.Add(Me.Label11)
        Me.pnlInsurance.Location = New System.Drawing.Point(3, 3)
        Me.pnlInsurance.Name = "pnlInsurance"
        Me.pnlInsurance.Size = New System.Drawing.Size(729, 34)
        Me.pnlInsurance.TabIndex = 2
        Me.pnlInsurance.Visible = False
        '
        'btnViewInsurance
        '
        Me.btnViewInsurance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewInsurance.BackgroundImage = CType(resources.GetObject("btnViewInsurance.BackgroundImage"), System.Drawing.Image)
        Me.btnViewInsurance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnViewInsurance.Image = WinResourceFile.ss_sub_preview
        Me.btnViewInsurance.Location = New System.Drawing.Point(288, 1)
        Me.btnViewInsurance.Name = "btnViewInsurance"
        Me.btnViewInsurance.Size = New System.Drawing.Size(50, 30)
        Me.btnViewInsurance.TabIndex = 111
        Me.btnViewInsurance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewInsurance.UseVisualStyleBackColor = True
        '
        'cmbInsurance
        '
        Me.cmbInsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInsurance.FormattingEnabled = True
        Me.cmbInsurance.Location = New System.Drawing.Point(100, 6)
        Me.cmbInsurance.Name = "cmbInsurance"
        Me.cmbInsurance.Size = New System.Drawing.Size(182, 21)
        Me.cmbInsurance.TabIndex = 109
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "Insurance:"
        '
        'pnlNumberPorting
        '
        Me.pnlNumberPorting.Controls.Add(Me.gbNumberPorting)
        Me.pnlNumberPorting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNumberPorting.Location = New System.Drawing.Point(3, 43)
        Me.pnlNumberPorting.Name = "pnlNumberPorting"
        Me.pnlNumberPorting.Size = New System.Drawing.Size(729, 103)
        Me.pnlNumberPorting.TabIndex = 0
        '
        'gbNumberPorting
        '
        Me.gbNumberPorting.BackColor = System.Drawing.Color.Transparent
        Me.gbNumberPorting.Controls.Add(Me.dtpPACExpiryDate)
        Me.gbNumberPorting.Controls.Add(Me.Label39)
        Me.gbNumberPorting.Controls.Add(Me.cmdOtherNetworks)
        Me.gbNumberPorting.Controls.Add(Me.cmbTariffType)
        Me.gbNumberPorting.Controls.Add(Me.Label42)
        Me.gbNumberPorting.Controls.Add(Me.dtpEstimatedActivationDate)
        Me.gbNumberPorting.Controls.Add(Me.Label53)
        Me.gbNumberPorting.Controls.Add(Me.txtPACNumber)
        Me.gbNumberPorting.Controls.Add(Me.Label41)
        Me.gbNumberPorting.Controls.Add(Me.txtExistingPortPhoneNo)
        Me.gbNumberPorting.Controls.Add(Me.Label40)
        Me.gbNumberPorting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbNumberPorting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNumberPorting.Location = New System.Drawing.Point(0, 0)
        Me.gbNumberPorting.Name = "gbNumberPorting"
        Me.gbNumberPorting.Size = New System.Drawing.Size(729, 103)
        Me.gbNumberPorting.TabIndex = 0
        Me.gbNumberPorting.TabStop = False
        Me.gbNumberPorting.Text = "Number Porting"
        '
        'dtpPACExpiryDate
        '
        Me.dtpPACExpiryDate.Checked = False
        Me.dtpPACExpiryDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpPACExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPACExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPACExpiryDate.Location = New System.Drawing.Point(535, 75)
        Me.dtpPACExpiryDate.Name = "dtpPACExpiryDate"
        Me.dtpPACExpiryDate.ShowCheckBox = True
        Me.dtpPACExpiryDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpPACExpiryDate.TabIndex = 110
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(6, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(88, 31)
        Me.Label39.TabIndex = 66
        Me.Label39.Text = "Existing phone number for port:"
        '
        'cmdOtherNetworks
        '
        Me.cmdOtherNetworks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdOtherNetworks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOtherNetworks.FormattingEnabled = True
        Me.cmdOtherNetworks.Location = New System.Drawing.Point(100, 47)
        Me.cmdOtherNetworks.Name = "cmdOtherNetworks"
        Me.cmdOtherNetworks.Size = New System.Drawing.Size(182, 21)
        Me.cmdOtherNetworks.TabIndex = 71
        '
        'cmbTariffType
        '
        Me.cmbTariffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTariffType.FormattingEnabled = True
        Me.cmbTariffType.Location = New System.Drawing.Point(535, 47)
        Me.cmbTariffType.Name = "cmbTariffType"
        Me.cmbTariffType.Size = New System.Drawing.Size(182, 21)
        Me.cmbTariffType.TabIndex = 107
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(415, 79)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(114, 13)
        Me.Label42.TabIndex = 112
        Me.Label42.Text = "PAC Expiry Date:"
        '
        'dtpEstimatedActivationDate
        '
        Me.dtpEstimatedActivationDate.Checked = False
        Me.dtpEstimatedActivationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEstimatedActivationDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEstimatedActivationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEstimatedActivationDate.Location = New System.Drawing.Point(535, 18)
        Me.dtpEstimatedActivationDate.Name = "dtpEstimatedActivationDate"
        Me.dtpEstimatedActivationDate.ShowCheckBox = True
        Me.dtpEstimatedActivationDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpEstimatedActivationDate.TabIndex = 69
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(415, 51)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(100, 13)
        Me.Label53.TabIndex = 108
        Me.Label53.Text = "Existing Tariff Type:"
        '
        'txtPACNumber
        '
        Me.txtPACNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPACNumber.Location = New System.Drawing.Point(100, 75)
        Me.txtPACNumber.Name = "txtPACNumber"
        Me.txtPACNumber.Size = New System.Drawing.Size(182, 20)
        Me.txtPACNumber.TabIndex = 109
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(415, 12)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(92, 32)
        Me.Label41.TabIndex = 70
        Me.Label41.Text = "Estimated Activation Date:"
        '
        'txtExistingPortPhoneNo
        '
        Me.txtExistingPortPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExistingPortPhoneNo.Location = New System.Drawing.Point(100, 18)
        Me.txtExistingPortPhoneNo.Name = "txtExistingPortPhoneNo"
        Me.txtExistingPortPhoneNo.Size = New System.Drawing.Size(182, 20)
        Me.txtExistingPortPhoneNo.TabIndex = 65
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 79)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 13)
        Me.Label40.TabIndex = 111
        Me.Label40.Text = "PAC Number:"
        '
        'pnlConnectionDetails
        '
        Me.pnlConnectionDetails.Controls.Add(Me.gbConnectionDetails)
        Me.pnlConnectionDetails.Location = New System.Drawing.Point(3, 152)
        Me.pnlConnectionDetails.Name = "pnlConnectionDetails"
        Me.pnlConnectionDetails.Size = New System.Drawing.Size(729, 267)
        Me.pnlConnectionDetails.TabIndex = 1
        '
        'gbConnectionDetails
        '
        Me.gbConnectionDetails.Controls.Add(Me.flpConnectionDetails)
        Me.gbConnectionDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbConnectionDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbConnectionDetails.Location = New System.Drawing.Point(0, 0)
        Me.gbConnectionDetails.Name = "gbConnectionDetails"
        Me.gbConnectionDetails.Size = New System.Drawing.Size(729, 267)
        Me.gbConnectionDetails.TabIndex = 0
        Me.gbConnectionDetails.TabStop = False
        Me.gbConnectionDetails.Text = "Connection Details"
        '
        'flpConnectionDetails
        '
        Me.flpConnectionDetails.Controls.Add(Me.flpAgreementReference)
        Me.flpConnectionDetails.Controls.Add(Me.pnlUserName)
        Me.flpConnectionDetails.Controls.Add(Me.flpConnectionDate)
        Me.flpConnectionDetails.Controls.Add(Me.pnlBillingDate)
        Me.flpConnectionDetails.Controls.Add(Me.pnlNote)
        Me.flpConnectionDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpConnectionDetails.Location = New System.Drawing.Point(3, 16)
        Me.flpConnectionDetails.Name = "flpConnectionDetails"
        Me.flpConnectionDetails.Size = New System.Drawing.Size(723, 248)
        Me.flpConnectionDetails.TabIndex = 0
        '
        'flpAgreementReference
        '
        Me.flpAgreementReference.Controls.Add(Me.pnlAgreementRef)
        Me.flpAgreementReference.Controls.Add(Me.pnlAltAgreementRef)
        Me.flpAgreementReference.Location = New System.Drawing.Point(3, 3)
        Me.flpAgreementReference.Name = "flpAgreementReference"
        Me.flpAgreementReference.Size = New System.Drawing.Size(720, 40)
        Me.flpAgreementReference.TabIndex = 0
        '
        'pnlAgreementRef
        '
        Me.pnlAgreementRef.Controls.Add(Me.txtAgreementReferenceNo)
        Me.pnlAgreementRef.Controls.Add(Me.lblReference)
        Me.pnlAgreementRef.Location = New System.Drawing.Point(3, 3)
        Me.pnlAgreementRef.Name = "pnlAgreementRef"
        Me.pnlAgreementRef.Size = New System.Drawing.Size(360, 35)
        Me.pnlAgreementRef.TabIndex = 1
        '
        'txtAgreementReferenceNo
        '
        Me.txtAgreementReferenceNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgreementReferenceNo.Location = New System.Drawing.Point(91, 7)
        Me.txtAgreementReferenceNo.Name = "txtAgreementReferenceNo"
        Me.txtAgreementReferenceNo.Size = New System.Drawing.Size(182, 20)
        Me.txtAgreementReferenceNo.TabIndex = 88
        '
        'lblReference
        '
        Me.lblReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(-1, 3)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(88, 28)
        Me.lblReference.TabIndex = 87
        Me.lblReference.Text = "Agreement Reference:"
        '
        'pnlAltAgreementRef
        '
        Me.pnlAltAgreementRef.Controls.Add(Me.txtAlternativeAgreementReferenceNo)
        Me.pnlAltAgreementRef.Controls.Add(Me.lblAltReference)
        Me.pnlAltAgreementRef.Location = New System.Drawing.Point(369, 3)
        Me.pnlAltAgreementRef.Name = "pnlAltAgreementRef"
        Me.pnlAltAgreementRef.Size = New System.Drawing.Size(346, 35)
        Me.pnlAltAgreementRef.TabIndex = 0
        '
        'txtAlternativeAgreementReferenceNo
        '
        Me.txtAlternativeAgreementReferenceNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternativeAgreementReferenceNo.Location = New System.Drawing.Point(160, 7)
        Me.txtAlternativeAgreementReferenceNo.Name = "txtAlternativeAgreementReferenceNo"
        Me.txtAlternativeAgreementReferenceNo.Size = New System.Drawing.Size(182, 20)
        Me.txtAlternativeAgreementReferenceNo.TabIndex = 90
        '
        'lblAltReference
        '
        Me.lblAltReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltReference.Location = New System.Drawing.Point(40, 3)
        Me.lblAltReference.Name = "lblAltReference"
        Me.lblAltReference.Size = New System.Drawing.Size(116, 28)
        Me.lblAltReference.TabIndex = 89
        Me.lblAltReference.Text = "Alt. Agreement Reference:"
        '
        'pnlUserName
        '
        Me.pnlUserName.Controls.Add(Me.txtUserName)
        Me.pnlUserName.Controls.Add(Me.Label18)
        Me.pnlUserName.Location = New System.Drawing.Point(3, 49)
        Me.pnlUserName.Name = "pnlUserName"
        Me.pnlUserName.Size = New System.Drawing.Size(720, 27)
        Me.pnlUserName.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(94, 3)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(182, 20)
        Me.txtUserName.TabIndex = 91
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(2, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 20)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "User Name:"
        '
        'flpConnectionDate
        '
        Me.flpConnectionDate.Controls.Add(Me.pnlConDate)
        Me.flpConnectionDate.Controls.Add(Me.pnlConRenewalDate)
        Me.flpConnectionDate.Location = New System.Drawing.Point(3, 82)
        Me.flpConnectionDate.Name = "flpConnectionDate"
        Me.flpConnectionDate.Size = New System.Drawing.Size(720, 42)
        Me.flpConnectionDate.TabIndex = 2
        '
        'pnlConDate
        '
        Me.pnlConDate.Controls.Add(Me.dtpConnectionDate)
        Me.pnlConDate.Controls.Add(Me.Label15)
        Me.pnlConDate.Location = New System.Drawing.Point(3, 3)
        Me.pnlConDate.Name = "pnlConDate"
        Me.pnlConDate.Size = New System.Drawing.Size(360, 36)
        Me.pnlConDate.TabIndex = 0
        '
        'dtpConnectionDate
        '
        Me.dtpConnectionDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpConnectionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpConnectionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionDate.Location = New System.Drawing.Point(91, 4)
        Me.dtpConnectionDate.Name = "dtpConnectionDate"
        Me.dtpConnectionDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpConnectionDate.TabIndex = 94
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 37)
        Me.Label15.TabIndex = 93
        Me.Label15.Text = "Connection Date:"
        '
        'pnlConRenewalDate
        '
        Me.pnlConRenewalDate.Controls.Add(Me.dtpConnectionRenewalDate)
        Me.pnlConRenewalDate.Controls.Add(Me.Label45)
        Me.pnlConRenewalDate.Location = New System.Drawing.Point(369, 3)
        Me.pnlConRenewalDate.Name = "pnlConRenewalDate"
        Me.pnlConRenewalDate.Size = New System.Drawing.Size(348, 36)
        Me.pnlConRenewalDate.TabIndex = 1
        '
        'dtpConnectionRenewalDate
        '
        Me.dtpConnectionRenewalDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpConnectionRenewalDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpConnectionRenewalDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionRenewalDate.Location = New System.Drawing.Point(160, 4)
        Me.dtpConnectionRenewalDate.Name = "dtpConnectionRenewalDate"
        Me.dtpConnectionRenewalDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpConnectionRenewalDate.TabIndex = 95
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(40, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(108, 28)
        Me.Label45.TabIndex = 96
        Me.Label45.Text = "Connection Renewal Date:"
        '
        'pnlBillingDate
        '
        Me.pnlBillingDate.Controls.Add(Me.DtpBillingDate)
        Me.pnlBillingDate.Controls.Add(Me.Label28)
        Me.pnlBillingDate.Location = New System.Drawing.Point(3, 130)
        Me.pnlBillingDate.Name = "pnlBillingDate"
        Me.pnlBillingDate.Size = New System.Drawing.Size(720, 30)
        Me.pnlBillingDate.TabIndex = 3
        '
        'DtpBillingDate
        '
        Me.DtpBillingDate.CustomFormat = "dd-MMM-yyyy"
        Me.DtpBillingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpBillingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpBillingDate.Location = New System.Drawing.Point(94, 5)
        Me.DtpBillingDate.Name = "DtpBillingDate"
        Me.DtpBillingDate.Size = New System.Drawing.Size(182, 20)
        Me.DtpBillingDate.TabIndex = 99
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 13)
        Me.Label28.TabIndex = 100
        Me.Label28.Text = "Billing Date:"
        '
        'pnlNote
        '
        Me.pnlNote.Controls.Add(Me.Label6)
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Location = New System.Drawing.Point(3, 166)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Size = New System.Drawing.Size(720, 79)
        Me.pnlNote.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 28)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.Location = New System.Drawing.Point(94, 4)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(619, 72)
        Me.txtNote.TabIndex = 98
        '
        'pnlFotter
        '
        Me.pnlFotter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFotter.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.pnlFotter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFotter.Controls.Add(Me.lblGP)
        Me.pnlFotter.Controls.Add(Me.btnNext)
        Me.pnlFotter.Controls.Add(Me.btnPrevious)
        Me.pnlFotter.Controls.Add(Me.btnCancel)
        Me.pnlFotter.Controls.Add(Me.btnOK)
        Me.pnlFotter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFotter.Location = New System.Drawing.Point(0, 447)
        Me.pnlFotter.Name = "pnlFotter"
        Me.pnlFotter.Size = New System.Drawing.Size(743, 50)
        Me.pnlFotter.TabIndex = 3
        '
        'lblGP
        '
        Me.lblGP.AutoSize = True
        Me.lblGP.ForeColor = System.Drawing.Color.Blue
        Me.lblGP.Location = New System.Drawing.Point(158, 19)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(33, 13)
        Me.lblGP.TabIndex = 193
        Me.lblGP.Text = "GP: 0"
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Image = WinResourceFile.arrow_right_blue
        Me.btnNext.Location = New System.Drawing.Point(76, 5)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(60, 40)
        Me.btnNext.TabIndex = 192
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrevious
        '
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Image = WinResourceFile.arrow_left_blue
        Me.btnPrevious.Location = New System.Drawing.Point(10, 5)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(60, 40)
        Me.btnPrevious.TabIndex = 191
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.delete24x24
        Me.btnCancel.Location = New System.Drawing.Point(646, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 62
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.check24x24
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(560, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 61
        Me.btnOK.Text = "Finish"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'UcCustomerPanel1
        '
        Me.UcCustomerPanel1.AccountHolderName = ""
        Me.UcCustomerPanel1.AddressLine1 = ""
        Me.UcCustomerPanel1.AddressLine1Visible = False
        Me.UcCustomerPanel1.AddressLine2 = ""
        Me.UcCustomerPanel1.AddressLine2Visible = False
        Me.UcCustomerPanel1.AddressLine3 = ""
        Me.UcCustomerPanel1.AddressLine3Visible = False
        Me.UcCustomerPanel1.AddressLine4 = ""
        Me.UcCustomerPanel1.AddressLine4Visible = False
        Me.UcCustomerPanel1.AddressLine5Visible = False
        Me.UcCustomerPanel1.AddressTypeVisible = False
        Me.UcCustomerPanel1.BackColor = System.Drawing.Color.Transparent
        Me.UcCustomerPanel1.BankAccountNumber = ""
        Me.UcCustomerPanel1.BankName = ""
        Me.UcCustomerPanel1.BankSortCode = ""
        Me.UcCustomerPanel1.City = ""
        Me.UcCustomerPanel1.CityVisible = False
        Me.UcCustomerPanel1.Country = "0"
        Me.UcCustomerPanel1.CountryText = ""
        Me.UcCustomerPanel1.CountryVisible = False
        Me.UcCustomerPanel1.CountyStateVisible = False
        Me.UcCustomerPanel1.DOB = New Date(2012, 10, 10, 18, 17, 54, 553)
        Me.UcCustomerPanel1.Email = ""
        Me.UcCustomerPanel1.EmploymentStatus = "0"
        Me.UcCustomerPanel1.EmploymentType = "0"
        Me.UcCustomerPanel1.EmploymentTypeText = ""
        Me.UcCustomerPanel1.EnableIsExistingCustomer = True
        Me.UcCustomerPanel1.ExistingPhoneNumber = ""
        Me.UcCustomerPanel1.FirstName = ""
        Me.UcCustomerPanel1.HideAccountNo = True
        Me.UcCustomerPanel1.HideAddressBankTab = False
        Me.UcCustomerPanel1.HideAddressMoreInfo = False
        Me.UcCustomerPanel1.HideBankName = True
        Me.UcCustomerPanel1.HideBankSortCode = True
        Me.UcCustomerPanel1.HideBranchName = True
        Me.UcCustomerPanel1.HideCreditCard = False
        Me.UcCustomerPanel1.HideDOB = False
        Me.UcCustomerPanel1.HideDurationWithBank = True
        Me.UcCustomerPanel1.HideDurationWithEmployer = False
        Me.UcCustomerPanel1.HideEmail = False
        Me.UcCustomerPanel1.HideEmploymentStatus = False
        Me.UcCustomerPanel1.HideEmploymentType = False
        Me.UcCustomerPanel1.HideExistingCustomer = True
        Me.UcCustomerPanel1.HideExistingMobile = False
        Me.UcCustomerPanel1.HideFirstName = False
        Me.UcCustomerPanel1.HideGender = False
        Me.UcCustomerPanel1.HideHoldersName = True
        Me.UcCustomerPanel1.HideMaritialStatus = False
        Me.UcCustomerPanel1.HideMarketingAllowed = False
        Me.UcCustomerPanel1.HideNetworkReference = False
        Me.UcCustomerPanel1.HidePhone = False
        Me.UcCustomerPanel1.HideResidentialStatus = False
        Me.UcCustomerPanel1.HideSource = False
        Me.UcCustomerPanel1.HideSurname = False
        Me.UcCustomerPanel1.HideTitle = False
        Me.UcCustomerPanel1.HouseName = ""
        Me.UcCustomerPanel1.HouseNameVisible = False
        Me.UcCustomerPanel1.iNetworkIDm = 0
        Me.UcCustomerPanel1.IsExistingCustomer = False
        Me.UcCustomerPanel1.IsExistingCustomerVisible = False
        Me.UcCustomerPanel1.LastName = ""
        Me.UcCustomerPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UcCustomerPanel1.MaritialStatus = "0"
        Me.UcCustomerPanel1.MonthsAtAddress = ""
        Me.UcCustomerPanel1.MonthsBank = ""
        Me.UcCustomerPanel1.Name = "UcCustomerPanel1"
        Me.UcCustomerPanel1.Network = CType(0, Calritro.View.UserControls.ucCustomerPanel.eNetwork)
        Me.UcCustomerPanel1.NetworkReferenceNo = ""
        Me.UcCustomerPanel1.OwnsCreditCard = ""
        Me.UcCustomerPanel1.PhoneNo = ""
        Me.UcCustomerPanel1.PostCode = ""
        Me.UcCustomerPanel1.PostCodeVisible = False
        Me.UcCustomerPanel1.ResidentialStatus = "0"
        Me.UcCustomerPanel1.Size = New System.Drawing.Size(683, 410)
        Me.UcCustomerPanel1.State = ""
        Me.UcCustomerPanel1.TabIndex = 0
        Me.UcCustomerPanel1.TimeWithAddressVisible = False
        Me.UcCustomerPanel1.Title = ""
        Me.UcCustomerPanel1.YearsAtAddress = ""
        Me.UcCustomerPanel1.YearsBank = ""
        '
        'btnClearTariff
        '
        Me.btnClearTariff.BackgroundImage = CType(resources.GetObject("btnClearTariff.BackgroundImage"), System.Drawing.Image)
        Me.btnClearTariff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearTariff.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearTariff.Location = New System.Drawing.Point(293, 24)
        Me.btnClearTariff.Name = "btnClearTariff"
        Me.btnClearTariff.Size = New System.Drawing.Size(50, 30)
        Me.btnClearTariff.TabIndex = 192
        Me.btnClearTariff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Image = WinResourceFile.ss_sub_cancel
        Me.Button1.Location = New System.Drawing.Point(661, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 30)
        Me.Button1.TabIndex = 194
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkRegisterConectionAutomaticaly
        '
        Me.chkRegisterConectionAutomaticaly.AutoSize = True
        Me.chkRegisterConectionAutomaticaly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterConectionAutomaticaly.Location = New System.Drawing.Point(3, 3)
        Me.chkRegisterConectionAutomaticaly.Name = "chkRegisterConectionAutomaticaly"
        Me.chkRegisterConectionAutomaticaly.Size = New System.Drawing.Size(185, 17)
        Me.chkRegisterConectionAutomaticaly.TabIndex = 1
        Me.chkRegisterConectionAutomaticaly.Text = "Register Connection Automaticaly"
        Me.chkRegisterConectionAutomaticaly.UseVisualStyleBackColor = True
        '
        'chkOverrideHandsetTariffRestrictions
        '
        Me.chkOverrideHandsetTariffRestrictions.AutoSize = True
        Me.chkOverrideHandsetTariffRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideHandsetTariffRestrictions.Location = New System.Drawing.Point(3, 3)
        Me.chkOverrideHandsetTariffRestrictions.Name = "chkOverrideHandsetTariffRestrictions"
        Me.chkOverrideHandsetTariffRestrictions.Size = New System.Drawing.Size(202, 17)
        Me.chkOverrideHandsetTariffRestrictions.TabIndex = 2
        Me.chkOverrideHandsetTariffRestrictions.Text = "Override Handset / Tariff Restrictions"
        Me.chkOverrideHandsetTariffRestrictions.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = "v"
        Me.Panel3.Controls.Add(Me.chkRegisterConectionAutomaticaly)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(706, 25)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = "v"
        Me.Panel4.Controls.Add(Me.chkOverrideHandsetTariffRestrictions)
        Me.Panel4.Location = New System.Drawing.Point(3, 31)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(706, 23)
        Me.Panel4.TabIndex = 3
        '
        'flpAgreementRef
        '
        Me.flpAgreementRef.Location = New System.Drawing.Point(3, 3)
        Me.flpAgreementRef.Name = "flpAgreementRef"
        Me.flpAgreementRef.Size = New System.Drawing.Size(720, 38)
        Me.flpAgreementRef.TabIndex = 0
        '
        'txtCreditLimit1
        '
        Me.txtCreditLimit1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditLimit1.Location = New System.Drawing.Point(399, 61)
        Me.txtCreditLimit1.Name = "txtCreditLimit1"
        Me.txtCreditLimit1.Size = New System.Drawing.Size(67, 20)
        Me.txtCreditLimit1.TabIndex = 13
        Me.txtCreditLimit1.Text = "0.0"
        Me.txtCreditLimit1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvPrevProofs
        '
        Me.dgvPrevProofs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrevProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrevProofs.Location = New System.Drawing.Point(0, 0)
        Me.dgvPrevProofs.Name = "dgvPrevProofs"
        Me.dgvPrevProofs.Size = New System.Drawing.Size(198, 264)
        Me.dgvPrevProofs.TabIndex = 125
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditLimit.Location = New System.Drawing.Point(399, 61)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(67, 20)
        Me.txtCreditLimit.TabIndex = 13
        Me.txtCreditLimit.Text = "0.0"
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvPreviousProofs
        '
        Me.dgvPreviousProofs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPreviousProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPreviousProofs.Location = New System.Drawing.Point(0, 0)
        Me.dgvPreviousProofs.Name = "dgvPreviousProofs"
        Me.dgvPreviousProofs.Size = New System.Drawing.Size(198, 264)
        Me.dgvPreviousProofs.TabIndex = 125
        '
        'DsCommon1
        '
        Me.DsCommon1.DataSetName = "dsCommon"
        Me.DsCommon1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmSaleConnectionWizardVodafone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(743, 497)
        Me.Controls.Add(Me.tcConectionWizard)
        Me.Controls.Add(Me.pnlFotter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSaleConnectionWizardVodafone"
        Me.Text = "Conection Wizard"
        Me.tcConectionWizard.ResumeLayout(False)
        Me.tpgProduct.ResumeLayout(False)
        Me.flpProduct.ResumeLayout(False)
        Me.pnlScan.ResumeLayout(False)
        Me.gbScan.ResumeLayout(False)
        Me.flpScan.ResumeLayout(False)
        Me.pnlScanSerialNo.ResumeLayout(False)
        Me.pnlScanSerialNo.PerformLayout()
        Me.pnlScanProduct.ResumeLayout(False)
        Me.pnlScanProduct.PerformLayout()
        Me.pnlSelect.ResumeLayout(False)
        Me.gbSelect.ResumeLayout(False)
        Me.flpSelect.ResumeLayout(False)
        Me.pnlTariffNDevice.ResumeLayout(False)
        Me.pnlAddInsurance.ResumeLayout(False)
        Me.pnlDevice.ResumeLayout(False)
        Me.pnlTrackingInformation.ResumeLayout(False)
        Me.gbTrackingInformation.ResumeLayout(False)
        Me.gbTrackingInformation.PerformLayout()
        Me.gbProductFotter.ResumeLayout(False)
        Me.flpFotter.ResumeLayout(False)
        Me.pnlPhoneNumber.ResumeLayout(False)
        Me.pnlPhoneNumber.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.flpOptions.ResumeLayout(False)
        Me.pnlRegisterConnectionAutomatically.ResumeLayout(False)
        Me.pnlRegisterConnectionAutomatically.PerformLayout()
        Me.pnlOverrrideHTRestriction.ResumeLayout(False)
        Me.pnlOverrrideHTRestriction.PerformLayout()
        Me.tpgCustomer.ResumeLayout(False)
        Me.tpgCreditCheck.ResumeLayout(False)
        Me.flpCreditCheck.ResumeLayout(False)
        Me.pnlPaymentMethod.ResumeLayout(False)
        Me.pnlPaymentMethod.PerformLayout()
        Me.pnlCreditCheck.ResumeLayout(False)
        Me.pnlCreditCheck.PerformLayout()
        Me.pnlMultipleAddress.ResumeLayout(False)
        Me.gbMultipleAddress.ResumeLayout(False)
        Me.tpgBoltons.ResumeLayout(False)
        Me.pnlBoltOns.ResumeLayout(False)
        Me.pnlServices.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlTariffOptions.ResumeLayout(False)
        Me.pnlTariffOptionsHeader.ResumeLayout(False)
        Me.pnlTariffOptionsHeader.PerformLayout()
        Me.tpgProofs.ResumeLayout(False)
        Me.flpProofs.ResumeLayout(False)
        Me.gbProofs.ResumeLayout(False)
        Me.gbProofs.PerformLayout()
        Me.pnlproof.ResumeLayout(False)
        Me.pnlProofSearch.ResumeLayout(False)
        Me.pnlProofSearch.PerformLayout()
        Me.pnlProofGrid.ResumeLayout(False)
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbProofsRight.ResumeLayout(False)
        Me.gbProofsRight.PerformLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgCompleteConnection.ResumeLayout(False)
        Me.flpCompleteConnection.ResumeLayout(False)
        Me.pnlInsurance.ResumeLayout(False)
        Me.pnlInsurance.PerformLayout()
        Me.pnlNumberPorting.ResumeLayout(False)
        Me.gbNumberPorting.ResumeLayout(False)
        Me.gbNumberPorting.PerformLayout()
        Me.pnlConnectionDetails.ResumeLayout(False)
        Me.gbConnectionDetails.ResumeLayout(False)
        Me.flpConnectionDetails.ResumeLayout(False)
        Me.flpAgreementReference.ResumeLayout(False)
        Me.pnlAgreementRef.ResumeLayout(False)
        Me.pnlAgreementRef.PerformLayout()
        Me.pnlAltAgreementRef.ResumeLayout(False)
        Me.pnlAltAgreementRef.PerformLayout()
        Me.pnlUserName.ResumeLayout(False)
        Me.pnlUserName.PerformLayout()
        Me.flpConnectionDate.ResumeLayout(False)
        Me.pnlConDate.ResumeLayout(False)
        Me.pnlConRenewalDate.ResumeLayout(False)
        Me.pnlBillingDate.ResumeLayout(False)
        Me.pnlBillingDate.PerformLayout()
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.pnlFotter.ResumeLayout(False)
        Me.pnlFotter.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvPrevProofs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPreviousProofs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
