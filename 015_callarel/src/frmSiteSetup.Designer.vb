Partial Class frmSiteSetup
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSiteSetup))
        Me.cmbEmployee = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.chkAllowDirectAccess = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.btnLicense = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.tcSite = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.pnlLoanLocation = New System.Windows.Forms.Panel
        Me.cmbRentalLocation = New System.Windows.Forms.ComboBox
        Me.chkAny = New System.Windows.Forms.CheckBox
        Me.lblRentalLocation = New System.Windows.Forms.Label
        Me.cmbLoanPhoneLocation = New System.Windows.Forms.ComboBox
        Me.lblLoanItem = New System.Windows.Forms.Label
        Me.chkViewSiteLogo = New System.Windows.Forms.CheckBox
        Me.imgLogoImageBasic = New System.Windows.Forms.PictureBox
        Me.grpDefaultLocation = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmbRepairLocation = New System.Windows.Forms.ComboBox
        Me.cmbGRNReturnLocation = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbGRNReceiveLocation = New System.Windows.Forms.ComboBox
        Me.cmbSaleLocation = New System.Windows.Forms.ComboBox
        Me.cmbSaleReturnLocation = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblRepair = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.lblLicenseState = New System.Windows.Forms.Label
        Me.txtMargin = New System.Windows.Forms.TextBox
        Me.cmbClockInMethod = New System.Windows.Forms.ComboBox
        Me.cmbRegion = New System.Windows.Forms.ComboBox
        Me.cmbSiteCategory = New System.Windows.Forms.ComboBox
        Me.cmbSiteType = New System.Windows.Forms.ComboBox
        Me.txtAccountsCode = New System.Windows.Forms.TextBox
        Me.txtSiteCode = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblCity = New System.Windows.Forms.Label
        Me.btnFileSearch = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkShift = New System.Windows.Forms.CheckBox
        Me.txtExternalDescription = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSiteName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.tpContact = New System.Windows.Forms.TabPage
        Me.UcAddressPanel1 = New Calritro.View.UserControls.ucAddressPanel
        Me.txtWeb = New System.Windows.Forms.TextBox
        Me.lblWeb = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtAlternatePhone = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkDeliveryAddressLength = New System.Windows.Forms.LinkLabel
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.tpAddress = New System.Windows.Forms.TabPage
        Me.dgvAddress = New System.Windows.Forms.DataGridView
        Me.btnNewAddress = New System.Windows.Forms.Button
        Me.btnSelectAddress = New System.Windows.Forms.Button
        Me.tpAdvance = New System.Windows.Forms.TabPage
        Me.chkUseSiteDetailsOnPO = New System.Windows.Forms.CheckBox
        Me.lblUseSiteDetailsOnPO = New System.Windows.Forms.Label
        Me.txtTextOnInvoice = New System.Windows.Forms.TextBox
        Me.lblTextOnInvoice = New System.Windows.Forms.Label
        Me.chkTextToAppearOnInvoice = New System.Windows.Forms.CheckBox
        Me.lblTextToAppearOnInvoice = New System.Windows.Forms.Label
        Me.txtNameOnInvoice = New System.Windows.Forms.TextBox
        Me.lblNameOnInvoice = New System.Windows.Forms.Label
        Me.chkStockTakeMandetory = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtGenericSiteCode = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtVatRegNo = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtFirewallIPAddress = New System.Windows.Forms.TextBox
        Me.txtSquareFoot = New System.Windows.Forms.TextBox
        Me.chkAllowHOTransfer = New System.Windows.Forms.CheckBox
        Me.chkbVirtualWarehouse = New System.Windows.Forms.CheckBox
        Me.chkRefreshDataAfterSale = New System.Windows.Forms.CheckBox
        Me.cmbEBusinessDespatchNoteFormat = New System.Windows.Forms.ComboBox
        Me.cmbEBusinessInvoiceFormat = New System.Windows.Forms.ComboBox
        Me.cmbDespatchNoteFormat = New System.Windows.Forms.ComboBox
        Me.cmbReceiptFormat = New System.Windows.Forms.ComboBox
        Me.cmbInvoiceFormat = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.tpLocation = New System.Windows.Forms.TabPage
        Me.dgvLocationResults = New System.Windows.Forms.DataGridView
        Me.tpChannel = New System.Windows.Forms.TabPage
        Me.dgvChannelResults = New System.Windows.Forms.DataGridView
        Me.tpExternalServices = New System.Windows.Forms.TabPage
        Me.dgvIntegrationTypes = New System.Windows.Forms.DataGridView
        Me.btnNewIntgType = New System.Windows.Forms.Button
        Me.btnSelectIntgType = New System.Windows.Forms.Button
        Me.tpReports = New System.Windows.Forms.TabPage
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.dgvReportsHeader = New System.Windows.Forms.DataGridView
        Me.dgvReports = New System.Windows.Forms.DataGridView
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DsCommon1 = New Calritro.View.StaffCommission.dsCommon
        Me.txtUtilityURL = New System.Windows.Forms.TextBox
        Me.lblUtilityURL = New System.Windows.Forms.Label
        Me.pnlMain.SuspendLayout()
        Me.tcSite.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlLoanLocation.SuspendLayout()
        CType(Me.imgLogoImageBasic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaultLocation.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpContact.SuspendLayout()
        Me.tpAddress.SuspendLayout()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvance.SuspendLayout()
        Me.tpLocation.SuspendLayout()
        CType(Me.dgvLocationResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpChannel.SuspendLayout()
        CType(Me.dgvChannelResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExternalServices.SuspendLayout()
        CType(Me.dgvIntegrationTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReports.SuspendLayout()
        CType(Me.dgvReportsHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbEmployee
        '
        Me.cmbEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmployee.FormattingEnabled = True
        Me.cmbEmployee.Location = New System.Drawing.Point(178, 21)
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.cmbEmployee.Size = New System.Drawing.Size(191, 25)
        Me.cmbEmployee.TabIndex = 40
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(11, 28)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(56, 13)
        Me.Label35.TabIndex = 39
        Me.Label35.Text = "Employee:"
        '
        'chkAllowDirectAccess
        '
        Me.chkAllowDirectAccess.AutoSize = True
        Me.chkAllowDirectAccess.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowDirectAccess.Location = New System.Drawing.Point(12, 0)
        Me.chkAllowDirectAccess.Name = "chkAllowDirectAccess"
        Me.chkAllowDirectAccess.Size = New System.Drawing.Size(120, 17)
        Me.chkAllowDirectAccess.TabIndex = 38
        Me.chkAllowDirectAccess.Text = "Allow Direct Access"
        Me.chkAllowDirectAccess.UseVisualStyleBackColor = False
        '
        'btnLicense
        '
        Me.btnLicense.BackgroundImage = CType(resources.GetObject("btnLicense.BackgroundImage"), System.Drawing.Image)
        Me.btnLicense.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLicense.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLicense.Image = WinResourceFile.key1
        Me.btnLicense.Location = New System.Drawing.Point(164, 484)
        Me.btnLicense.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(33, 29)
        Me.btnLicense.TabIndex = 59
        Me.btnLicense.Tag = "New site license"
        Me.ToolTip1.SetToolTip(Me.btnLicense, "New site license")
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.tcSite)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(13, 13)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(939, 577)
        Me.pnlMain.TabIndex = 5
        '
        'tcSite
        '
        Me.tcSite.Controls.Add(Me.tpGeneral)
        Me.tcSite.Controls.Add(Me.tpContact)
        Me.tcSite.Controls.Add(Me.tpAddress)
        Me.tcSite.Controls.Add(Me.tpAdvance)
        Me.tcSite.Controls.Add(Me.tpLocation)
        Me.tcSite.Controls.Add(Me.tpChannel)
        Me.tcSite.Controls.Add(Me.tpExternalServices)
        Me.tcSite.Controls.Add(Me.tpReports)
        Me.tcSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSite.Location = New System.Drawing.Point(0, 0)
        Me.tcSite.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tcSite.Name = "tcSite"
        Me.tcSite.SelectedIndex = 0
        Me.tcSite.Size = New System.Drawing.Size(939, 577)
        Me.tcSite.TabIndex = 1
        '
        'tpGeneral
        '
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpGeneral.Controls.Add(Me.pnlLoanLocation)
        Me.tpGeneral.Controls.Add(Me.chkViewSiteLogo)
        Me.tpGeneral.Controls.Add(Me.imgLogoImageBasic)
        Me.tpGeneral.Controls.Add(Me.btnLicense)
        Me.tpGeneral.Controls.Add(Me.grpDefaultLocation)
        Me.tpGeneral.Controls.Add(Me.Label12)
        Me.tpGeneral.Controls.Add(Me.Label6)
        Me.tpGeneral.Controls.Add(Me.chkActive)
        Me.tpGeneral.Controls.Add(Me.lblLicenseState)
        Me.tpGeneral.Controls.Add(Me.txtMargin)
        Me.tpGeneral.Controls.Add(Me.cmbClockInMethod)
        Me.tpGeneral.Controls.Add(Me.cmbRegion)
        Me.tpGeneral.Controls.Add(Me.cmbSiteCategory)
        Me.tpGeneral.Controls.Add(Me.cmbSiteType)
        Me.tpGeneral.Controls.Add(Me.txtAccountsCode)
        Me.tpGeneral.Controls.Add(Me.txtSiteCode)
        Me.tpGeneral.Controls.Add(Me.lblAddress)
        Me.tpGeneral.Controls.Add(Me.Label16)
        Me.tpGeneral.Controls.Add(Me.btnRemove)
        Me.tpGeneral.Controls.Add(Me.lblCity)
        Me.tpGeneral.Controls.Add(Me.btnFileSearch)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.chkShift)
        Me.tpGeneral.Controls.Add(Me.txtExternalDescription)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.Label4)
        Me.tpGeneral.Controls.Add(Me.txtDescription)
        Me.tpGeneral.Controls.Add(Me.Label3)
        Me.tpGeneral.Controls.Add(Me.txtSiteName)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Controls.Add(Me.Label30)
        Me.tpGeneral.Controls.Add(Me.Label31)
        Me.tpGeneral.Controls.Add(Me.Label8)
        Me.tpGeneral.Controls.Add(Me.Label9)
        Me.tpGeneral.Controls.Add(Me.Label10)
        Me.tpGeneral.Controls.Add(Me.Label11)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 26)
        Me.tpGeneral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpGeneral.Size = New System.Drawing.Size(931, 547)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'pnlLoanLocation
        '
        Me.pnlLoanLocation.BackColor = System.Drawing.Color.Transparent
        Me.pnlLoanLocation.Controls.Add(Me.cmbRentalLocation)
        Me.pnlLoanLocation.Controls.Add(Me.chkAny)
        Me.pnlLoanLocation.Controls.Add(Me.lblRentalLocation)
        Me.pnlLoanLocation.Controls.Add(Me.cmbLoanPhoneLocation)
        Me.pnlLoanLocation.Controls.Add(Me.lblLoanItem)
        Me.pnlLoanLocation.Location = New System.Drawing.Point(516, 451)
        Me.pnlLoanLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLoanLocation.Name = "pnlLoanLocation"
        Me.pnlLoanLocation.Size = New System.Drawing.Size(393, 93)
        Me.pnlLoanLocation.TabIndex = 0
        '
        'cmbRentalLocation
        '
        Me.cmbRentalLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRentalLocation.FormattingEnabled = True
        Me.cmbRentalLocation.Location = New System.Drawing.Point(144, 4)
        Me.cmbRentalLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbRentalLocation.Name = "cmbRentalLocation"
        Me.cmbRentalLocation.Size = New System.Drawing.Size(236, 25)
        Me.cmbRentalLocation.TabIndex = 46
        '
        'chkAny
        '
        Me.chkAny.Location = New System.Drawing.Point(305, 65)
        Me.chkAny.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkAny.Name = "chkAny"
        Me.chkAny.Size = New System.Drawing.Size(65, 22)
        Me.chkAny.TabIndex = 44
        Me.chkAny.Text = "Any "
        Me.chkAny.UseVisualStyleBackColor = True
        Me.chkAny.Visible = False
        '
        'lblRentalLocation
        '
        Me.lblRentalLocation.Location = New System.Drawing.Point(9, 9)
        Me.lblRentalLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRentalLocation.Name = "lblRentalLocation"
        Me.lblRentalLocation.Size = New System.Drawing.Size(125, 17)
        Me.lblRentalLocation.TabIndex = 45
        Me.lblRentalLocation.Text = "Rental Location :"
        '
        'cmbLoanPhoneLocation
        '
        Me.cmbLoanPhoneLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoanPhoneLocation.FormattingEnabled = True
        Me.cmbLoanPhoneLocation.Location = New System.Drawing.Point(144, 37)
        Me.cmbLoanPhoneLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbLoanPhoneLocation.Name = "cmbLoanPhoneLocation"
        Me.cmbLoanPhoneLocation.Size = New System.Drawing.Size(236, 25)
        Me.cmbLoanPhoneLocation.TabIndex = 15
        '
        'lblLoanItem
        '
        Me.lblLoanItem.Location = New System.Drawing.Point(9, 41)
        Me.lblLoanItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoanItem.Name = "lblLoanItem"
        Me.lblLoanItem.Size = New System.Drawing.Size(109, 17)
        Me.lblLoanItem.TabIndex = 39
        Me.lblLoanItem.Text = "Loan Location :"
        '
        'chkViewSiteLogo
        '
        Me.chkViewSiteLogo.BackColor = System.Drawing.Color.Transparent
        Me.chkViewSiteLogo.Location = New System.Drawing.Point(680, 174)
        Me.chkViewSiteLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkViewSiteLogo.Name = "chkViewSiteLogo"
        Me.chkViewSiteLogo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkViewSiteLogo.Size = New System.Drawing.Size(212, 22)
        Me.chkViewSiteLogo.TabIndex = 61
        Me.chkViewSiteLogo.Text = "Display site logo on Invoice"
        Me.chkViewSiteLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkViewSiteLogo.UseVisualStyleBackColor = False
        '
        'imgLogoImageBasic
        '
        Me.imgLogoImageBasic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgLogoImageBasic.Location = New System.Drawing.Point(764, 39)
        Me.imgLogoImageBasic.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.imgLogoImageBasic.Name = "imgLogoImageBasic"
        Me.imgLogoImageBasic.Size = New System.Drawing.Size(127, 79)
        Me.imgLogoImageBasic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgLogoImageBasic.TabIndex = 60
        Me.imgLogoImageBasic.TabStop = False
        '
        'grpDefaultLocation
        '
        Me.grpDefaultLocation.BackColor = System.Drawing.Color.Transparent
        Me.grpDefaultLocation.Controls.Add(Me.FlowLayoutPanel1)
        Me.grpDefaultLocation.Location = New System.Drawing.Point(507, 239)
        Me.grpDefaultLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpDefaultLocation.Name = "grpDefaultLocation"
        Me.grpDefaultLocation.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpDefaultLocation.Size = New System.Drawing.Size(417, 204)
        Me.grpDefaultLocation.TabIndex = 58
        Me.grpDefaultLocation.TabStop = False
        Me.grpDefaultLocation.Text = "Default location(s)"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(9, 26)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(393, 161)
        Me.FlowLayoutPanel1.TabIndex = 62
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbRepairLocation)
        Me.Panel2.Controls.Add(Me.cmbGRNReturnLocation)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.cmbGRNReceiveLocation)
        Me.Panel2.Controls.Add(Me.cmbSaleLocation)
        Me.Panel2.Controls.Add(Me.cmbSaleReturnLocation)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.lblRepair)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Location = New System.Drawing.Point(4, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(377, 157)
        Me.Panel2.TabIndex = 1
        '
        'cmbRepairLocation
        '
        Me.cmbRepairLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepairLocation.FormattingEnabled = True
        Me.cmbRepairLocation.Location = New System.Drawing.Point(140, 127)
        Me.cmbRepairLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbRepairLocation.Name = "cmbRepairLocation"
        Me.cmbRepairLocation.Size = New System.Drawing.Size(235, 25)
        Me.cmbRepairLocation.TabIndex = 18
        Me.cmbRepairLocation.Visible = False
        '
        'cmbGRNReturnLocation
        '
        Me.cmbGRNReturnLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGRNReturnLocation.FormattingEnabled = True
        Me.cmbGRNReturnLocation.Location = New System.Drawing.Point(140, 95)
        Me.cmbGRNReturnLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbGRNReturnLocation.Name = "cmbGRNReturnLocation"
        Me.cmbGRNReturnLocation.Size = New System.Drawing.Size(233, 25)
        Me.cmbGRNReturnLocation.TabIndex = 18
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(3, 5)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(129, 17)
        Me.Label29.TabIndex = 39
        Me.Label29.Text = "Sale:"
        '
        'cmbGRNReceiveLocation
        '
        Me.cmbGRNReceiveLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGRNReceiveLocation.FormattingEnabled = True
        Me.cmbGRNReceiveLocation.Location = New System.Drawing.Point(140, 64)
        Me.cmbGRNReceiveLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbGRNReceiveLocation.Name = "cmbGRNReceiveLocation"
        Me.cmbGRNReceiveLocation.Size = New System.Drawing.Size(233, 25)
        Me.cmbGRNReceiveLocation.TabIndex = 17
        '
        'cmbSaleLocation
        '
        Me.cmbSaleLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleLocation.FormattingEnabled = True
        Me.cmbSaleLocation.Location = New System.Drawing.Point(140, 1)
        Me.cmbSaleLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSaleLocation.Name = "cmbSaleLocation"
        Me.cmbSaleLocation.Size = New System.Drawing.Size(233, 25)
        Me.cmbSaleLocation.TabIndex = 15
        '
        'cmbSaleReturnLocation
        '
        Me.cmbSaleReturnLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleReturnLocation.FormattingEnabled = True
        Me.cmbSaleReturnLocation.Location = New System.Drawing.Point(140, 33)
        Me.cmbSaleReturnLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSaleReturnLocation.Name = "cmbSaleReturnLocation"
        Me.cmbSaleReturnLocation.Size = New System.Drawing.Size(233, 25)
        Me.cmbSaleReturnLocation.TabIndex = 16
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(3, 37)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 17)
        Me.Label33.TabIndex = 41
        Me.Label33.Text = "Sale Return:"
        '
        'lblRepair
        '
        Me.lblRepair.Location = New System.Drawing.Point(3, 131)
        Me.lblRepair.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRepair.Name = "lblRepair"
        Me.lblRepair.Size = New System.Drawing.Size(136, 17)
        Me.lblRepair.TabIndex = 43
        Me.lblRepair.Text = "Repair Receive:"
        Me.lblRepair.Visible = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(3, 68)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(128, 17)
        Me.Label34.TabIndex = 42
        Me.Label34.Text = "GRN Receive:"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(3, 99)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(129, 17)
        Me.Label36.TabIndex = 43
        Me.Label36.Text = "GRN Return:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(485, 203)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 17)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "(For use on web site)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(419, 180)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 17)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "(For use on accounts export)"
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.Location = New System.Drawing.Point(164, 430)
        Me.chkActive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(76, 22)
        Me.chkActive.TabIndex = 11
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'lblLicenseState
        '
        Me.lblLicenseState.AutoSize = True
        Me.lblLicenseState.BackColor = System.Drawing.Color.Transparent
        Me.lblLicenseState.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblLicenseState.Location = New System.Drawing.Point(164, 490)
        Me.lblLicenseState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLicenseState.Name = "lblLicenseState"
        Me.lblLicenseState.Size = New System.Drawing.Size(99, 17)
        Me.lblLicenseState.TabIndex = 54
        Me.lblLicenseState.Text = "( license state )"
        '
        'txtMargin
        '
        Me.txtMargin.Location = New System.Drawing.Point(164, 399)
        Me.txtMargin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMargin.MaxLength = 50
        Me.txtMargin.Name = "txtMargin"
        Me.txtMargin.Size = New System.Drawing.Size(252, 24)
        Me.txtMargin.TabIndex = 10
        '
        'cmbClockInMethod
        '
        Me.cmbClockInMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClockInMethod.Location = New System.Drawing.Point(164, 367)
        Me.cmbClockInMethod.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbClockInMethod.Name = "cmbClockInMethod"
        Me.cmbClockInMethod.Size = New System.Drawing.Size(252, 25)
        Me.cmbClockInMethod.TabIndex = 9
        '
        'cmbRegion
        '
        Me.cmbRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegion.Location = New System.Drawing.Point(164, 336)
        Me.cmbRegion.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbRegion.Name = "cmbRegion"
        Me.cmbRegion.Size = New System.Drawing.Size(252, 25)
        Me.cmbRegion.TabIndex = 8
        '
        'cmbSiteCategory
        '
        Me.cmbSiteCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSiteCategory.Location = New System.Drawing.Point(164, 305)
        Me.cmbSiteCategory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSiteCategory.Name = "cmbSiteCategory"
        Me.cmbSiteCategory.Size = New System.Drawing.Size(252, 25)
        Me.cmbSiteCategory.TabIndex = 7
        '
        'cmbSiteType
        '
        Me.cmbSiteType.DisplayMember = "1"
        Me.cmbSiteType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSiteType.Items.AddRange(New Object() {"a", "b", "c"})
        Me.cmbSiteType.Location = New System.Drawing.Point(164, 273)
        Me.cmbSiteType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSiteType.Name = "cmbSiteType"
        Me.cmbSiteType.Size = New System.Drawing.Size(252, 25)
        Me.cmbSiteType.TabIndex = 6
        Me.cmbSiteType.ValueMember = "1,2,3"
        '
        'txtAccountsCode
        '
        Me.txtAccountsCode.Location = New System.Drawing.Point(164, 170)
        Me.txtAccountsCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAccountsCode.MaxLength = 50
        Me.txtAccountsCode.Name = "txtAccountsCode"
        Me.txtAccountsCode.Size = New System.Drawing.Size(252, 24)
        Me.txtAccountsCode.TabIndex = 4
        '
        'txtSiteCode
        '
        Me.txtSiteCode.Location = New System.Drawing.Point(164, 139)
        Me.txtSiteCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSiteCode.MaxLength = 50
        Me.txtSiteCode.Name = "txtSiteCode"
        Me.txtSiteCode.Size = New System.Drawing.Size(252, 24)
        Me.txtSiteCode.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(12, 370)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(116, 21)
        Me.lblAddress.TabIndex = 31
        Me.lblAddress.Text = "Clock in method:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(12, 401)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(136, 21)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Margin:"
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemove.Image = WinResourceFile.delete2
        Me.btnRemove.Location = New System.Drawing.Point(859, 127)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(33, 27)
        Me.btnRemove.TabIndex = 14
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Location = New System.Drawing.Point(12, 339)
        Me.lblCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(103, 21)
        Me.lblCity.TabIndex = 32
        Me.lblCity.Text = "Region:"
        '
        'btnFileSearch
        '
        Me.btnFileSearch.BackgroundImage = CType(resources.GetObject("btnFileSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnFileSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFileSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFileSearch.Location = New System.Drawing.Point(817, 127)
        Me.btnFileSearch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnFileSearch.Name = "btnFileSearch"
        Me.btnFileSearch.Size = New System.Drawing.Size(33, 27)
        Me.btnFileSearch.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(676, 38)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Logo:"
        '
        'chkShift
        '
        Me.chkShift.BackColor = System.Drawing.Color.Transparent
        Me.chkShift.Location = New System.Drawing.Point(164, 456)
        Me.chkShift.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(143, 26)
        Me.chkShift.TabIndex = 12
        Me.chkShift.Text = "Do not use shift"
        Me.chkShift.UseVisualStyleBackColor = False
        '
        'txtExternalDescription
        '
        Me.txtExternalDescription.Location = New System.Drawing.Point(164, 201)
        Me.txtExternalDescription.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtExternalDescription.Multiline = True
        Me.txtExternalDescription.Name = "txtExternalDescription"
        Me.txtExternalDescription.Size = New System.Drawing.Size(319, 67)
        Me.txtExternalDescription.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(12, 490)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "License state:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 144)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Site code:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(164, 65)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDescription.MaxLength = 2000
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(319, 68)
        Me.txtDescription.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Description:"
        '
        'txtSiteName
        '
        Me.txtSiteName.Location = New System.Drawing.Point(164, 34)
        Me.txtSiteName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSiteName.MaxLength = 20
        Me.txtSiteName.Name = "txtSiteName"
        Me.txtSiteName.Size = New System.Drawing.Size(293, 24)
        Me.txtSiteName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 39)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Site Name:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(485, 31)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 17)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "*"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(417, 139)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(16, 17)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "*"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(12, 175)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Accounts code:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(12, 201)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "External description:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(12, 310)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 17)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Site category:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(12, 279)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 17)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Site type:"
        '
        'tpContact
        '
        Me.tpContact.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpContact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpContact.Controls.Add(Me.UcAddressPanel1)
        Me.tpContact.Controls.Add(Me.txtWeb)
        Me.tpContact.Controls.Add(Me.lblWeb)
        Me.tpContact.Controls.Add(Me.txtFax)
        Me.tpContact.Controls.Add(Me.txtEmail)
        Me.tpContact.Controls.Add(Me.txtAlternatePhone)
        Me.tpContact.Controls.Add(Me.txtPhone)
        Me.tpContact.Controls.Add(Me.Label13)
        Me.tpContact.Controls.Add(Me.Label2)
        Me.tpContact.Controls.Add(Me.lnkDeliveryAddressLength)
        Me.tpContact.Controls.Add(Me.Label23)
        Me.tpContact.Controls.Add(Me.Label22)
        Me.tpContact.Location = New System.Drawing.Point(4, 26)
        Me.tpContact.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpContact.Name = "tpContact"
        Me.tpContact.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpContact.Size = New System.Drawing.Size(931, 547)
        Me.tpContact.TabIndex = 1
        Me.tpContact.Text = "Contact"
        Me.tpContact.UseVisualStyleBackColor = True
        '
        'UcAddressPanel1
        '
        Me.UcAddressPanel1.AddressLine1Visible = False
        Me.UcAddressPanel1.AddressLine2Visible = False
        Me.UcAddressPanel1.AddressLine3Visible = False
        Me.UcAddressPanel1.AddressLine4Visible = False
        Me.UcAddressPanel1.AddressLine5Visible = False
        Me.UcAddressPanel1.AddressTypeVisible = False
        Me.UcAddressPanel1.AutoSize = True
        Me.UcAddressPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcAddressPanel1.BackColor = System.Drawing.Color.Transparent
        Me.UcAddressPanel1.CityVisible = False
        Me.UcAddressPanel1.CountryVisible = False
        Me.UcAddressPanel1.CountyStateVisible = False
        Me.UcAddressPanel1.HouseNameVisible = False
        Me.UcAddressPanel1.Location = New System.Drawing.Point(3, 22)
        Me.UcAddressPanel1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.UcAddressPanel1.Name = "UcAddressPanel1"
        Me.UcAddressPanel1.PostCodeVisible = False
        Me.UcAddressPanel1.SetHouseNameLabel = "House Name:"
        Me.UcAddressPanel1.SetHouseNumberLabel = "House Number:"
        Me.UcAddressPanel1.Size = New System.Drawing.Size(8, 8)
        Me.UcAddressPanel1.TabIndex = 52
        Me.UcAddressPanel1.TimeWithAddressVisible = False
        '
        'txtWeb
        '
        Me.txtWeb.Location = New System.Drawing.Point(136, 486)
        Me.txtWeb.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWeb.MaxLength = 50
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(261, 24)
        Me.txtWeb.TabIndex = 13
        '
        'lblWeb
        '
        Me.lblWeb.AutoSize = True
        Me.lblWeb.Location = New System.Drawing.Point(15, 492)
        Me.lblWeb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(42, 17)
        Me.lblWeb.TabIndex = 51
        Me.lblWeb.Text = "Web:"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(136, 454)
        Me.txtFax.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFax.MaxLength = 250
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(261, 24)
        Me.txtFax.TabIndex = 12
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(136, 421)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtEmail.MaxLength = 250
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(261, 24)
        Me.txtEmail.TabIndex = 11
        '
        'txtAlternatePhone
        '
        Me.txtAlternatePhone.Location = New System.Drawing.Point(136, 388)
        Me.txtAlternatePhone.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAlternatePhone.MaxLength = 250
        Me.txtAlternatePhone.Name = "txtAlternatePhone"
        Me.txtAlternatePhone.Size = New System.Drawing.Size(261, 24)
        Me.txtAlternatePhone.TabIndex = 10
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(136, 357)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPhone.MaxLength = 250
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(261, 24)
        Me.txtPhone.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 459)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 17)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Fax:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 426)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "EMail:"
        '
        'lnkDeliveryAddressLength
        '
        Me.lnkDeliveryAddressLength.AutoSize = True
        Me.lnkDeliveryAddressLength.Location = New System.Drawing.Point(817, 544)
        Me.lnkDeliveryAddressLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkDeliveryAddressLength.Name = "lnkDeliveryAddressLength"
        Me.lnkDeliveryAddressLength.Size = New System.Drawing.Size(198, 17)
        Me.lnkDeliveryAddressLength.TabIndex = 38
        Me.lnkDeliveryAddressLength.TabStop = True
        Me.lnkDeliveryAddressLength.Text = "Define Delivery Address Length"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 394)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 17)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Alternate phone:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 362)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 17)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Phone:"
        '
        'tpAddress
        '
        Me.tpAddress.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAddress.Controls.Add(Me.dgvAddress)
        Me.tpAddress.Controls.Add(Me.btnNewAddress)
        Me.tpAddress.Controls.Add(Me.btnSelectAddress)
        Me.tpAddress.Location = New System.Drawing.Point(4, 26)
        Me.tpAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpAddress.Name = "tpAddress"
        Me.tpAddress.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpAddress.Size = New System.Drawing.Size(931, 547)
        Me.tpAddress.TabIndex = 6
        Me.tpAddress.Text = "Address"
        Me.tpAddress.UseVisualStyleBackColor = True
        '
        'dgvAddress
        '
        Me.dgvAddress.AllowUserToAddRows = False
        Me.dgvAddress.AllowUserToDeleteRows = False
        Me.dgvAddress.AllowUserToResizeColumns = False
        Me.dgvAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddress.Location = New System.Drawing.Point(-1, 8)
        Me.dgvAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvAddress.MultiSelect = False
        Me.dgvAddress.Name = "dgvAddress"
        Me.dgvAddress.RowHeadersWidth = 22
        Me.dgvAddress.Size = New System.Drawing.Size(793, 506)
        Me.dgvAddress.TabIndex = 3
        '
        'btnNewAddress
        '
        Me.btnNewAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewAddress.BackgroundImage = CType(resources.GetObject("btnNewAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnNewAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewAddress.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewAddress.Location = New System.Drawing.Point(800, 8)
        Me.btnNewAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnNewAddress.Name = "btnNewAddress"
        Me.btnNewAddress.Size = New System.Drawing.Size(120, 50)
        Me.btnNewAddress.TabIndex = 4
        Me.btnNewAddress.Text = "New "
        Me.btnNewAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectAddress
        '
        Me.btnSelectAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAddress.BackgroundImage = CType(resources.GetObject("btnSelectAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAddress.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectAddress.Location = New System.Drawing.Point(800, 64)
        Me.btnSelectAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSelectAddress.Name = "btnSelectAddress"
        Me.btnSelectAddress.Size = New System.Drawing.Size(120, 50)
        Me.btnSelectAddress.TabIndex = 5
        Me.btnSelectAddress.Text = "Select"
        Me.btnSelectAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpAdvance
        '
        Me.tpAdvance.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAdvance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAdvance.Controls.Add(Me.lblUtilityURL)
        Me.tpAdvance.Controls.Add(Me.txtUtilityURL)
        Me.tpAdvance.Controls.Add(Me.chkUseSiteDetailsOnPO)
        Me.tpAdvance.Controls.Add(Me.lblUseSiteDetailsOnPO)
        Me.tpAdvance.Controls.Add(Me.txtTextOnInvoice)
        Me.tpAdvance.Controls.Add(Me.lblTextOnInvoice)
        Me.tpAdvance.Controls.Add(Me.chkTextToAppearOnInvoice)
        Me.tpAdvance.Controls.Add(Me.lblTextToAppearOnInvoice)
        Me.tpAdvance.Controls.Add(Me.txtNameOnInvoice)
        Me.tpAdvance.Controls.Add(Me.lblNameOnInvoice)
        Me.tpAdvance.Controls.Add(Me.chkStockTakeMandetory)
        Me.tpAdvance.Controls.Add(Me.Label41)
        Me.tpAdvance.Controls.Add(Me.txtGenericSiteCode)
        Me.tpAdvance.Controls.Add(Me.Label58)
        Me.tpAdvance.Controls.Add(Me.txtVatRegNo)
        Me.tpAdvance.Controls.Add(Me.Label57)
        Me.tpAdvance.Controls.Add(Me.txtFirewallIPAddress)
        Me.tpAdvance.Controls.Add(Me.txtSquareFoot)
        Me.tpAdvance.Controls.Add(Me.chkAllowHOTransfer)
        Me.tpAdvance.Controls.Add(Me.chkbVirtualWarehouse)
        Me.tpAdvance.Controls.Add(Me.chkRefreshDataAfterSale)
        Me.tpAdvance.Controls.Add(Me.cmbEBusinessDespatchNoteFormat)
        Me.tpAdvance.Controls.Add(Me.cmbEBusinessInvoiceFormat)
        Me.tpAdvance.Controls.Add(Me.cmbDespatchNoteFormat)
        Me.tpAdvance.Controls.Add(Me.cmbReceiptFormat)
        Me.tpAdvance.Controls.Add(Me.cmbInvoiceFormat)
        Me.tpAdvance.Controls.Add(Me.Label28)
        Me.tpAdvance.Controls.Add(Me.Label27)
        Me.tpAdvance.Controls.Add(Me.Label26)
        Me.tpAdvance.Controls.Add(Me.Label25)
        Me.tpAdvance.Controls.Add(Me.Label24)
        Me.tpAdvance.Controls.Add(Me.Label19)
        Me.tpAdvance.Controls.Add(Me.Label18)
        Me.tpAdvance.Controls.Add(Me.Label15)
        Me.tpAdvance.Controls.Add(Me.Label14)
        Me.tpAdvance.Controls.Add(Me.lblCountry)
        Me.tpAdvance.Location = New System.Drawing.Point(4, 26)
        Me.tpAdvance.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpAdvance.Name = "tpAdvance"
        Me.tpAdvance.Size = New System.Drawing.Size(931, 547)
        Me.tpAdvance.TabIndex = 2
        Me.tpAdvance.Text = "Advanced"
        Me.tpAdvance.UseVisualStyleBackColor = True
        '
        'chkUseSiteDetailsOnPO
        '
        Me.chkUseSiteDetailsOnPO.Location = New System.Drawing.Point(297, 469)
        Me.chkUseSiteDetailsOnPO.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkUseSiteDetailsOnPO.Name = "chkUseSiteDetailsOnPO"
        Me.chkUseSiteDetailsOnPO.Size = New System.Drawing.Size(76, 22)
        Me.chkUseSiteDetailsOnPO.TabIndex = 83
        Me.chkUseSiteDetailsOnPO.UseVisualStyleBackColor = True
        '
        'lblUseSiteDetailsOnPO
        '
        Me.lblUseSiteDetailsOnPO.AutoSize = True
        Me.lblUseSiteDetailsOnPO.Location = New System.Drawing.Point(13, 471)
        Me.lblUseSiteDetailsOnPO.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUseSiteDetailsOnPO.Name = "lblUseSiteDetailsOnPO"
        Me.lblUseSiteDetailsOnPO.Size = New System.Drawing.Size(203, 17)
        Me.lblUseSiteDetailsOnPO.TabIndex = 84
        Me.lblUseSiteDetailsOnPO.Text = "Use site name && address on PO:"
        '
        'txtTextOnInvoice
        '
        Me.txtTextOnInvoice.Enabled = False
        Me.txtTextOnInvoice.Location = New System.Drawing.Point(652, 99)
        Me.txtTextOnInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTextOnInvoice.MaxLength = 30
        Me.txtTextOnInvoice.Multiline = True
        Me.txtTextOnInvoice.Name = "txtTextOnInvoice"
        Me.txtTextOnInvoice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextOnInvoice.Size = New System.Drawing.Size(261, 58)
        Me.txtTextOnInvoice.TabIndex = 16
        '
        'lblTextOnInvoice
        '
        Me.lblTextOnInvoice.AutoSize = True
        Me.lblTextOnInvoice.Location = New System.Drawing.Point(463, 107)
        Me.lblTextOnInvoice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTextOnInvoice.Name = "lblTextOnInvoice"
        Me.lblTextOnInvoice.Size = New System.Drawing.Size(109, 17)
        Me.lblTextOnInvoice.TabIndex = 82
        Me.lblTextOnInvoice.Text = "Text on Invoice:"
        '
        'chkTextToAppearOnInvoice
        '
        Me.chkTextToAppearOnInvoice.Location = New System.Drawing.Point(652, 72)
        Me.chkTextToAppearOnInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkTextToAppearOnInvoice.Name = "chkTextToAppearOnInvoice"
        Me.chkTextToAppearOnInvoice.Size = New System.Drawing.Size(76, 22)
        Me.chkTextToAppearOnInvoice.TabIndex = 15
        Me.chkTextToAppearOnInvoice.UseVisualStyleBackColor = True
        '
        'lblTextToAppearOnInvoice
        '
        Me.lblTextToAppearOnInvoice.AutoSize = True
        Me.lblTextToAppearOnInvoice.Location = New System.Drawing.Point(463, 72)
        Me.lblTextToAppearOnInvoice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTextToAppearOnInvoice.Name = "lblTextToAppearOnInvoice"
        Me.lblTextToAppearOnInvoice.Size = New System.Drawing.Size(172, 17)
        Me.lblTextToAppearOnInvoice.TabIndex = 80
        Me.lblTextToAppearOnInvoice.Text = "Text to appear on Invoice:"
        '
        'txtNameOnInvoice
        '
        Me.txtNameOnInvoice.Location = New System.Drawing.Point(652, 34)
        Me.txtNameOnInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNameOnInvoice.MaxLength = 50
        Me.txtNameOnInvoice.Name = "txtNameOnInvoice"
        Me.txtNameOnInvoice.Size = New System.Drawing.Size(261, 24)
        Me.txtNameOnInvoice.TabIndex = 14
        '
        'lblNameOnInvoice
        '
        Me.lblNameOnInvoice.AutoSize = True
        Me.lblNameOnInvoice.Location = New System.Drawing.Point(463, 39)
        Me.lblNameOnInvoice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNameOnInvoice.Name = "lblNameOnInvoice"
        Me.lblNameOnInvoice.Size = New System.Drawing.Size(118, 17)
        Me.lblNameOnInvoice.TabIndex = 79
        Me.lblNameOnInvoice.Text = "Name On Invoice:"
        '
        'chkStockTakeMandetory
        '
        Me.chkStockTakeMandetory.Location = New System.Drawing.Point(297, 439)
        Me.chkStockTakeMandetory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkStockTakeMandetory.Name = "chkStockTakeMandetory"
        Me.chkStockTakeMandetory.Size = New System.Drawing.Size(76, 22)
        Me.chkStockTakeMandetory.TabIndex = 13
        Me.chkStockTakeMandetory.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 441)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(151, 17)
        Me.Label41.TabIndex = 77
        Me.Label41.Text = "Stock Take Mandatory:"
        '
        'txtGenericSiteCode
        '
        Me.txtGenericSiteCode.Enabled = False
        Me.txtGenericSiteCode.Location = New System.Drawing.Point(297, 339)
        Me.txtGenericSiteCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtGenericSiteCode.MaxLength = 20
        Me.txtGenericSiteCode.Name = "txtGenericSiteCode"
        Me.txtGenericSiteCode.Size = New System.Drawing.Size(148, 24)
        Me.txtGenericSiteCode.TabIndex = 10
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(13, 344)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(116, 17)
        Me.Label58.TabIndex = 75
        Me.Label58.Text = "Generic site code:"
        '
        'txtVatRegNo
        '
        Me.txtVatRegNo.Location = New System.Drawing.Point(297, 404)
        Me.txtVatRegNo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVatRegNo.MaxLength = 20
        Me.txtVatRegNo.Name = "txtVatRegNo"
        Me.txtVatRegNo.Size = New System.Drawing.Size(148, 24)
        Me.txtVatRegNo.TabIndex = 12
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(13, 409)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(161, 17)
        Me.Label57.TabIndex = 73
        Me.Label57.Text = "VAT registration number:"
        '
        'txtFirewallIPAddress
        '
        Me.txtFirewallIPAddress.Location = New System.Drawing.Point(297, 243)
        Me.txtFirewallIPAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFirewallIPAddress.MaxLength = 20
        Me.txtFirewallIPAddress.Name = "txtFirewallIPAddress"
        Me.txtFirewallIPAddress.Size = New System.Drawing.Size(148, 24)
        Me.txtFirewallIPAddress.TabIndex = 7
        '
        'txtSquareFoot
        '
        Me.txtSquareFoot.Location = New System.Drawing.Point(297, 208)
        Me.txtSquareFoot.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSquareFoot.MaxLength = 20
        Me.txtSquareFoot.Name = "txtSquareFoot"
        Me.txtSquareFoot.Size = New System.Drawing.Size(148, 24)
        Me.txtSquareFoot.TabIndex = 6
        '
        'chkAllowHOTransfer
        '
        Me.chkAllowHOTransfer.Location = New System.Drawing.Point(297, 375)
        Me.chkAllowHOTransfer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkAllowHOTransfer.Name = "chkAllowHOTransfer"
        Me.chkAllowHOTransfer.Size = New System.Drawing.Size(76, 22)
        Me.chkAllowHOTransfer.TabIndex = 11
        Me.chkAllowHOTransfer.UseVisualStyleBackColor = True
        '
        'chkbVirtualWarehouse
        '
        Me.chkbVirtualWarehouse.Location = New System.Drawing.Point(297, 309)
        Me.chkbVirtualWarehouse.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkbVirtualWarehouse.Name = "chkbVirtualWarehouse"
        Me.chkbVirtualWarehouse.Size = New System.Drawing.Size(76, 22)
        Me.chkbVirtualWarehouse.TabIndex = 9
        Me.chkbVirtualWarehouse.UseVisualStyleBackColor = True
        '
        'chkRefreshDataAfterSale
        '
        Me.chkRefreshDataAfterSale.Location = New System.Drawing.Point(297, 279)
        Me.chkRefreshDataAfterSale.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkRefreshDataAfterSale.Name = "chkRefreshDataAfterSale"
        Me.chkRefreshDataAfterSale.Size = New System.Drawing.Size(76, 22)
        Me.chkRefreshDataAfterSale.TabIndex = 8
        Me.chkRefreshDataAfterSale.UseVisualStyleBackColor = True
        '
        'cmbEBusinessDespatchNoteFormat
        '
        Me.cmbEBusinessDespatchNoteFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEBusinessDespatchNoteFormat.Location = New System.Drawing.Point(297, 173)
        Me.cmbEBusinessDespatchNoteFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbEBusinessDespatchNoteFormat.Name = "cmbEBusinessDespatchNoteFormat"
        Me.cmbEBusinessDespatchNoteFormat.Size = New System.Drawing.Size(148, 25)
        Me.cmbEBusinessDespatchNoteFormat.TabIndex = 5
        '
        'cmbEBusinessInvoiceFormat
        '
        Me.cmbEBusinessInvoiceFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEBusinessInvoiceFormat.Location = New System.Drawing.Point(297, 137)
        Me.cmbEBusinessInvoiceFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbEBusinessInvoiceFormat.Name = "cmbEBusinessInvoiceFormat"
        Me.cmbEBusinessInvoiceFormat.Size = New System.Drawing.Size(148, 25)
        Me.cmbEBusinessInvoiceFormat.TabIndex = 4
        '
        'cmbDespatchNoteFormat
        '
        Me.cmbDespatchNoteFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDespatchNoteFormat.Location = New System.Drawing.Point(297, 102)
        Me.cmbDespatchNoteFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDespatchNoteFormat.Name = "cmbDespatchNoteFormat"
        Me.cmbDespatchNoteFormat.Size = New System.Drawing.Size(148, 25)
        Me.cmbDespatchNoteFormat.TabIndex = 3
        '
        'cmbReceiptFormat
        '
        Me.cmbReceiptFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceiptFormat.Location = New System.Drawing.Point(297, 67)
        Me.cmbReceiptFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbReceiptFormat.Name = "cmbReceiptFormat"
        Me.cmbReceiptFormat.Size = New System.Drawing.Size(148, 25)
        Me.cmbReceiptFormat.TabIndex = 2
        '
        'cmbInvoiceFormat
        '
        Me.cmbInvoiceFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceFormat.Location = New System.Drawing.Point(297, 34)
        Me.cmbInvoiceFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbInvoiceFormat.Name = "cmbInvoiceFormat"
        Me.cmbInvoiceFormat.Size = New System.Drawing.Size(148, 25)
        Me.cmbInvoiceFormat.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 378)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(237, 17)
        Me.Label28.TabIndex = 62
        Me.Label28.Text = "Allow head office stock transfers only:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 311)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(76, 17)
        Me.Label27.TabIndex = 61
        Me.Label27.Text = "Virtual Site:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 281)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(153, 17)
        Me.Label26.TabIndex = 60
        Me.Label26.Text = "Refresh Data After Sale:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 248)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(122, 17)
        Me.Label25.TabIndex = 59
        Me.Label25.Text = "Firewall IP address:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 213)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(89, 17)
        Me.Label24.TabIndex = 58
        Me.Label24.Text = "Square foot: "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(13, 178)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(217, 17)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "e-Business despatch note format: "
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 143)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(171, 17)
        Me.Label18.TabIndex = 56
        Me.Label18.Text = "e-Business invoice format: "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 107)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 17)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "Despatch note format:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 72)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 17)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "Receipt format:"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(13, 39)
        Me.lblCountry.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(102, 17)
        Me.lblCountry.TabIndex = 53
        Me.lblCountry.Text = "Invoice format:"
        '
        'tpLocation
        '
        Me.tpLocation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpLocation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpLocation.Controls.Add(Me.dgvLocationResults)
        Me.tpLocation.Location = New System.Drawing.Point(4, 26)
        Me.tpLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpLocation.Name = "tpLocation"
        Me.tpLocation.Size = New System.Drawing.Size(931, 547)
        Me.tpLocation.TabIndex = 4
        Me.tpLocation.Text = "Location"
        Me.tpLocation.UseVisualStyleBackColor = True
        '
        'dgvLocationResults
        '
        Me.dgvLocationResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLocationResults.Location = New System.Drawing.Point(4, 18)
        Me.dgvLocationResults.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvLocationResults.Name = "dgvLocationResults"
        Me.dgvLocationResults.RowHeadersWidth = 22
        Me.dgvLocationResults.Size = New System.Drawing.Size(920, 475)
        Me.dgvLocationResults.TabIndex = 1
        '
        'tpChannel
        '
        Me.tpChannel.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpChannel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpChannel.Controls.Add(Me.dgvChannelResults)
        Me.tpChannel.Location = New System.Drawing.Point(4, 26)
        Me.tpChannel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpChannel.Name = "tpChannel"
        Me.tpChannel.Size = New System.Drawing.Size(931, 547)
        Me.tpChannel.TabIndex = 5
        Me.tpChannel.Text = "Channel"
        Me.tpChannel.UseVisualStyleBackColor = True
        '
        'dgvChannelResults
        '
        Me.dgvChannelResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChannelResults.Location = New System.Drawing.Point(24, 26)
        Me.dgvChannelResults.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvChannelResults.Name = "dgvChannelResults"
        Me.dgvChannelResults.RowHeadersWidth = 22
        Me.dgvChannelResults.Size = New System.Drawing.Size(880, 471)
        Me.dgvChannelResults.TabIndex = 10
        '
        'tpExternalServices
        '
        Me.tpExternalServices.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpExternalServices.Controls.Add(Me.dgvIntegrationTypes)
        Me.tpExternalServices.Controls.Add(Me.btnNewIntgType)
        Me.tpExternalServices.Controls.Add(Me.btnSelectIntgType)
        Me.tpExternalServices.Location = New System.Drawing.Point(4, 26)
        Me.tpExternalServices.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpExternalServices.Name = "tpExternalServices"
        Me.tpExternalServices.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpExternalServices.Size = New System.Drawing.Size(931, 547)
        Me.tpExternalServices.TabIndex = 7
        Me.tpExternalServices.Text = "External Services"
        Me.tpExternalServices.UseVisualStyleBackColor = True
        '
        'dgvIntegrationTypes
        '
        Me.dgvIntegrationTypes.AllowUserToAddRows = False
        Me.dgvIntegrationTypes.AllowUserToDeleteRows = False
        Me.dgvIntegrationTypes.AllowUserToResizeColumns = False
        Me.dgvIntegrationTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIntegrationTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIntegrationTypes.Location = New System.Drawing.Point(4, 7)
        Me.dgvIntegrationTypes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvIntegrationTypes.MultiSelect = False
        Me.dgvIntegrationTypes.Name = "dgvIntegrationTypes"
        Me.dgvIntegrationTypes.RowHeadersWidth = 22
        Me.dgvIntegrationTypes.Size = New System.Drawing.Size(793, 506)
        Me.dgvIntegrationTypes.TabIndex = 6
        '
        'btnNewIntgType
        '
        Me.btnNewIntgType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewIntgType.BackgroundImage = CType(resources.GetObject("btnNewIntgType.BackgroundImage"), System.Drawing.Image)
        Me.btnNewIntgType.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewIntgType.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewIntgType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewIntgType.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewIntgType.Location = New System.Drawing.Point(805, 7)
        Me.btnNewIntgType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnNewIntgType.Name = "btnNewIntgType"
        Me.btnNewIntgType.Size = New System.Drawing.Size(120, 50)
        Me.btnNewIntgType.TabIndex = 7
        Me.btnNewIntgType.Text = "New "
        Me.btnNewIntgType.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectIntgType
        '
        Me.btnSelectIntgType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectIntgType.BackgroundImage = CType(resources.GetObject("btnSelectIntgType.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectIntgType.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectIntgType.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectIntgType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectIntgType.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectIntgType.Location = New System.Drawing.Point(805, 63)
        Me.btnSelectIntgType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSelectIntgType.Name = "btnSelectIntgType"
        Me.btnSelectIntgType.Size = New System.Drawing.Size(120, 50)
        Me.btnSelectIntgType.TabIndex = 8
        Me.btnSelectIntgType.Text = "Select"
        Me.btnSelectIntgType.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpReports
        '
        Me.tpReports.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpReports.Controls.Add(Me.Label20)
        Me.tpReports.Controls.Add(Me.Label17)
        Me.tpReports.Controls.Add(Me.dgvReportsHeader)
        Me.tpReports.Controls.Add(Me.dgvReports)
        Me.tpReports.Location = New System.Drawing.Point(4, 26)
        Me.tpReports.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpReports.Name = "tpReports"
        Me.tpReports.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpReports.Size = New System.Drawing.Size(931, 547)
        Me.tpReports.TabIndex = 8
        Me.tpReports.Text = "Document"
        Me.tpReports.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 9)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(134, 17)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Site Level Document"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 188)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(161, 17)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Channel Level Document"
        '
        'dgvReportsHeader
        '
        Me.dgvReportsHeader.AllowUserToAddRows = False
        Me.dgvReportsHeader.AllowUserToDeleteRows = False
        Me.dgvReportsHeader.AllowUserToOrderColumns = True
        Me.dgvReportsHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReportsHeader.Location = New System.Drawing.Point(4, 29)
        Me.dgvReportsHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvReportsHeader.Name = "dgvReportsHeader"
        Me.dgvReportsHeader.RowHeadersWidth = 20
        Me.dgvReportsHeader.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvReportsHeader.Size = New System.Drawing.Size(916, 153)
        Me.dgvReportsHeader.TabIndex = 1
        '
        'dgvReports
        '
        Me.dgvReports.AllowUserToAddRows = False
        Me.dgvReports.AllowUserToDeleteRows = False
        Me.dgvReports.AllowUserToOrderColumns = True
        Me.dgvReports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReports.Location = New System.Drawing.Point(7, 209)
        Me.dgvReports.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvReports.Name = "dgvReports"
        Me.dgvReports.RowHeadersWidth = 20
        Me.dgvReports.Size = New System.Drawing.Size(912, 301)
        Me.dgvReports.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.btnNew)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(13, 590)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(939, 65)
        Me.pnlBottom.TabIndex = 4
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Image = WinResourceFile.ss_sub_delete
        Me.btnDelete.Location = New System.Drawing.Point(685, 8)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 50)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(8, 7)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(120, 50)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(813, 8)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(557, 8)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 50)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(939, 1)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'DsCommon1
        '
        Me.DsCommon1.DataSetName = "dsCommon"
        Me.DsCommon1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'txtUtilityURL
        '
        Me.txtUtilityURL.Location = New System.Drawing.Point(652, 173)
        Me.txtUtilityURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUtilityURL.MaxLength = 50
        Me.txtUtilityURL.Name = "txtUtilityURL"
        Me.txtUtilityURL.Size = New System.Drawing.Size(261, 24)
        Me.txtUtilityURL.TabIndex = 85
        '
        'lblUtilityURL
        '
        Me.lblUtilityURL.AutoSize = True
        Me.lblUtilityURL.Location = New System.Drawing.Point(463, 176)
        Me.lblUtilityURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUtilityURL.Name = "lblUtilityURL"
        Me.lblUtilityURL.Size = New System.Drawing.Size(75, 17)
        Me.lblUtilityURL.TabIndex = 86
        Me.lblUtilityURL.Text = "Utility URL:"
        '
        'frmSiteSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 668)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "frmSiteSetup"
        Me.Padding = New System.Windows.Forms.Padding(13, 13, 13, 13)
        Me.Text = "site"
        Me.pnlMain.ResumeLayout(False)
        Me.tcSite.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.pnlLoanLocation.ResumeLayout(False)
        CType(Me.imgLogoImageBasic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaultLocation.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tpContact.ResumeLayout(False)
        Me.tpContact.PerformLayout()
        Me.tpAddress.ResumeLayout(False)
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvance.ResumeLayout(False)
        Me.tpAdvance.PerformLayout()
        Me.tpLocation.ResumeLayout(False)
        CType(Me.dgvLocationResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpChannel.ResumeLayout(False)
        CType(Me.dgvChannelResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExternalServices.ResumeLayout(False)
        CType(Me.dgvIntegrationTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReports.ResumeLayout(False)
        Me.tpReports.PerformLayout()
        CType(Me.dgvReportsHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub 
End Class
