<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleBase
    Inherits callarel.frmBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlHeading = New System.Windows.Forms.Panel()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.pnlName = New System.Windows.Forms.Panel()
        Me.lnkCustomer = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtContactPerson = New System.Windows.Forms.TextBox()
        Me.btnCustomerSearch = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnCv2AvsCheck = New System.Windows.Forms.Button()
        Me.lblOrderRef = New System.Windows.Forms.Label()
        Me.txtOrderRef = New System.Windows.Forms.TextBox()
        Me.btnEditPORef = New System.Windows.Forms.Button()
        Me.cboCampaignCode = New System.Windows.Forms.ComboBox()
        Me.lblCampaign = New System.Windows.Forms.Label()
        Me.lblSaleNo = New System.Windows.Forms.Label()
        Me.dtpSaleDate = New System.Windows.Forms.DateTimePicker()
        Me.lnklblCustomerHistory = New System.Windows.Forms.LinkLabel()
        Me.lblSupplierRepondStatus = New System.Windows.Forms.Label()
        Me.lnkPO = New System.Windows.Forms.LinkLabel()
        Me.btnBrowsPO = New System.Windows.Forms.Button()
        Me.btnClearPO = New System.Windows.Forms.Button()
        Me.cmbFulFillmentSite = New System.Windows.Forms.ComboBox()
        Me.pnlCustomer = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.dgvSaleOrderDetail = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.btnDeal = New System.Windows.Forms.Button()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.btnEditAll = New System.Windows.Forms.Button()
        Me.btnEditCashBack = New System.Windows.Forms.Button()
        Me.btnEditCost = New System.Windows.Forms.Button()
        Me.btnChangeSupplierCode = New System.Windows.Forms.Button()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.cboStock = New System.Windows.Forms.ComboBox()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnAddTrackable = New System.Windows.Forms.Button()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.lblMargin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDeliveryMethod = New System.Windows.Forms.ComboBox()
        Me.chkBackOrder = New System.Windows.Forms.CheckBox()
        Me.chkPartialDelivery = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.cmbDeliveryAddress = New System.Windows.Forms.ComboBox()
        Me.lnkDeliveryAdd = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbInvoiceAddress = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lnkMonthlyCharge = New System.Windows.Forms.LinkLabel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnShowHide = New System.Windows.Forms.Button()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.chkConnection = New System.Windows.Forms.CheckBox()
        Me.chkCreditCheck = New System.Windows.Forms.CheckBox()
        Me.chkProof = New System.Windows.Forms.CheckBox()
        Me.chkPacNumber = New System.Windows.Forms.CheckBox()
        Me.chkCv2Avs = New System.Windows.Forms.CheckBox()
        Me.chkTCRead = New System.Windows.Forms.CheckBox()
        Me.chkSupplierConfirmed = New System.Windows.Forms.CheckBox()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.chkQuotation = New System.Windows.Forms.CheckBox()
        Me.chkManualSale = New System.Windows.Forms.CheckBox()
        Me.chkPO = New System.Windows.Forms.CheckBox()
        Me.chkExcludeVat = New System.Windows.Forms.CheckBox()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNote = New System.Windows.Forms.Button()
        Me.btnPayment = New System.Windows.Forms.Button()
        Me.btnCancelRemaider = New System.Windows.Forms.Button()
        Me.btnDesRefPreview = New System.Windows.Forms.Button()
        Me.btnAutrhorised = New System.Windows.Forms.Button()
        Me.btnCompleteOrder = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tssbAction = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbChangeEmployee = New System.Windows.Forms.ToolStripButton()
        Me.tsbChangeSaleAdmin = New System.Windows.Forms.ToolStripButton()
        Me.tslSaleAdmin = New System.Windows.Forms.ToolStripLabel()
        Me.tstSaleAdmin = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ds = New System.Data.DataSet()
        Me.dsChanges = New System.Data.DataSet()
        Me.dsReturn = New System.Data.DataSet()
        Me.mdsProductSupplierCostUpdate = New System.Data.DataSet()
        CType(Me.ds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mdsProductSupplierCostUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSaleOrderDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(10, 35)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(957, 145)
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'pnlHeading
        '
        Me.pnlHeading.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeading.Name = "pnlHeading"
        Me.pnlHeading.Size = New System.Drawing.Size(957, 145)
        Me.pnlHeading.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lblCustomer
        '
        Me.lblCustomer.Location = New System.Drawing.Point(4, 8)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomer.Text = "Customer:"
        Me.lblCustomer.AutoSize = True
        '
        'pnlName
        '
        Me.pnlName.Location = New System.Drawing.Point(92, 3)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(272, 45)
        '
        'lnkCustomer
        '
        Me.lnkCustomer.Location = New System.Drawing.Point(5, 3)
        Me.lnkCustomer.Name = "lnkCustomer"
        Me.lnkCustomer.Size = New System.Drawing.Size(0, 19)
        Me.lnkCustomer.Text = ""
        Me.lnkCustomer.AutoSize = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.Text = "Contact:"
        Me.Label3.AutoSize = True
        '
        'txtContactPerson
        '
        Me.txtContactPerson.Location = New System.Drawing.Point(92, 54)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(272, 21)
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.Location = New System.Drawing.Point(370, 3)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(75, 25)
        Me.btnCustomerSearch.Text = "Customer"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(510, 54)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 25)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(605, 54)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(75, 25)
        Me.btnOpen.Text = "Open"
        '
        'btnCv2AvsCheck
        '
        Me.btnCv2AvsCheck.Location = New System.Drawing.Point(450, 3)
        Me.btnCv2AvsCheck.Name = "btnCv2AvsCheck"
        Me.btnCv2AvsCheck.Size = New System.Drawing.Size(90, 25)
        Me.btnCv2AvsCheck.Text = "Cv2/Avs Check"
        '
        'lblOrderRef
        '
        Me.lblOrderRef.Location = New System.Drawing.Point(469, 67)
        Me.lblOrderRef.Name = "lblOrderRef"
        Me.lblOrderRef.Size = New System.Drawing.Size(81, 13)
        Me.lblOrderRef.Text = "Order Ref :"
        Me.lblOrderRef.AutoSize = True
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(557, 64)
        Me.txtOrderRef.Name = "txtOrderRef"
        Me.txtOrderRef.Size = New System.Drawing.Size(150, 21)
        '
        'btnEditPORef
        '
        Me.btnEditPORef.Location = New System.Drawing.Point(710, 64)
        Me.btnEditPORef.Name = "btnEditPORef"
        Me.btnEditPORef.Size = New System.Drawing.Size(40, 21)
        Me.btnEditPORef.Text = "Edit"
        '
        'cboCampaignCode
        '
        Me.cboCampaignCode.Location = New System.Drawing.Point(500, 90)
        Me.cboCampaignCode.Name = "cboCampaignCode"
        Me.cboCampaignCode.Size = New System.Drawing.Size(150, 21)
        Me.cboCampaignCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCampaign
        '
        Me.lblCampaign.Location = New System.Drawing.Point(400, 93)
        Me.lblCampaign.Name = "lblCampaign"
        Me.lblCampaign.Size = New System.Drawing.Size(90, 13)
        Me.lblCampaign.Text = "Campaign:"
        Me.lblCampaign.AutoSize = True
        '
        'lblSaleNo
        '
        Me.lblSaleNo.Location = New System.Drawing.Point(700, 12)
        Me.lblSaleNo.Name = "lblSaleNo"
        Me.lblSaleNo.Size = New System.Drawing.Size(120, 13)
        Me.lblSaleNo.Text = ""
        Me.lblSaleNo.AutoSize = True
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Location = New System.Drawing.Point(834, 12)
        Me.dtpSaleDate.Name = "dtpSaleDate"
        Me.dtpSaleDate.Size = New System.Drawing.Size(110, 21)
        '
        'lnklblCustomerHistory
        '
        Me.lnklblCustomerHistory.Location = New System.Drawing.Point(4, 80)
        Me.lnklblCustomerHistory.Name = "lnklblCustomerHistory"
        Me.lnklblCustomerHistory.Size = New System.Drawing.Size(120, 13)
        Me.lnklblCustomerHistory.Text = "Customer History"
        Me.lnklblCustomerHistory.AutoSize = True
        '
        'lblSupplierRepondStatus
        '
        Me.lblSupplierRepondStatus.Location = New System.Drawing.Point(700, 40)
        Me.lblSupplierRepondStatus.Name = "lblSupplierRepondStatus"
        Me.lblSupplierRepondStatus.Size = New System.Drawing.Size(200, 13)
        Me.lblSupplierRepondStatus.Text = ""
        Me.lblSupplierRepondStatus.AutoSize = True
        '
        'lnkPO
        '
        Me.lnkPO.Location = New System.Drawing.Point(760, 67)
        Me.lnkPO.Name = "lnkPO"
        Me.lnkPO.Size = New System.Drawing.Size(80, 13)
        Me.lnkPO.Text = "PO"
        Me.lnkPO.AutoSize = True
        '
        'btnBrowsPO
        '
        Me.btnBrowsPO.Location = New System.Drawing.Point(845, 64)
        Me.btnBrowsPO.Name = "btnBrowsPO"
        Me.btnBrowsPO.Size = New System.Drawing.Size(50, 21)
        Me.btnBrowsPO.Text = "Browse"
        '
        'btnClearPO
        '
        Me.btnClearPO.Location = New System.Drawing.Point(900, 64)
        Me.btnClearPO.Name = "btnClearPO"
        Me.btnClearPO.Size = New System.Drawing.Size(50, 21)
        Me.btnClearPO.Text = "Clear"
        '
        'cmbFulFillmentSite
        '
        Me.cmbFulFillmentSite.Location = New System.Drawing.Point(92, 110)
        Me.cmbFulFillmentSite.Name = "cmbFulFillmentSite"
        Me.cmbFulFillmentSite.Size = New System.Drawing.Size(200, 21)
        Me.cmbFulFillmentSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Location = New System.Drawing.Point(0, 145)
        Me.pnlCustomer.Name = "pnlCustomer"
        Me.pnlCustomer.Size = New System.Drawing.Size(957, 0)
        Me.pnlCustomer.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 180)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(957, 316)
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'pnlDetails
        '
        Me.pnlDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(957, 263)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'dgvSaleOrderDetail
        '
        Me.dgvSaleOrderDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgvSaleOrderDetail.Name = "dgvSaleOrderDetail"
        Me.dgvSaleOrderDetail.Size = New System.Drawing.Size(912, 263)
        Me.dgvSaleOrderDetail.AllowUserToAddRows = False
        Me.dgvSaleOrderDetail.AllowUserToDeleteRows = False
        Me.dgvSaleOrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSaleOrderDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(912, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(45, 263)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.Location = New System.Drawing.Point(1, 2)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(40, 25)
        Me.btnIncreaseQty.Text = "+"
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.Location = New System.Drawing.Point(1, 30)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(40, 25)
        Me.btnDecreaseQty.Text = "-"
        '
        'btnDeal
        '
        Me.btnDeal.Location = New System.Drawing.Point(1, 58)
        Me.btnDeal.Name = "btnDeal"
        Me.btnDeal.Size = New System.Drawing.Size(40, 25)
        Me.btnDeal.Text = "Deal"
        '
        'btnEditItem
        '
        Me.btnEditItem.Location = New System.Drawing.Point(1, 86)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(40, 25)
        Me.btnEditItem.Text = "Edit"
        '
        'btnEditAll
        '
        Me.btnEditAll.Location = New System.Drawing.Point(1, 114)
        Me.btnEditAll.Name = "btnEditAll"
        Me.btnEditAll.Size = New System.Drawing.Size(40, 25)
        Me.btnEditAll.Text = "Fin"
        '
        'btnEditCashBack
        '
        Me.btnEditCashBack.Location = New System.Drawing.Point(1, 142)
        Me.btnEditCashBack.Name = "btnEditCashBack"
        Me.btnEditCashBack.Size = New System.Drawing.Size(40, 25)
        Me.btnEditCashBack.Text = "CB"
        '
        'btnEditCost
        '
        Me.btnEditCost.Location = New System.Drawing.Point(1, 170)
        Me.btnEditCost.Name = "btnEditCost"
        Me.btnEditCost.Size = New System.Drawing.Size(40, 25)
        Me.btnEditCost.Text = "Cost"
        '
        'btnChangeSupplierCode
        '
        Me.btnChangeSupplierCode.Location = New System.Drawing.Point(1, 198)
        Me.btnChangeSupplierCode.Name = "btnChangeSupplierCode"
        Me.btnChangeSupplierCode.Size = New System.Drawing.Size(40, 25)
        Me.btnChangeSupplierCode.Text = "Sup"
        '
        'pnlSearch
        '
        Me.pnlSearch.Location = New System.Drawing.Point(0, 263)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(957, 53)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'lblStock
        '
        Me.lblStock.Location = New System.Drawing.Point(4, 8)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(40, 13)
        Me.lblStock.Text = "Stock:"
        Me.lblStock.AutoSize = True
        '
        'cboStock
        '
        Me.cboStock.Location = New System.Drawing.Point(50, 5)
        Me.cboStock.Name = "cboStock"
        Me.cboStock.Size = New System.Drawing.Size(150, 21)
        Me.cboStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtScanItem
        '
        Me.txtScanItem.Location = New System.Drawing.Point(210, 5)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(150, 21)
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(365, 4)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.Text = "Browse"
        '
        'btnAddTrackable
        '
        Me.btnAddTrackable.Location = New System.Drawing.Point(445, 4)
        Me.btnAddTrackable.Name = "btnAddTrackable"
        Me.btnAddTrackable.Size = New System.Drawing.Size(75, 23)
        Me.btnAddTrackable.Text = "Trackable"
        '
        'pnlSummary
        '
        Me.pnlSummary.Location = New System.Drawing.Point(10, 496)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(957, 111)
        Me.pnlSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'lblGP
        '
        Me.lblGP.Location = New System.Drawing.Point(4, 8)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(100, 13)
        Me.lblGP.Text = "GP"
        Me.lblGP.AutoSize = True
        '
        'lblMargin
        '
        Me.lblMargin.Location = New System.Drawing.Point(4, 26)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.Size = New System.Drawing.Size(100, 13)
        Me.lblMargin.Text = "Margin"
        Me.lblMargin.AutoSize = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.Text = "Delivery Method:"
        Me.Label1.AutoSize = True
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(111, 23)
        Me.cmbDeliveryMethod.Name = "cmbDeliveryMethod"
        Me.cmbDeliveryMethod.Size = New System.Drawing.Size(90, 21)
        Me.cmbDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkBackOrder
        '
        Me.chkBackOrder.Location = New System.Drawing.Point(207, 8)
        Me.chkBackOrder.Name = "chkBackOrder"
        Me.chkBackOrder.Size = New System.Drawing.Size(110, 17)
        Me.chkBackOrder.Text = "Back Order"
        Me.chkBackOrder.AutoSize = True
        '
        'chkPartialDelivery
        '
        Me.chkPartialDelivery.Location = New System.Drawing.Point(207, 30)
        Me.chkPartialDelivery.Name = "chkPartialDelivery"
        Me.chkPartialDelivery.Size = New System.Drawing.Size(110, 17)
        Me.chkPartialDelivery.Text = "Partial Delivery"
        Me.chkPartialDelivery.AutoSize = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(330, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.Text = "Delivery Address:"
        Me.Label2.AutoSize = True
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(430, 5)
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(200, 40)
        Me.txtDeliveryAddress.Multiline = True
        '
        'cmbDeliveryAddress
        '
        Me.cmbDeliveryAddress.Location = New System.Drawing.Point(430, 50)
        Me.cmbDeliveryAddress.Name = "cmbDeliveryAddress"
        Me.cmbDeliveryAddress.Size = New System.Drawing.Size(200, 21)
        Me.cmbDeliveryAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lnkDeliveryAdd
        '
        Me.lnkDeliveryAdd.Location = New System.Drawing.Point(330, 30)
        Me.lnkDeliveryAdd.Name = "lnkDeliveryAdd"
        Me.lnkDeliveryAdd.Size = New System.Drawing.Size(90, 13)
        Me.lnkDeliveryAdd.Text = "Delivery Address"
        Me.lnkDeliveryAdd.AutoSize = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(330, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.Text = "Invoice Address:"
        Me.Label5.AutoSize = True
        '
        'cmbInvoiceAddress
        '
        Me.cmbInvoiceAddress.Location = New System.Drawing.Point(430, 74)
        Me.cmbInvoiceAddress.Name = "cmbInvoiceAddress"
        Me.cmbInvoiceAddress.Size = New System.Drawing.Size(200, 21)
        Me.cmbInvoiceAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(640, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 13)
        Me.Label21.Text = "Monthly:"
        Me.Label21.AutoSize = True
        '
        'lnkMonthlyCharge
        '
        Me.lnkMonthlyCharge.Location = New System.Drawing.Point(700, 8)
        Me.lnkMonthlyCharge.Name = "lnkMonthlyCharge"
        Me.lnkMonthlyCharge.Size = New System.Drawing.Size(80, 13)
        Me.lnkMonthlyCharge.Text = ""
        Me.lnkMonthlyCharge.AutoSize = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(640, 30)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(50, 13)
        Me.Label22.Text = "Phone:"
        Me.Label22.AutoSize = True
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(710, 27)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(120, 21)
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(640, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 13)
        Me.Label23.Text = "Mobile:"
        Me.Label23.AutoSize = True
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(710, 49)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(120, 21)
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(640, 74)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 13)
        Me.Label24.Text = "Email:"
        Me.Label24.AutoSize = True
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(710, 71)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(120, 21)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(840, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.Text = ""
        Me.Label6.AutoSize = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(840, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.Text = ""
        Me.Label7.AutoSize = True
        '
        'btnShowHide
        '
        Me.btnShowHide.Location = New System.Drawing.Point(840, 80)
        Me.btnShowHide.Name = "btnShowHide"
        Me.btnShowHide.Size = New System.Drawing.Size(110, 23)
        Me.btnShowHide.Text = "Show Invoice Details >>"
        '
        'pnlStatus
        '
        Me.pnlStatus.Location = New System.Drawing.Point(4, 64)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(320, 45)
        '
        'chkConnection
        '
        Me.chkConnection.Location = New System.Drawing.Point(0, 0)
        Me.chkConnection.Name = "chkConnection"
        Me.chkConnection.Size = New System.Drawing.Size(80, 17)
        Me.chkConnection.Text = "Connection"
        Me.chkConnection.AutoSize = True
        '
        'chkCreditCheck
        '
        Me.chkCreditCheck.Location = New System.Drawing.Point(80, 0)
        Me.chkCreditCheck.Name = "chkCreditCheck"
        Me.chkCreditCheck.Size = New System.Drawing.Size(80, 17)
        Me.chkCreditCheck.Text = "Credit Check"
        Me.chkCreditCheck.AutoSize = True
        '
        'chkProof
        '
        Me.chkProof.Location = New System.Drawing.Point(160, 0)
        Me.chkProof.Name = "chkProof"
        Me.chkProof.Size = New System.Drawing.Size(60, 17)
        Me.chkProof.Text = "Proof"
        Me.chkProof.AutoSize = True
        '
        'chkPacNumber
        '
        Me.chkPacNumber.Location = New System.Drawing.Point(220, 0)
        Me.chkPacNumber.Name = "chkPacNumber"
        Me.chkPacNumber.Size = New System.Drawing.Size(90, 17)
        Me.chkPacNumber.Text = "PAC Number"
        Me.chkPacNumber.AutoSize = True
        '
        'chkCv2Avs
        '
        Me.chkCv2Avs.Location = New System.Drawing.Point(0, 22)
        Me.chkCv2Avs.Name = "chkCv2Avs"
        Me.chkCv2Avs.Size = New System.Drawing.Size(80, 17)
        Me.chkCv2Avs.Text = "Cv2/Avs"
        Me.chkCv2Avs.AutoSize = True
        '
        'chkTCRead
        '
        Me.chkTCRead.Location = New System.Drawing.Point(80, 22)
        Me.chkTCRead.Name = "chkTCRead"
        Me.chkTCRead.Size = New System.Drawing.Size(80, 17)
        Me.chkTCRead.Text = "T&C Read"
        Me.chkTCRead.AutoSize = True
        '
        'chkSupplierConfirmed
        '
        Me.chkSupplierConfirmed.Location = New System.Drawing.Point(160, 22)
        Me.chkSupplierConfirmed.Name = "chkSupplierConfirmed"
        Me.chkSupplierConfirmed.Size = New System.Drawing.Size(140, 17)
        Me.chkSupplierConfirmed.Text = "Supplier Confirmed"
        Me.chkSupplierConfirmed.AutoSize = True
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 607)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(957, 50)
        Me.pnlAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'chkQuotation
        '
        Me.chkQuotation.Location = New System.Drawing.Point(4, 6)
        Me.chkQuotation.Name = "chkQuotation"
        Me.chkQuotation.Size = New System.Drawing.Size(80, 17)
        Me.chkQuotation.Text = "Quotation"
        Me.chkQuotation.AutoSize = True
        '
        'chkManualSale
        '
        Me.chkManualSale.Location = New System.Drawing.Point(4, 28)
        Me.chkManualSale.Name = "chkManualSale"
        Me.chkManualSale.Size = New System.Drawing.Size(90, 17)
        Me.chkManualSale.Text = "Manual Sale"
        Me.chkManualSale.AutoSize = True
        '
        'chkPO
        '
        Me.chkPO.Location = New System.Drawing.Point(95, 6)
        Me.chkPO.Name = "chkPO"
        Me.chkPO.Size = New System.Drawing.Size(60, 17)
        Me.chkPO.Text = "PO"
        Me.chkPO.AutoSize = True
        '
        'chkExcludeVat
        '
        Me.chkExcludeVat.Location = New System.Drawing.Point(95, 28)
        Me.chkExcludeVat.Name = "chkExcludeVat"
        Me.chkExcludeVat.Size = New System.Drawing.Size(90, 17)
        Me.chkExcludeVat.Text = "Exclude VAT"
        Me.chkExcludeVat.AutoSize = True
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(190, 10)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigatePrevious.Text = "<"
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Location = New System.Drawing.Point(230, 10)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigateNext.Text = ">"
        '
        'btnNote
        '
        Me.btnNote.Location = New System.Drawing.Point(290, 10)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(75, 28)
        Me.btnNote.Text = "Note"
        '
        'btnPayment
        '
        Me.btnPayment.Location = New System.Drawing.Point(370, 10)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(75, 28)
        Me.btnPayment.Text = "Payment"
        '
        'btnCancelRemaider
        '
        Me.btnCancelRemaider.Location = New System.Drawing.Point(450, 10)
        Me.btnCancelRemaider.Name = "btnCancelRemaider"
        Me.btnCancelRemaider.Size = New System.Drawing.Size(120, 28)
        Me.btnCancelRemaider.Text = "Cancel Remainder"
        '
        'btnDesRefPreview
        '
        Me.btnDesRefPreview.Location = New System.Drawing.Point(578, 10)
        Me.btnDesRefPreview.Name = "btnDesRefPreview"
        Me.btnDesRefPreview.Size = New System.Drawing.Size(90, 28)
        Me.btnDesRefPreview.Text = "Preview"
        '
        'btnAutrhorised
        '
        Me.btnAutrhorised.Location = New System.Drawing.Point(675, 11)
        Me.btnAutrhorised.Name = "btnAutrhorised"
        Me.btnAutrhorised.Size = New System.Drawing.Size(90, 28)
        Me.btnAutrhorised.Text = "Authorise"
        '
        'btnCompleteOrder
        '
        Me.btnCompleteOrder.Location = New System.Drawing.Point(771, 11)
        Me.btnCompleteOrder.Name = "btnCompleteOrder"
        Me.btnCompleteOrder.Size = New System.Drawing.Size(90, 28)
        Me.btnCompleteOrder.Text = "Complete"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(866, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(40, 28)
        Me.btnCancel.Text = "Cancel"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(910, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(40, 28)
        Me.btnClose.Text = "Close"
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Controls.Add(Me.btnCancel)
        Me.pnlAction.Controls.Add(Me.btnCompleteOrder)
        Me.pnlAction.Controls.Add(Me.btnAutrhorised)
        Me.pnlAction.Controls.Add(Me.btnDesRefPreview)
        Me.pnlAction.Controls.Add(Me.btnCancelRemaider)
        Me.pnlAction.Controls.Add(Me.btnPayment)
        Me.pnlAction.Controls.Add(Me.btnNote)
        Me.pnlAction.Controls.Add(Me.btnNavigateNext)
        Me.pnlAction.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlAction.Controls.Add(Me.chkExcludeVat)
        Me.pnlAction.Controls.Add(Me.chkPO)
        Me.pnlAction.Controls.Add(Me.chkManualSale)
        Me.pnlAction.Controls.Add(Me.chkQuotation)
        Me.Controls.Add(Me.pnlAction)
        Me.pnlStatus.Controls.Add(Me.chkSupplierConfirmed)
        Me.pnlStatus.Controls.Add(Me.chkTCRead)
        Me.pnlStatus.Controls.Add(Me.chkCv2Avs)
        Me.pnlStatus.Controls.Add(Me.chkPacNumber)
        Me.pnlStatus.Controls.Add(Me.chkProof)
        Me.pnlStatus.Controls.Add(Me.chkCreditCheck)
        Me.pnlStatus.Controls.Add(Me.chkConnection)
        Me.pnlSummary.Controls.Add(Me.pnlStatus)
        Me.pnlSummary.Controls.Add(Me.btnShowHide)
        Me.pnlSummary.Controls.Add(Me.Label7)
        Me.pnlSearch.Controls.Add(Me.Label6)
        Me.pnlSummary.Controls.Add(Me.txtEmail)
        Me.pnlSummary.Controls.Add(Me.Label24)
        Me.pnlSummary.Controls.Add(Me.txtMobile)
        Me.pnlSummary.Controls.Add(Me.Label23)
        Me.pnlSummary.Controls.Add(Me.txtPhone)
        Me.pnlSummary.Controls.Add(Me.Label22)
        Me.pnlSummary.Controls.Add(Me.lnkMonthlyCharge)
        Me.pnlSummary.Controls.Add(Me.Label21)
        Me.pnlSummary.Controls.Add(Me.cmbInvoiceAddress)
        Me.pnlSummary.Controls.Add(Me.Label5)
        Me.pnlSummary.Controls.Add(Me.lnkDeliveryAdd)
        Me.pnlSummary.Controls.Add(Me.cmbDeliveryAddress)
        Me.pnlSummary.Controls.Add(Me.txtDeliveryAddress)
        Me.pnlSummary.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.chkPartialDelivery)
        Me.pnlSearch.Controls.Add(Me.chkBackOrder)
        Me.pnlSummary.Controls.Add(Me.cmbDeliveryMethod)
        Me.pnlSummary.Controls.Add(Me.Label1)
        Me.pnlSummary.Controls.Add(Me.lblMargin)
        Me.pnlSummary.Controls.Add(Me.lblGP)
        Me.Controls.Add(Me.pnlSummary)
        Me.pnlSearch.Controls.Add(Me.btnAddTrackable)
        Me.pnlSearch.Controls.Add(Me.btnBrowse)
        Me.pnlSearch.Controls.Add(Me.txtScanItem)
        Me.pnlSearch.Controls.Add(Me.cboStock)
        Me.pnlSearch.Controls.Add(Me.lblStock)
        Me.Panel5.Controls.Add(Me.pnlSearch)
        Me.Panel6.Controls.Add(Me.btnChangeSupplierCode)
        Me.Panel6.Controls.Add(Me.btnEditCost)
        Me.Panel6.Controls.Add(Me.btnEditCashBack)
        Me.Panel6.Controls.Add(Me.btnEditAll)
        Me.Panel6.Controls.Add(Me.btnEditItem)
        Me.pnlSearch.Controls.Add(Me.btnDeal)
        Me.Panel6.Controls.Add(Me.btnDecreaseQty)
        Me.Panel6.Controls.Add(Me.btnIncreaseQty)
        Me.pnlDetails.Controls.Add(Me.Panel6)
        Me.pnlDetails.Controls.Add(Me.dgvSaleOrderDetail)
        Me.Panel5.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.pnlCustomer)
        Me.pnlHeading.Controls.Add(Me.cmbFulFillmentSite)
        Me.pnlHeading.Controls.Add(Me.btnClearPO)
        Me.pnlHeading.Controls.Add(Me.btnBrowsPO)
        Me.pnlHeading.Controls.Add(Me.lnkPO)
        Me.pnlHeading.Controls.Add(Me.lblSupplierRepondStatus)
        Me.pnlHeading.Controls.Add(Me.lnklblCustomerHistory)
        Me.pnlHeading.Controls.Add(Me.dtpSaleDate)
        Me.pnlHeading.Controls.Add(Me.lblSaleNo)
        Me.pnlHeading.Controls.Add(Me.lblCampaign)
        Me.pnlHeading.Controls.Add(Me.cboCampaignCode)
        Me.pnlHeading.Controls.Add(Me.btnEditPORef)
        Me.pnlHeading.Controls.Add(Me.txtOrderRef)
        Me.pnlHeading.Controls.Add(Me.lblOrderRef)
        Me.pnlHeading.Controls.Add(Me.btnCv2AvsCheck)
        Me.pnlHeading.Controls.Add(Me.btnOpen)
        Me.pnlHeading.Controls.Add(Me.btnNew)
        Me.pnlHeading.Controls.Add(Me.btnCustomerSearch)
        Me.pnlHeading.Controls.Add(Me.txtContactPerson)
        Me.pnlHeading.Controls.Add(Me.Label3)
        Me.pnlName.Controls.Add(Me.lnkCustomer)
        Me.pnlHeading.Controls.Add(Me.pnlName)
        Me.pnlHeading.Controls.Add(Me.lblCustomer)
        Me.Panel2.Controls.Add(Me.pnlHeading)
        Me.Controls.Add(Me.Panel2)
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.Location = New System.Drawing.Point(10, 2)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(600, 30)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        Me.tssbAction.Name = "tssbAction"
        Me.tssbAction.Text = "Action"
        Me.tsbChangeEmployee.Name = "tsbChangeEmployee"
        Me.tsbChangeEmployee.Text = "Change Employee"
        Me.tsbChangeSaleAdmin.Name = "tsbChangeSaleAdmin"
        Me.tsbChangeSaleAdmin.Text = "Change Sale Admin"
        Me.tslSaleAdmin.Name = "tslSaleAdmin"
        Me.tslSaleAdmin.Text = "Sale Admin:"
        Me.tstSaleAdmin.Name = "tstSaleAdmin"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbAction, Me.tsbChangeEmployee, Me.tsbChangeSaleAdmin, Me.tslSaleAdmin, Me.tstSaleAdmin})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.pnlAction.Controls.Add(Me.ToolStripContainer1)
        Me.ds.DataSetName = "NewDataSet"
        Me.dsChanges.DataSetName = "NewDataSet"
        Me.dsReturn.DataSetName = "NewDataSet"
        Me.mdsProductSupplierCostUpdate.DataSetName = "NewDataSet"
        '
        'frmSaleBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 666)
        Me.Name = "frmSaleBase"
        Me.Text = "Sale"
        CType(Me.dgvSaleOrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mdsProductSupplierCostUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Protected Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Protected Friend WithEvents pnlHeading As System.Windows.Forms.Panel
    Protected Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Protected Friend WithEvents pnlName As System.Windows.Forms.Panel
    Protected Friend WithEvents lnkCustomer As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents Label3 As System.Windows.Forms.Label
    Protected Friend WithEvents txtContactPerson As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Protected Friend WithEvents btnNew As System.Windows.Forms.Button
    Protected Friend WithEvents btnOpen As System.Windows.Forms.Button
    Protected Friend WithEvents btnCv2AvsCheck As System.Windows.Forms.Button
    Protected Friend WithEvents lblOrderRef As System.Windows.Forms.Label
    Protected Friend WithEvents txtOrderRef As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnEditPORef As System.Windows.Forms.Button
    Protected Friend WithEvents cboCampaignCode As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lblCampaign As System.Windows.Forms.Label
    Protected Friend WithEvents lblSaleNo As System.Windows.Forms.Label
    Protected Friend WithEvents dtpSaleDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lnklblCustomerHistory As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents lblSupplierRepondStatus As System.Windows.Forms.Label
    Protected Friend WithEvents lnkPO As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents btnBrowsPO As System.Windows.Forms.Button
    Protected Friend WithEvents btnClearPO As System.Windows.Forms.Button
    Protected Friend WithEvents cmbFulFillmentSite As System.Windows.Forms.ComboBox
    Protected Friend WithEvents pnlCustomer As System.Windows.Forms.Panel
    Protected Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Protected Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Protected Friend WithEvents dgvSaleOrderDetail As System.Windows.Forms.DataGridView
    Protected Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Protected Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Protected Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Protected Friend WithEvents btnDeal As System.Windows.Forms.Button
    Protected Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Protected Friend WithEvents btnEditAll As System.Windows.Forms.Button
    Protected Friend WithEvents btnEditCashBack As System.Windows.Forms.Button
    Protected Friend WithEvents btnEditCost As System.Windows.Forms.Button
    Protected Friend WithEvents btnChangeSupplierCode As System.Windows.Forms.Button
    Protected Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Protected Friend WithEvents lblStock As System.Windows.Forms.Label
    Protected Friend WithEvents cboStock As System.Windows.Forms.ComboBox
    Protected Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddTrackable As System.Windows.Forms.Button
    Protected Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Protected Friend WithEvents lblGP As System.Windows.Forms.Label
    Protected Friend WithEvents lblMargin As System.Windows.Forms.Label
    Protected Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents cmbDeliveryMethod As System.Windows.Forms.ComboBox
    Protected Friend WithEvents chkBackOrder As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkPartialDelivery As System.Windows.Forms.CheckBox
    Protected Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected Friend WithEvents txtDeliveryAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents cmbDeliveryAddress As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lnkDeliveryAdd As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents Label5 As System.Windows.Forms.Label
    Protected Friend WithEvents cmbInvoiceAddress As System.Windows.Forms.ComboBox
    Protected Friend WithEvents Label21 As System.Windows.Forms.Label
    Protected Friend WithEvents lnkMonthlyCharge As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents Label22 As System.Windows.Forms.Label
    Protected Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Protected Friend WithEvents Label23 As System.Windows.Forms.Label
    Protected Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Protected Friend WithEvents Label24 As System.Windows.Forms.Label
    Protected Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Protected Friend WithEvents Label6 As System.Windows.Forms.Label
    Protected Friend WithEvents Label7 As System.Windows.Forms.Label
    Protected Friend WithEvents btnShowHide As System.Windows.Forms.Button
    Protected Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Protected Friend WithEvents chkConnection As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkCreditCheck As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkProof As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkPacNumber As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkCv2Avs As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkTCRead As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkSupplierConfirmed As System.Windows.Forms.CheckBox
    Protected Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Protected Friend WithEvents chkQuotation As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkManualSale As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkPO As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkExcludeVat As System.Windows.Forms.CheckBox
    Protected Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Protected Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Protected Friend WithEvents btnNote As System.Windows.Forms.Button
    Protected Friend WithEvents btnPayment As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancelRemaider As System.Windows.Forms.Button
    Protected Friend WithEvents btnDesRefPreview As System.Windows.Forms.Button
    Protected Friend WithEvents btnAutrhorised As System.Windows.Forms.Button
    Protected Friend WithEvents btnCompleteOrder As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Protected Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Protected Friend WithEvents tssbAction As System.Windows.Forms.ToolStripSplitButton
    Protected Friend WithEvents tsbChangeEmployee As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents tsbChangeSaleAdmin As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents tslSaleAdmin As System.Windows.Forms.ToolStripLabel
    Protected Friend WithEvents tstSaleAdmin As System.Windows.Forms.ToolStripTextBox
    Protected Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Protected Friend WithEvents ds As System.Data.DataSet
    Protected Friend WithEvents dsChanges As System.Data.DataSet
    Protected Friend WithEvents dsReturn As System.Data.DataSet
    Protected Friend WithEvents mdsProductSupplierCostUpdate As System.Data.DataSet
End Class
