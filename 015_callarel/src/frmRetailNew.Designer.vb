Partial Class frmRetailNew
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetailNew))
        Me.tsmiDistribution = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCallCentre = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiB2B = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExternalCallCentre = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFulfilment = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInternet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnLayaway = New System.Windows.Forms.Button
        Me.btnRetrieveLayaway = New System.Windows.Forms.Button
        Me.dgvLayaway = New System.Windows.Forms.DataGrid
        Me.btnSelectLayaway = New System.Windows.Forms.Button
        Me.btnCancelLayaway = New System.Windows.Forms.Button
        Me.ToolTipForControls = New System.Windows.Forms.ToolTip()
        Me.nbarAdvanced = New Guifreaks.NavigationBar.NaviBar
        Me.nvbndEditProduct = New Guifreaks.NavigationBar.NaviBand
        Me.flpEditProduct = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnDecrease = New System.Windows.Forms.Button
        Me.txtEditQty = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnIncrease = New System.Windows.Forms.Button
        Me.lblCurrentProductCode = New System.Windows.Forms.Label
        Me.ngrPrice = New Guifreaks.NavigationBar.NaviGroup
        Me.flpPrice = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlInclusiveVAT = New System.Windows.Forms.Panel
        Me.chkVat = New System.Windows.Forms.CheckBox
        Me.pnlPrice = New System.Windows.Forms.Panel
        Me.btnAllowEditPrice = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtEditPrice = New callarel.CurrencyTextBox
        Me.pnlDiscount = New System.Windows.Forms.Panel
        Me.txtPriceKitfundDiscount = New callarel.CurrencyTextBox
        Me.lblPriceKitfundDiscount = New System.Windows.Forms.Label
        Me.btnAllowEditDiscount = New System.Windows.Forms.Button
        Me.txtEditDiscount = New callarel.CurrencyTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.pnlPriceTotal = New System.Windows.Forms.Panel
        Me.txtEditTotal = New callarel.CurrencyTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlPriceFotter = New System.Windows.Forms.Panel
        Me.btnApplyPrice = New System.Windows.Forms.Button
        Me.btnAllowEditCost = New System.Windows.Forms.Button
        Me.ngrCashBack = New Guifreaks.NavigationBar.NaviGroup
        Me.flpCashBack = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlCashBack = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtEditCashBack = New callarel.CurrencyTextBox
        Me.pnlPaymentTerms = New System.Windows.Forms.Panel
        Me.dgvCBPaymentTerm = New System.Windows.Forms.DataGridView
        Me.colProductCategory = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPaymentTerm = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.pnlCBFotter = New System.Windows.Forms.Panel
        Me.btnApplyCB = New System.Windows.Forms.Button
        Me.btnAllowEditCashBack = New System.Windows.Forms.Button
        Me.ngrCost = New Guifreaks.NavigationBar.NaviGroup
        Me.flpCost = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlCost = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEditAvgCost = New callarel.CurrencyTextBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.btnAllowEditAvgCost = New System.Windows.Forms.Button
        Me.btnApplyAvgCost = New System.Windows.Forms.Button
        Me.ngrMRC = New Guifreaks.NavigationBar.NaviGroup
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.LabelMRC = New System.Windows.Forms.Label
        Me.txtMRC = New callarel.CurrencyTextBox
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.ButtonMRC = New System.Windows.Forms.Button
        Me.nvbndDeals = New Guifreaks.NavigationBar.NaviBand
        Me.pnlDeals = New System.Windows.Forms.Panel
        Me.dgvDeals = New System.Windows.Forms.DataGridView
        Me.pnlMore = New System.Windows.Forms.Panel
        Me.lnkMoreDeals = New System.Windows.Forms.LinkLabel
        Me.nvbndNotes = New Guifreaks.NavigationBar.NaviBand
        Me.flpNotes = New System.Windows.Forms.FlowLayoutPanel
        Me.ngrpInvoice = New Guifreaks.NavigationBar.NaviGroup
        Me.gbxNote = New System.Windows.Forms.GroupBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.nvgrpInternal = New Guifreaks.NavigationBar.NaviGroup
        Me.grBoxInternalNote = New System.Windows.Forms.GroupBox
        Me.txtInternalNote = New System.Windows.Forms.TextBox
        Me.nvgrpShort = New Guifreaks.NavigationBar.NaviGroup
        Me.gbxShortNote = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.txtShortNote = New System.Windows.Forms.TextBox
        Me.nvgrpwarranty = New Guifreaks.NavigationBar.NaviGroup
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtWarrantyNote = New System.Windows.Forms.TextBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.btnSaveNotes = New System.Windows.Forms.Button
        Me.nvbndKitFund = New Guifreaks.NavigationBar.NaviBand
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lblKitFundAount = New System.Windows.Forms.Label
        Me.txtKitfundAmount = New callarel.CurrencyTextBox
        Me.btnApplyKitfund = New System.Windows.Forms.Button
        Me.lnkKitfundBalance = New System.Windows.Forms.LinkLabel
        Me.lblKitFundBalance = New System.Windows.Forms.Label
        Me.nvbndPrintOptions = New Guifreaks.NavigationBar.NaviBand
        Me.flpPrintOptions = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.chkMarketingAllowed = New System.Windows.Forms.CheckBox
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlSelectWelcomeLetter = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.dgvWelcomeLetter = New System.Windows.Forms.DataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlReceipt = New System.Windows.Forms.Panel
        Me.txtNoOfReceipt = New System.Windows.Forms.TextBox
        Me.chkPrintReceipt = New System.Windows.Forms.CheckBox
        Me.pnlInvoice = New System.Windows.Forms.Panel
        Me.txtNoOfInvoice = New System.Windows.Forms.TextBox
        Me.chkPrintInvoice = New System.Windows.Forms.CheckBox
        Me.pnlConnection = New System.Windows.Forms.Panel
        Me.txtNoOfConnection = New System.Windows.Forms.TextBox
        Me.chkPrintConnection = New System.Windows.Forms.CheckBox
        Me.pnlCashBackVoucher = New System.Windows.Forms.Panel
        Me.txtNoOfCashBackVoucher = New System.Windows.Forms.TextBox
        Me.chkPrintCashBackVoucher = New System.Windows.Forms.CheckBox
        Me.pnlInsuranceApplication = New System.Windows.Forms.Panel
        Me.txtNoOfInsuranceApp = New System.Windows.Forms.TextBox
        Me.chkPrintInsuranceApplication = New System.Windows.Forms.CheckBox
        Me.pnlETopupVoucher = New System.Windows.Forms.Panel
        Me.chkETopupVoucher = New System.Windows.Forms.CheckBox
        Me.txtNoOfETopupVoucher = New System.Windows.Forms.TextBox
        Me.pnlLabel = New System.Windows.Forms.Panel
        Me.txtNoOfLabels = New System.Windows.Forms.TextBox
        Me.chkPrintLabel = New System.Windows.Forms.CheckBox
        Me.pnlPrintWelcomeLetter = New System.Windows.Forms.Panel
        Me.txtNoOfLetters = New System.Windows.Forms.TextBox
        Me.chkPrintWelcomeLetter = New System.Windows.Forms.CheckBox
        Me.pnlEmailInvoice = New System.Windows.Forms.Panel
        Me.chkPrintEmailInvoice = New System.Windows.Forms.CheckBox
        Me.pnlEmailReceipt = New System.Windows.Forms.Panel
        Me.chkEmailReciept = New System.Windows.Forms.CheckBox
        Me.pnlEmailWelcomeLetter = New System.Windows.Forms.Panel
        Me.chkEmailWelcomeLetter = New System.Windows.Forms.CheckBox
        Me.pnlEmailContractAgreement = New System.Windows.Forms.Panel
        Me.chkEmailContractAgreement = New System.Windows.Forms.CheckBox
        Me.PnlVoucherPrint = New System.Windows.Forms.Panel
        Me.chkboxVoucherPrint = New System.Windows.Forms.CheckBox
        Me.nvbndVoucher = New Guifreaks.NavigationBar.NaviBand
        Me.dvgVoucherMePanel = New System.Windows.Forms.DataGridView
        Me.Reference = New System.Windows.Forms.DataGridViewLinkColumn
        Me.Status = New System.Windows.Forms.DataGridViewButtonColumn
        Me.nvbndQuickLinks = New Guifreaks.NavigationBar.NaviBand
        Me.pnlQuickLinks = New System.Windows.Forms.Panel
        Me.dgvQuickLinks = New System.Windows.Forms.DataGridView
        Me.nvbndLoyalty = New Guifreaks.NavigationBar.NaviBand
        Me.flpLoyalty = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlLoyaltyNotes = New System.Windows.Forms.Panel
        Me.lblLoyaltyNotes = New System.Windows.Forms.Label
        Me.pnlPromotions = New System.Windows.Forms.Panel
        Me.dgvPromotions = New System.Windows.Forms.DataGridView
        Me.Label27 = New System.Windows.Forms.Label
        Me.pnlLoyaltyPromotions = New System.Windows.Forms.Panel
        Me.dgvLoyaltyPromotions = New System.Windows.Forms.DataGridView
        Me.Label28 = New System.Windows.Forms.Label
        Me.nvbndLayaway = New Guifreaks.NavigationBar.NaviBand
        Me.flpLayaway = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlLayaway = New System.Windows.Forms.Panel
        Me.btnLayaway1 = New System.Windows.Forms.Button
        Me.pnlReceiveLayaway = New System.Windows.Forms.Panel
        Me.btnReceiveLayaway = New System.Windows.Forms.Button
        Me.pnlLAGrid = New System.Windows.Forms.Panel
        Me.dgvLayaway2 = New System.Windows.Forms.DataGridView
        Me.pnlLAFotter = New System.Windows.Forms.Panel
        Me.btnCancelLayaway1 = New System.Windows.Forms.Button
        Me.btnApplyLayaway = New System.Windows.Forms.Button
        Me.nvbndDeliveryOptions = New Guifreaks.NavigationBar.NaviBand
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtDespatchRef = New System.Windows.Forms.LinkLabel
        Me.txtTrackingNo = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.dtpDespatchDate = New System.Windows.Forms.DateTimePicker
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblDelMethod = New System.Windows.Forms.Label
        Me.cmbDeliveryMethod = New System.Windows.Forms.ComboBox
        Me.nvbndAddress = New Guifreaks.NavigationBar.NaviBand
        Me.flpAddress = New System.Windows.Forms.FlowLayoutPanel
        Me.ngrInvoiceAddress = New Guifreaks.NavigationBar.NaviGroup
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox
        Me.cmbInvoiceAddress = New System.Windows.Forms.ComboBox
        Me.ngrDeliveryAddress = New Guifreaks.NavigationBar.NaviGroup
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox
        Me.cmbDeliveryAddress = New System.Windows.Forms.ComboBox
        Me.btnProductBrowse = New System.Windows.Forms.Button
        Me.btnReceiveBuyback = New System.Windows.Forms.Button
        Me.btnComplete = New System.Windows.Forms.Button
        Me.lnklblCustomerHistory = New System.Windows.Forms.LinkLabel
        Me.lnklblCustomer = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlProduct = New Calritro.View.Common.Calritro.Components.CustomPannel
        Me.chkNetworkConfirmation = New System.Windows.Forms.CheckBox
        Me.tsConnectionButtons = New System.Windows.Forms.ToolStrip
        Me.tsbtnConnection = New System.Windows.Forms.ToolStripSplitButton
        Me.tsMenuBtnAddConnection = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMenuBtnEditConnection = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMenuBtnDeleteConnection = New System.Windows.Forms.ToolStripMenuItem
        Me.txtProductScan = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlSaleDetail = New System.Windows.Forms.Panel
        Me.dgvProducts = New System.Windows.Forms.DataGridView
        Me.pnlSaleFooter = New System.Windows.Forms.Panel
        Me.cpnlFotter = New Calritro.View.Common.Calritro.Components.CustomPannel
        Me.flpFotterButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.flpFotter = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlGP = New System.Windows.Forms.Panel
        Me.lblGP = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlTotCashBack = New System.Windows.Forms.Panel
        Me.lblTotCashBack = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlStaffCommission = New System.Windows.Forms.Panel
        Me.lnkStaffCommission = New System.Windows.Forms.LinkLabel
        Me.cpnlTotals = New Calritro.View.Common.Calritro.Components.CustomPannel
        Me.flpSummaryInformation = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlNoProducts = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNoProducts = New System.Windows.Forms.TextBox
        Me.pnlNoItems = New System.Windows.Forms.Panel
        Me.txtNoItems = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlSumPrice = New System.Windows.Forms.Panel
        Me.txtMainPrice = New callarel.CurrencyTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlSumDiscount = New System.Windows.Forms.Panel
        Me.txtMainDiscount = New callarel.CurrencyTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlVAT = New System.Windows.Forms.Panel
        Me.txtMainVAT = New callarel.CurrencyTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.pnlTotal = New System.Windows.Forms.Panel
        Me.txtMainTotal = New callarel.CurrencyTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlSaleHeader = New System.Windows.Forms.Panel
        Me.tsMenu = New System.Windows.Forms.ToolStrip
        Me.tsbtnPrevious = New System.Windows.Forms.ToolStripButton
        Me.tsbtnNew = New System.Windows.Forms.ToolStripButton
        Me.tsbtnOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbtnCustomer = New System.Windows.Forms.ToolStripButton
        Me.tsbtnSalePerson = New System.Windows.Forms.ToolStripButton
        Me.cpnlCustomer = New Calritro.View.Common.Calritro.Components.CustomPannel
        Me.pnlFulfillmentSite = New System.Windows.Forms.Panel
        Me.lblFulfillmentSite = New System.Windows.Forms.Label
        Me.cboFulfillmentSite = New System.Windows.Forms.ComboBox
        Me.pnlCustomer2 = New System.Windows.Forms.Panel
        Me.txtCustomerRef = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlCampaign = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCampaignCode = New System.Windows.Forms.ComboBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.cpnlSOReference = New Calritro.View.Common.Calritro.Components.CustomPannel
        Me.lblSupplierRepondStatus = New System.Windows.Forms.LinkLabel
        Me.lblSupRes = New System.Windows.Forms.Label
        Me.lblMarkAsVatExempt = New System.Windows.Forms.Label
        Me.dtpSaleOrderDate = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtSORef = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblSalesPerson = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tsbtnNext = New System.Windows.Forms.ToolStripButton
        CType(Me.dgvLayaway, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbarAdvanced, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nbarAdvanced.SuspendLayout()
        Me.nvbndEditProduct.ClientArea.SuspendLayout()
        Me.nvbndEditProduct.SuspendLayout()
        Me.flpEditProduct.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.ngrPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrPrice.SuspendLayout()
        Me.flpPrice.SuspendLayout()
        Me.pnlInclusiveVAT.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlDiscount.SuspendLayout()
        Me.pnlPriceTotal.SuspendLayout()
        Me.pnlPriceFotter.SuspendLayout()
        CType(Me.ngrCashBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrCashBack.SuspendLayout()
        Me.flpCashBack.SuspendLayout()
        Me.pnlCashBack.SuspendLayout()
        Me.pnlPaymentTerms.SuspendLayout()
        CType(Me.dgvCBPaymentTerm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCBFotter.SuspendLayout()
        CType(Me.ngrCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrCost.SuspendLayout()
        Me.flpCost.SuspendLayout()
        Me.pnlCost.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.ngrMRC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrMRC.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.nvbndDeals.ClientArea.SuspendLayout()
        Me.nvbndDeals.SuspendLayout()
        Me.pnlDeals.SuspendLayout()
        CType(Me.dgvDeals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMore.SuspendLayout()
        Me.nvbndNotes.ClientArea.SuspendLayout()
        Me.nvbndNotes.SuspendLayout()
        Me.flpNotes.SuspendLayout()
        CType(Me.ngrpInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrpInvoice.SuspendLayout()
        Me.gbxNote.SuspendLayout()
        CType(Me.nvgrpInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvgrpInternal.SuspendLayout()
        Me.grBoxInternalNote.SuspendLayout()
        CType(Me.nvgrpShort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvgrpShort.SuspendLayout()
        Me.gbxShortNote.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nvgrpwarranty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvgrpwarranty.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.nvbndKitFund.ClientArea.SuspendLayout()
        Me.nvbndKitFund.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.nvbndPrintOptions.ClientArea.SuspendLayout()
        Me.nvbndPrintOptions.SuspendLayout()
        Me.flpPrintOptions.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.pnlSelectWelcomeLetter.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.dgvWelcomeLetter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlReceipt.SuspendLayout()
        Me.pnlInvoice.SuspendLayout()
        Me.pnlConnection.SuspendLayout()
        Me.pnlCashBackVoucher.SuspendLayout()
        Me.pnlInsuranceApplication.SuspendLayout()
        Me.pnlETopupVoucher.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.pnlPrintWelcomeLetter.SuspendLayout()
        Me.pnlEmailInvoice.SuspendLayout()
        Me.pnlEmailReceipt.SuspendLayout()
        Me.pnlEmailWelcomeLetter.SuspendLayout()
        Me.pnlEmailContractAgreement.SuspendLayout()
        Me.PnlVoucherPrint.SuspendLayout()
        Me.nvbndVoucher.ClientArea.SuspendLayout()
        Me.nvbndVoucher.SuspendLayout()
        CType(Me.dvgVoucherMePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvbndQuickLinks.ClientArea.SuspendLayout()
        Me.nvbndQuickLinks.SuspendLayout()
        Me.pnlQuickLinks.SuspendLayout()
        CType(Me.dgvQuickLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvbndLoyalty.ClientArea.SuspendLayout()
        Me.nvbndLoyalty.SuspendLayout()
        Me.flpLoyalty.SuspendLayout()
        Me.pnlLoyaltyNotes.SuspendLayout()
        Me.pnlPromotions.SuspendLayout()
        CType(Me.dgvPromotions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoyaltyPromotions.SuspendLayout()
        CType(Me.dgvLoyaltyPromotions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nvbndLayaway.ClientArea.SuspendLayout()
        Me.nvbndLayaway.SuspendLayout()
        Me.flpLayaway.SuspendLayout()
        Me.pnlLayaway.SuspendLayout()
        Me.pnlReceiveLayaway.SuspendLayout()
        Me.pnlLAGrid.SuspendLayout()
        CType(Me.dgvLayaway2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLAFotter.SuspendLayout()
        Me.nvbndDeliveryOptions.ClientArea.SuspendLayout()
        Me.nvbndDeliveryOptions.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.nvbndAddress.ClientArea.SuspendLayout()
        Me.nvbndAddress.SuspendLayout()
        Me.flpAddress.SuspendLayout()
        CType(Me.ngrInvoiceAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrInvoiceAddress.SuspendLayout()
        CType(Me.ngrDeliveryAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ngrDeliveryAddress.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlProduct.SuspendLayout()
        Me.tsConnectionButtons.SuspendLayout()
        Me.pnlSaleDetail.SuspendLayout()
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSaleFooter.SuspendLayout()
        Me.cpnlFotter.SuspendLayout()
        Me.flpFotterButtons.SuspendLayout()
        Me.flpFotter.SuspendLayout()
        Me.pnlGP.SuspendLayout()
        Me.pnlTotCashBack.SuspendLayout()
        Me.pnlStaffCommission.SuspendLayout()
        Me.cpnlTotals.SuspendLayout()
        Me.flpSummaryInformation.SuspendLayout()
        Me.pnlNoProducts.SuspendLayout()
        Me.pnlNoItems.SuspendLayout()
        Me.pnlSumPrice.SuspendLayout()
        Me.pnlSumDiscount.SuspendLayout()
        Me.pnlVAT.SuspendLayout()
        Me.pnlTotal.SuspendLayout()
        Me.pnlSaleHeader.SuspendLayout()
        Me.tsMenu.SuspendLayout()
        Me.cpnlCustomer.SuspendLayout()
        Me.pnlFulfillmentSite.SuspendLayout()
        Me.pnlCustomer2.SuspendLayout()
        Me.pnlCampaign.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.cpnlSOReference.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsmiDistribution
        '
        Me.tsmiDistribution.Name = "tsmiDistribution"
        Me.tsmiDistribution.Size = New System.Drawing.Size(176, 22)
        Me.tsmiDistribution.Text = "Distribution"
        '
        'tsmiCallCentre
        '
        Me.tsmiCallCentre.Name = "tsmiCallCentre"
        Me.tsmiCallCentre.Size = New System.Drawing.Size(176, 22)
        Me.tsmiCallCentre.Text = "Call Centre"
        '
        'tsmiB2B
        '
        Me.tsmiB2B.Name = "tsmiB2B"
        Me.tsmiB2B.Size = New System.Drawing.Size(176, 22)
        Me.tsmiB2B.Text = "B2B"
        '
        'tsmiExternalCallCentre
        '
        Me.tsmiExternalCallCentre.Name = "tsmiExternalCallCentre"
        Me.tsmiExternalCallCentre.Size = New System.Drawing.Size(176, 22)
        Me.tsmiExternalCallCentre.Text = "External Call Centre"
        '
        'tsmiFulfilment
        '
        Me.tsmiFulfilment.Name = "tsmiFulfilment"
        Me.tsmiFulfilment.Size = New System.Drawing.Size(176, 22)
        Me.tsmiFulfilment.Text = "Fulfilment"
        '
        'tsmiInternet
        '
        Me.tsmiInternet.Image = CType(resources.GetObject("tsmiInternet.Image"), System.Drawing.Image)
        Me.tsmiInternet.Name = "tsmiInternet"
        Me.tsmiInternet.Size = New System.Drawing.Size(176, 22)
        Me.tsmiInternet.Text = "Internet"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem1.Text = "Distribution"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem2.Text = "Call Centre"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem3.Text = "B2B"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem4.Text = "External Call Centre"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem5.Text = "Fulfilment"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem6.Text = "Internet"
        '
        'btnLayaway
        '
        Me.btnLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLayaway.BackColor = System.Drawing.Color.Transparent
        Me.btnLayaway.BackgroundImage = CType(resources.GetObject("btnLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLayaway.Image = Global.callarel.My.Resources.WinResourceFile.layaway1
        Me.btnLayaway.Location = New System.Drawing.Point(75, 14)
        Me.btnLayaway.Name = "btnLayaway"
        Me.btnLayaway.Size = New System.Drawing.Size(99, 43)
        Me.btnLayaway.TabIndex = 61
        Me.btnLayaway.Text = "Layaway"
        Me.btnLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLayaway.UseVisualStyleBackColor = False
        '
        'btnRetrieveLayaway
        '
        Me.btnRetrieveLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRetrieveLayaway.BackColor = System.Drawing.Color.Transparent
        Me.btnRetrieveLayaway.BackgroundImage = CType(resources.GetObject("btnRetrieveLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnRetrieveLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRetrieveLayaway.Image = Global.callarel.My.Resources.WinResourceFile.layaway
        Me.btnRetrieveLayaway.Location = New System.Drawing.Point(77, 68)
        Me.btnRetrieveLayaway.Name = "btnRetrieveLayaway"
        Me.btnRetrieveLayaway.Size = New System.Drawing.Size(99, 43)
        Me.btnRetrieveLayaway.TabIndex = 62
        Me.btnRetrieveLayaway.Text = "Receive Layaway"
        Me.btnRetrieveLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRetrieveLayaway.UseVisualStyleBackColor = False
        '
        'dgvLayaway
        '
        Me.dgvLayaway.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLayaway.CaptionVisible = False
        Me.dgvLayaway.DataMember = ""
        Me.dgvLayaway.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgvLayaway.Location = New System.Drawing.Point(7, 127)
        Me.dgvLayaway.Name = "dgvLayaway"
        Me.dgvLayaway.ReadOnly = True
        Me.dgvLayaway.Size = New System.Drawing.Size(242, 312)
        Me.dgvLayaway.TabIndex = 63
        '
        'btnSelectLayaway
        '
        Me.btnSelectLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectLayaway.BackgroundImage = CType(resources.GetObject("btnSelectLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectLayaway.Image = Global.callarel.My.Resources.WinResourceFile.check24x24
        Me.btnSelectLayaway.Location = New System.Drawing.Point(138, 462)
        Me.btnSelectLayaway.Name = "btnSelectLayaway"
        Me.btnSelectLayaway.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectLayaway.TabIndex = 97
        Me.btnSelectLayaway.Text = "Ok"
        Me.btnSelectLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancelLayaway
        '
        Me.btnCancelLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelLayaway.BackgroundImage = CType(resources.GetObject("btnCancelLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelLayaway.Image = Global.callarel.My.Resources.WinResourceFile.shoppingbasket_delete
        Me.btnCancelLayaway.Location = New System.Drawing.Point(26, 461)
        Me.btnCancelLayaway.Name = "btnCancelLayaway"
        Me.btnCancelLayaway.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelLayaway.TabIndex = 98
        Me.btnCancelLayaway.Text = "Cancel Layaway"
        Me.btnCancelLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'nbarAdvanced
        '
        Me.nbarAdvanced.ActiveBand = Me.nvbndEditProduct
        Me.nbarAdvanced.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nbarAdvanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.nbarAdvanced.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_bg
        Me.nbarAdvanced.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.nbarAdvanced.CausesValidation = False
        Me.nbarAdvanced.Controls.Add(Me.nvbndEditProduct)
        Me.nbarAdvanced.Controls.Add(Me.nvbndDeals)
        Me.nbarAdvanced.Controls.Add(Me.nvbndNotes)
        Me.nbarAdvanced.Controls.Add(Me.nvbndKitFund)
        Me.nbarAdvanced.Controls.Add(Me.nvbndPrintOptions)
        Me.nbarAdvanced.Controls.Add(Me.nvbndVoucher)
        Me.nbarAdvanced.Controls.Add(Me.nvbndQuickLinks)
        Me.nbarAdvanced.Controls.Add(Me.nvbndLoyalty)
        Me.nbarAdvanced.Controls.Add(Me.nvbndLayaway)
        Me.nbarAdvanced.Controls.Add(Me.nvbndDeliveryOptions)
        Me.nbarAdvanced.Controls.Add(Me.nvbndAddress)
        Me.nbarAdvanced.IsRightMenu = True
        Me.nbarAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.nbarAdvanced.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nbarAdvanced.Name = "nbarAdvanced"
        Me.nbarAdvanced.ShowMoreOptionsButton = False
        Me.nbarAdvanced.Size = New System.Drawing.Size(343, 758)
        Me.nbarAdvanced.TabIndex = 0
        Me.nbarAdvanced.Text = "Advanced"
        Me.ToolTipForControls.SetToolTip(Me.nbarAdvanced, "(F11)")
        '
        'nvbndEditProduct
        '
        Me.nvbndEditProduct.ClientArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.nvbndEditProduct.ClientArea.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_bg
        Me.nvbndEditProduct.ClientArea.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.nvbndEditProduct.ClientArea.Controls.Add(Me.flpEditProduct)
        Me.nvbndEditProduct.ClientArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nvbndEditProduct.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndEditProduct.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndEditProduct.ClientArea.Name = "ClientArea"
        Me.nvbndEditProduct.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndEditProduct.ClientArea.TabIndex = 0
        Me.nvbndEditProduct.LargeImage = Global.callarel.My.Resources.WinResourceFile.ss_sub_add_handset
        Me.nvbndEditProduct.Location = New System.Drawing.Point(1, 27)
        Me.nvbndEditProduct.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndEditProduct.Name = "nvbndEditProduct"
        Me.nvbndEditProduct.Size = New System.Drawing.Size(341, 691)
        Me.nvbndEditProduct.SmallImage = Global.callarel.My.Resources.WinResourceFile.ss_sub_add_handset_16
        Me.nvbndEditProduct.TabIndex = 2
        Me.nvbndEditProduct.Text = "Edit Product"
        Me.ToolTipForControls.SetToolTip(Me.nvbndEditProduct, "Edit Product")
        '
        'flpEditProduct
        '
        Me.flpEditProduct.AutoScroll = True
        Me.flpEditProduct.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpEditProduct.BackColor = System.Drawing.Color.Transparent
        Me.flpEditProduct.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_bg
        Me.flpEditProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpEditProduct.Controls.Add(Me.Panel5)
        Me.flpEditProduct.Controls.Add(Me.ngrPrice)
        Me.flpEditProduct.Controls.Add(Me.ngrCashBack)
        Me.flpEditProduct.Controls.Add(Me.ngrCost)
        Me.flpEditProduct.Controls.Add(Me.ngrMRC)
        Me.flpEditProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpEditProduct.Location = New System.Drawing.Point(0, 0)
        Me.flpEditProduct.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpEditProduct.Name = "flpEditProduct"
        Me.flpEditProduct.Size = New System.Drawing.Size(341, 691)
        Me.flpEditProduct.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.btnDecrease)
        Me.Panel5.Controls.Add(Me.txtEditQty)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.btnIncrease)
        Me.Panel5.Controls.Add(Me.lblCurrentProductCode)
        Me.Panel5.Location = New System.Drawing.Point(4, 4)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(302, 82)
        Me.Panel5.TabIndex = 0
        '
        'btnDecrease
        '
        Me.btnDecrease.BackgroundImage = CType(resources.GetObject("btnDecrease.BackgroundImage"), System.Drawing.Image)
        Me.btnDecrease.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDecrease.Image = Global.callarel.My.Resources.WinResourceFile.down_green
        Me.btnDecrease.Location = New System.Drawing.Point(221, 51)
        Me.btnDecrease.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnDecrease.Name = "btnDecrease"
        Me.btnDecrease.Size = New System.Drawing.Size(31, 27)
        Me.btnDecrease.TabIndex = 2
        Me.ToolTipForControls.SetToolTip(Me.btnDecrease, "Decrease")
        Me.btnDecrease.UseVisualStyleBackColor = True
        Me.btnDecrease.Visible = False
        '
        'txtEditQty
        '
        Me.txtEditQty.Location = New System.Drawing.Point(80, 42)
        Me.txtEditQty.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditQty.Name = "txtEditQty"
        Me.txtEditQty.Size = New System.Drawing.Size(132, 24)
        Me.txtEditQty.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(39, 47)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 17)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Qty:"
        '
        'btnIncrease
        '
        Me.btnIncrease.BackgroundImage = CType(resources.GetObject("btnIncrease.BackgroundImage"), System.Drawing.Image)
        Me.btnIncrease.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIncrease.Image = Global.callarel.My.Resources.WinResourceFile.up_green
        Me.btnIncrease.Location = New System.Drawing.Point(221, 25)
        Me.btnIncrease.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnIncrease.Name = "btnIncrease"
        Me.btnIncrease.Size = New System.Drawing.Size(31, 27)
        Me.btnIncrease.TabIndex = 1
        Me.btnIncrease.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipForControls.SetToolTip(Me.btnIncrease, "Increase")
        Me.btnIncrease.UseVisualStyleBackColor = True
        Me.btnIncrease.Visible = False
        '
        'lblCurrentProductCode
        '
        Me.lblCurrentProductCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentProductCode.Location = New System.Drawing.Point(5, 5)
        Me.lblCurrentProductCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentProductCode.Name = "lblCurrentProductCode"
        Me.lblCurrentProductCode.Size = New System.Drawing.Size(293, 17)
        Me.lblCurrentProductCode.TabIndex = 30
        Me.lblCurrentProductCode.Text = "lblCurrentProductCode"
        '
        'ngrPrice
        '
        Me.ngrPrice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrPrice.Caption = "Price"
        Me.ngrPrice.Controls.Add(Me.flpPrice)
        Me.ngrPrice.ExpandedHeight = 327
        Me.ngrPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ngrPrice.HeaderContextMenuStrip = Nothing
        Me.ngrPrice.Location = New System.Drawing.Point(4, 94)
        Me.ngrPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrPrice.Name = "ngrPrice"
        Me.ngrPrice.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrPrice.Size = New System.Drawing.Size(309, 327)
        Me.ngrPrice.TabIndex = 1
        Me.ngrPrice.Text = "Price"
        '
        'flpPrice
        '
        Me.flpPrice.BackColor = System.Drawing.Color.Transparent
        Me.flpPrice.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_bg
        Me.flpPrice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpPrice.Controls.Add(Me.pnlInclusiveVAT)
        Me.flpPrice.Controls.Add(Me.pnlPrice)
        Me.flpPrice.Controls.Add(Me.pnlDiscount)
        Me.flpPrice.Controls.Add(Me.pnlPriceTotal)
        Me.flpPrice.Controls.Add(Me.pnlPriceFotter)
        Me.flpPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpPrice.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpPrice.Location = New System.Drawing.Point(1, 22)
        Me.flpPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpPrice.Name = "flpPrice"
        Me.flpPrice.Size = New System.Drawing.Size(307, 304)
        Me.flpPrice.TabIndex = 0
        '
        'pnlInclusiveVAT
        '
        Me.pnlInclusiveVAT.Controls.Add(Me.chkVat)
        Me.pnlInclusiveVAT.Location = New System.Drawing.Point(4, 4)
        Me.pnlInclusiveVAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlInclusiveVAT.Name = "pnlInclusiveVAT"
        Me.pnlInclusiveVAT.Size = New System.Drawing.Size(295, 30)
        Me.pnlInclusiveVAT.TabIndex = 0
        '
        'chkVat
        '
        Me.chkVat.Checked = True
        Me.chkVat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVat.Location = New System.Drawing.Point(17, 7)
        Me.chkVat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkVat.Name = "chkVat"
        Me.chkVat.Size = New System.Drawing.Size(236, 22)
        Me.chkVat.TabIndex = 0
        Me.chkVat.Text = "Inclusive VAT "
        Me.chkVat.UseVisualStyleBackColor = True
        '
        'pnlPrice
        '
        Me.pnlPrice.Controls.Add(Me.btnAllowEditPrice)
        Me.pnlPrice.Controls.Add(Me.Label17)
        Me.pnlPrice.Controls.Add(Me.txtEditPrice)
        Me.pnlPrice.Location = New System.Drawing.Point(4, 42)
        Me.pnlPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(295, 34)
        Me.pnlPrice.TabIndex = 1
        '
        'btnAllowEditPrice
        '
        Me.btnAllowEditPrice.BackgroundImage = CType(resources.GetObject("btnAllowEditPrice.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEditPrice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllowEditPrice.Image = CType(resources.GetObject("btnAllowEditPrice.Image"), System.Drawing.Image)
        Me.btnAllowEditPrice.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAllowEditPrice.Location = New System.Drawing.Point(248, 1)
        Me.btnAllowEditPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAllowEditPrice.Name = "btnAllowEditPrice"
        Me.btnAllowEditPrice.Size = New System.Drawing.Size(35, 29)
        Me.btnAllowEditPrice.TabIndex = 21
        Me.btnAllowEditPrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEditPrice.UseVisualStyleBackColor = True
        Me.btnAllowEditPrice.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(13, 7)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 17)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Price:          "
        '
        'txtEditPrice
        '
        Me.txtEditPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEditPrice.Location = New System.Drawing.Point(85, 3)
        Me.txtEditPrice.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditPrice.Name = "txtEditPrice"
        Me.txtEditPrice.Size = New System.Drawing.Size(159, 23)
        Me.txtEditPrice.TabIndex = 0
        Me.txtEditPrice.Text = "0.0"
        Me.txtEditPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlDiscount
        '
        Me.pnlDiscount.Controls.Add(Me.txtPriceKitfundDiscount)
        Me.pnlDiscount.Controls.Add(Me.lblPriceKitfundDiscount)
        Me.pnlDiscount.Controls.Add(Me.btnAllowEditDiscount)
        Me.pnlDiscount.Controls.Add(Me.txtEditDiscount)
        Me.pnlDiscount.Controls.Add(Me.Label18)
        Me.pnlDiscount.Location = New System.Drawing.Point(4, 84)
        Me.pnlDiscount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlDiscount.Name = "pnlDiscount"
        Me.pnlDiscount.Size = New System.Drawing.Size(295, 72)
        Me.pnlDiscount.TabIndex = 2
        '
        'txtPriceKitfundDiscount
        '
        Me.txtPriceKitfundDiscount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPriceKitfundDiscount.Location = New System.Drawing.Point(85, 41)
        Me.txtPriceKitfundDiscount.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPriceKitfundDiscount.Name = "txtPriceKitfundDiscount"
        Me.txtPriceKitfundDiscount.Size = New System.Drawing.Size(159, 23)
        Me.txtPriceKitfundDiscount.TabIndex = 27
        Me.txtPriceKitfundDiscount.Text = "0.0"
        Me.txtPriceKitfundDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPriceKitfundDiscount
        '
        Me.lblPriceKitfundDiscount.Location = New System.Drawing.Point(12, 34)
        Me.lblPriceKitfundDiscount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPriceKitfundDiscount.Name = "lblPriceKitfundDiscount"
        Me.lblPriceKitfundDiscount.Size = New System.Drawing.Size(69, 38)
        Me.lblPriceKitfundDiscount.TabIndex = 28
        Me.lblPriceKitfundDiscount.Text = "KitFund Discount:    "
        '
        'btnAllowEditDiscount
        '
        Me.btnAllowEditDiscount.BackgroundImage = CType(resources.GetObject("btnAllowEditDiscount.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEditDiscount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllowEditDiscount.Image = CType(resources.GetObject("btnAllowEditDiscount.Image"), System.Drawing.Image)
        Me.btnAllowEditDiscount.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAllowEditDiscount.Location = New System.Drawing.Point(247, 1)
        Me.btnAllowEditDiscount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAllowEditDiscount.Name = "btnAllowEditDiscount"
        Me.btnAllowEditDiscount.Size = New System.Drawing.Size(35, 29)
        Me.btnAllowEditDiscount.TabIndex = 26
        Me.btnAllowEditDiscount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEditDiscount.UseVisualStyleBackColor = True
        Me.btnAllowEditDiscount.Visible = False
        '
        'txtEditDiscount
        '
        Me.txtEditDiscount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEditDiscount.Location = New System.Drawing.Point(85, 3)
        Me.txtEditDiscount.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditDiscount.Name = "txtEditDiscount"
        Me.txtEditDiscount.Size = New System.Drawing.Size(159, 23)
        Me.txtEditDiscount.TabIndex = 0
        Me.txtEditDiscount.Text = "0.0"
        Me.txtEditDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(13, 7)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 17)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Discount:    "
        '
        'pnlPriceTotal
        '
        Me.pnlPriceTotal.Controls.Add(Me.txtEditTotal)
        Me.pnlPriceTotal.Controls.Add(Me.Label19)
        Me.pnlPriceTotal.Location = New System.Drawing.Point(4, 164)
        Me.pnlPriceTotal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPriceTotal.Name = "pnlPriceTotal"
        Me.pnlPriceTotal.Size = New System.Drawing.Size(295, 37)
        Me.pnlPriceTotal.TabIndex = 3
        '
        'txtEditTotal
        '
        Me.txtEditTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEditTotal.Enabled = False
        Me.txtEditTotal.Location = New System.Drawing.Point(85, 3)
        Me.txtEditTotal.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditTotal.Name = "txtEditTotal"
        Me.txtEditTotal.ReadOnly = True
        Me.txtEditTotal.Size = New System.Drawing.Size(159, 23)
        Me.txtEditTotal.TabIndex = 0
        Me.txtEditTotal.Text = "0.0"
        Me.txtEditTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(13, 7)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 17)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Total:          "
        '
        'pnlPriceFotter
        '
        Me.pnlPriceFotter.Anchor = System.Windows.Forms.AnchorStyles.None
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
