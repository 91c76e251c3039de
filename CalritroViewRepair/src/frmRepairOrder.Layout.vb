Imports Calritro.View.Common

''' <summary>
''' The layout of the repair order screen: the controls its pieces declare, placed in the header,
''' the item panes (gpbMain: the selected item's sale and supplier details, the notes), the stage
''' panes (gpbDetails, filled by the constructor) and the charges summary with the checkout.
''' </summary>
Partial Public Class frmRepairOrder

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.repairOrderBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.roItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolTip = New Common.ToolTip()
        Me.tsMenu = New System.Windows.Forms.ToolStrip()
        Me.bindNavMain = New System.Windows.Forms.BindingNavigator()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.label5 = New System.Windows.Forms.Label()
        Me.lblRepairOrderReference = New System.Windows.Forms.Label()
        Me.dtpRepairOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lnklblCustomer = New System.Windows.Forms.LinkLabel()
        Me.lblShowHideHeader = New System.Windows.Forms.LinkLabel()
        Me.pnlCustomerDetails = New System.Windows.Forms.Panel()
        Me.lblAddressLine = New System.Windows.Forms.Label()
        Me.lblTown = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnklblNoOfPreviousSales = New System.Windows.Forms.LinkLabel()
        Me.lblLastSaleDateLabel = New System.Windows.Forms.Label()
        Me.lblLastSaleDate = New System.Windows.Forms.Label()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.gpbMain = New BarTender.GroupPaneBar()
        Me.pnlSelectedItemSaleDetails = New System.Windows.Forms.Panel()
        Me.label4 = New System.Windows.Forms.Label()
        Me.lblSacnItemDescription = New System.Windows.Forms.Label()
        Me.lnklblSaleOrderRef = New System.Windows.Forms.LinkLabel()
        Me.lblSODate = New System.Windows.Forms.Label()
        Me.lnklblInvoiceReference = New System.Windows.Forms.LinkLabel()
        Me.lblInvoiceCost = New System.Windows.Forms.Label()
        Me.lblSoldPrice = New System.Windows.Forms.Label()
        Me.lblSalePerson = New System.Windows.Forms.Label()
        Me.lblInsuredBy = New System.Windows.Forms.Label()
        Me.lblInsuranceProduct = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWarranty = New System.Windows.Forms.TextBox()
        Me.lnklblWarrantyDetails = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lnklblNoOfRepairedTimesEarlier = New System.Windows.Forms.LinkLabel()
        Me.pnlSelectedItemSupplierDetails = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblGRNRef = New System.Windows.Forms.Label()
        Me.lblGRNDate = New System.Windows.Forms.Label()
        Me.pnlNotes = New System.Windows.Forms.Panel()
        Me.label9 = New System.Windows.Forms.Label()
        Me.txtDefectNotes = New System.Windows.Forms.TextBox()
        Me.label12 = New System.Windows.Forms.Label()
        Me.txtOtherNotes = New System.Windows.Forms.TextBox()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.btnSearchItem = New System.Windows.Forms.Button()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.cmbItem = New System.Windows.Forms.ComboBox()
        Me.btnRemoveItem = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.lblCurrentItem = New System.Windows.Forms.Label()
        Me.chkItemNotExpected = New System.Windows.Forms.CheckBox()
        Me.chkCompleteSetReceived = New System.Windows.Forms.CheckBox()
        Me.lnklblCollapseAll = New System.Windows.Forms.LinkLabel()
        Me.gpbDetails = New BarTender.GroupPaneBar()
        Me.pnlSaleDetails = New System.Windows.Forms.Panel()
        Me.dgvSummary = New System.Windows.Forms.DataGridView()
        Me.btnAddMoreCharges = New System.Windows.Forms.Button()
        Me.chkExcludeVAT = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNoOfItems = New System.Windows.Forms.TextBox()
        Me.txtPrice = New CurrencyTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtVat = New CurrencyTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotal = New CurrencyTextBox()
        Me.pnlGP = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ctxtTotalDeposit = New CurrencyTextBox()
        Me.btnAcceptDeposit = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ctxtTotalReturnDeposit = New CurrencyTextBox()
        Me.btnReturnDeposit = New System.Windows.Forms.Button()
        Me.chkPrintInvoice = New System.Windows.Forms.CheckBox()
        Me.chkPrintToken = New System.Windows.Forms.CheckBox()
        Me.btnCheckout = New System.Windows.Forms.Button()
        Me.btnPhoneHostory = New System.Windows.Forms.Button()
        Me.btnContinueToSO = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnldata = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsbtnNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnCustomer = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnUser = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.dgvSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repairOrderBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.roItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMenu
        '
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Dock = System.Windows.Forms.DockStyle.Top
        '
        'bindNavMain
        '
        Me.bindNavMain.Name = "bindNavMain"
        Me.bindNavMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.bindNavMain.BindingSource = Me.repairOrderBindingSource
        Me.bindNavMain.CountItem = Me.BindingNavigatorCountItem
        Me.bindNavMain.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.bindNavMain.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.bindNavMain.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.bindNavMain.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.bindNavMain.PositionItem = Me.BindingNavigatorPositionItem
        Me.bindNavMain.AddNewItem = Nothing
        Me.bindNavMain.DeleteItem = Nothing
        '
        'pnlMain
        '
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'pnlHeader
        '
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Size = New System.Drawing.Size(1000, 92)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        '
        'label5
        '
        Me.label5.Name = "label5"
        Me.label5.Location = New System.Drawing.Point(8, 8)
        Me.label5.Size = New System.Drawing.Size(95, 13)
        Me.label5.Text = "Repair Order :"
        Me.label5.AutoSize = True
        '
        'lblRepairOrderReference
        '
        Me.lblRepairOrderReference.Name = "lblRepairOrderReference"
        Me.lblRepairOrderReference.Location = New System.Drawing.Point(105, 8)
        Me.lblRepairOrderReference.Size = New System.Drawing.Size(150, 13)
        Me.lblRepairOrderReference.Text = ""
        '
        'dtpRepairOrderDate
        '
        Me.dtpRepairOrderDate.Name = "dtpRepairOrderDate"
        Me.dtpRepairOrderDate.Location = New System.Drawing.Point(270, 4)
        Me.dtpRepairOrderDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpRepairOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpRepairOrderDate.Enabled = False
        '
        'lblUser
        '
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Location = New System.Drawing.Point(400, 8)
        Me.lblUser.Size = New System.Drawing.Size(150, 13)
        Me.lblUser.Text = ""
        '
        'lnklblCustomer
        '
        Me.lnklblCustomer.Name = "lnklblCustomer"
        Me.lnklblCustomer.Location = New System.Drawing.Point(8, 30)
        Me.lnklblCustomer.Size = New System.Drawing.Size(250, 13)
        Me.lnklblCustomer.Text = "Customer"
        Me.lnklblCustomer.AutoSize = True
        '
        'lblShowHideHeader
        '
        Me.lblShowHideHeader.Name = "lblShowHideHeader"
        Me.lblShowHideHeader.Location = New System.Drawing.Point(900, 8)
        Me.lblShowHideHeader.Size = New System.Drawing.Size(90, 13)
        Me.lblShowHideHeader.Text = "Hide Header"
        Me.lblShowHideHeader.AutoSize = True
        '
        'pnlCustomerDetails
        '
        Me.pnlCustomerDetails.Name = "pnlCustomerDetails"
        Me.pnlCustomerDetails.Location = New System.Drawing.Point(270, 28)
        Me.pnlCustomerDetails.Size = New System.Drawing.Size(720, 60)
        '
        'lblAddressLine
        '
        Me.lblAddressLine.Name = "lblAddressLine"
        Me.lblAddressLine.Location = New System.Drawing.Point(0, 2)
        Me.lblAddressLine.Size = New System.Drawing.Size(340, 13)
        Me.lblAddressLine.Text = ""
        '
        'lblTown
        '
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Location = New System.Drawing.Point(0, 20)
        Me.lblTown.Size = New System.Drawing.Size(200, 13)
        Me.lblTown.Text = ""
        '
        'lblPhone
        '
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Location = New System.Drawing.Point(350, 2)
        Me.lblPhone.Size = New System.Drawing.Size(150, 13)
        Me.lblPhone.Text = ""
        '
        'lblEmail
        '
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Location = New System.Drawing.Point(350, 20)
        Me.lblEmail.Size = New System.Drawing.Size(200, 13)
        Me.lblEmail.Text = ""
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(0, 40)
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.Text = "Previous sales :"
        Me.Label2.AutoSize = True
        '
        'lnklblNoOfPreviousSales
        '
        Me.lnklblNoOfPreviousSales.Name = "lnklblNoOfPreviousSales"
        Me.lnklblNoOfPreviousSales.Location = New System.Drawing.Point(112, 40)
        Me.lnklblNoOfPreviousSales.Size = New System.Drawing.Size(40, 13)
        Me.lnklblNoOfPreviousSales.Text = "0"
        Me.lnklblNoOfPreviousSales.AutoSize = True
        '
        'lblLastSaleDateLabel
        '
        Me.lblLastSaleDateLabel.Name = "lblLastSaleDateLabel"
        Me.lblLastSaleDateLabel.Location = New System.Drawing.Point(350, 40)
        Me.lblLastSaleDateLabel.Size = New System.Drawing.Size(90, 13)
        Me.lblLastSaleDateLabel.Text = "Last sale :"
        Me.lblLastSaleDateLabel.AutoSize = True
        '
        'lblLastSaleDate
        '
        Me.lblLastSaleDate.Name = "lblLastSaleDate"
        Me.lblLastSaleDate.Location = New System.Drawing.Point(445, 40)
        Me.lblLastSaleDate.Size = New System.Drawing.Size(100, 13)
        Me.lblLastSaleDate.Text = ""
        '
        'pnlBody
        '
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'gpbMain
        '
        Me.gpbMain.Name = "gpbMain"
        Me.gpbMain.Location = New System.Drawing.Point(0, 0)
        Me.gpbMain.Size = New System.Drawing.Size(330, 500)
        Me.gpbMain.Dock = System.Windows.Forms.DockStyle.Left
        '
        'pnlSelectedItemSaleDetails
        '
        Me.pnlSelectedItemSaleDetails.Name = "pnlSelectedItemSaleDetails"
        Me.pnlSelectedItemSaleDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelectedItemSaleDetails.Size = New System.Drawing.Size(320, 170)
        '
        'label4
        '
        Me.label4.Name = "label4"
        Me.label4.Location = New System.Drawing.Point(4, 4)
        Me.label4.Size = New System.Drawing.Size(70, 13)
        Me.label4.Text = "Item :"
        Me.label4.AutoSize = True
        '
        'lblSacnItemDescription
        '
        Me.lblSacnItemDescription.Name = "lblSacnItemDescription"
        Me.lblSacnItemDescription.Location = New System.Drawing.Point(80, 4)
        Me.lblSacnItemDescription.Size = New System.Drawing.Size(230, 13)
        Me.lblSacnItemDescription.Text = ""
        '
        'lnklblSaleOrderRef
        '
        Me.lnklblSaleOrderRef.Name = "lnklblSaleOrderRef"
        Me.lnklblSaleOrderRef.Location = New System.Drawing.Point(4, 22)
        Me.lnklblSaleOrderRef.Size = New System.Drawing.Size(150, 13)
        Me.lnklblSaleOrderRef.Text = ""
        '
        'lblSODate
        '
        Me.lblSODate.Name = "lblSODate"
        Me.lblSODate.Location = New System.Drawing.Point(160, 22)
        Me.lblSODate.Size = New System.Drawing.Size(150, 13)
        Me.lblSODate.Text = ""
        '
        'lnklblInvoiceReference
        '
        Me.lnklblInvoiceReference.Name = "lnklblInvoiceReference"
        Me.lnklblInvoiceReference.Location = New System.Drawing.Point(4, 40)
        Me.lnklblInvoiceReference.Size = New System.Drawing.Size(150, 13)
        Me.lnklblInvoiceReference.Text = ""
        '
        'lblInvoiceCost
        '
        Me.lblInvoiceCost.Name = "lblInvoiceCost"
        Me.lblInvoiceCost.Location = New System.Drawing.Point(160, 40)
        Me.lblInvoiceCost.Size = New System.Drawing.Size(150, 13)
        Me.lblInvoiceCost.Text = ""
        '
        'lblSoldPrice
        '
        Me.lblSoldPrice.Name = "lblSoldPrice"
        Me.lblSoldPrice.Location = New System.Drawing.Point(4, 58)
        Me.lblSoldPrice.Size = New System.Drawing.Size(150, 13)
        Me.lblSoldPrice.Text = ""
        '
        'lblSalePerson
        '
        Me.lblSalePerson.Name = "lblSalePerson"
        Me.lblSalePerson.Location = New System.Drawing.Point(160, 58)
        Me.lblSalePerson.Size = New System.Drawing.Size(150, 13)
        Me.lblSalePerson.Text = ""
        '
        'lblInsuredBy
        '
        Me.lblInsuredBy.Name = "lblInsuredBy"
        Me.lblInsuredBy.Location = New System.Drawing.Point(4, 76)
        Me.lblInsuredBy.Size = New System.Drawing.Size(150, 13)
        Me.lblInsuredBy.Text = ""
        '
        'lblInsuranceProduct
        '
        Me.lblInsuranceProduct.Name = "lblInsuranceProduct"
        Me.lblInsuranceProduct.Location = New System.Drawing.Point(160, 76)
        Me.lblInsuranceProduct.Size = New System.Drawing.Size(150, 13)
        Me.lblInsuranceProduct.Text = ""
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(4, 96)
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.Text = "Warranty :"
        Me.Label10.AutoSize = True
        '
        'txtWarranty
        '
        Me.txtWarranty.Name = "txtWarranty"
        Me.txtWarranty.Location = New System.Drawing.Point(80, 93)
        Me.txtWarranty.Size = New System.Drawing.Size(120, 21)
        Me.txtWarranty.ReadOnly = True
        '
        'lnklblWarrantyDetails
        '
        Me.lnklblWarrantyDetails.Name = "lnklblWarrantyDetails"
        Me.lnklblWarrantyDetails.Location = New System.Drawing.Point(205, 96)
        Me.lnklblWarrantyDetails.Size = New System.Drawing.Size(100, 13)
        Me.lnklblWarrantyDetails.Text = "Warranty details"
        Me.lnklblWarrantyDetails.AutoSize = True
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(4, 122)
        Me.Label6.Size = New System.Drawing.Size(130, 13)
        Me.Label6.Text = "Repaired earlier :"
        Me.Label6.AutoSize = True
        '
        'lnklblNoOfRepairedTimesEarlier
        '
        Me.lnklblNoOfRepairedTimesEarlier.Name = "lnklblNoOfRepairedTimesEarlier"
        Me.lnklblNoOfRepairedTimesEarlier.Location = New System.Drawing.Point(140, 122)
        Me.lnklblNoOfRepairedTimesEarlier.Size = New System.Drawing.Size(40, 13)
        Me.lnklblNoOfRepairedTimesEarlier.Text = "0"
        Me.lnklblNoOfRepairedTimesEarlier.AutoSize = True
        '
        'pnlSelectedItemSupplierDetails
        '
        Me.pnlSelectedItemSupplierDetails.Name = "pnlSelectedItemSupplierDetails"
        Me.pnlSelectedItemSupplierDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelectedItemSupplierDetails.Size = New System.Drawing.Size(320, 70)
        '
        'label3
        '
        Me.label3.Name = "label3"
        Me.label3.Location = New System.Drawing.Point(4, 4)
        Me.label3.Size = New System.Drawing.Size(70, 13)
        Me.label3.Text = "Supplier :"
        Me.label3.AutoSize = True
        '
        'lblSupplier
        '
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Location = New System.Drawing.Point(80, 4)
        Me.lblSupplier.Size = New System.Drawing.Size(230, 13)
        Me.lblSupplier.Text = ""
        '
        'lblGRNRef
        '
        Me.lblGRNRef.Name = "lblGRNRef"
        Me.lblGRNRef.Location = New System.Drawing.Point(4, 22)
        Me.lblGRNRef.Size = New System.Drawing.Size(300, 13)
        Me.lblGRNRef.Text = ""
        '
        'lblGRNDate
        '
        Me.lblGRNDate.Name = "lblGRNDate"
        Me.lblGRNDate.Location = New System.Drawing.Point(4, 40)
        Me.lblGRNDate.Size = New System.Drawing.Size(300, 13)
        Me.lblGRNDate.Text = ""
        '
        'pnlNotes
        '
        Me.pnlNotes.Name = "pnlNotes"
        Me.pnlNotes.Location = New System.Drawing.Point(0, 0)
        Me.pnlNotes.Size = New System.Drawing.Size(320, 150)
        '
        'label9
        '
        Me.label9.Name = "label9"
        Me.label9.Location = New System.Drawing.Point(4, 4)
        Me.label9.Size = New System.Drawing.Size(100, 13)
        Me.label9.Text = "Defect notes :"
        Me.label9.AutoSize = True
        '
        'txtDefectNotes
        '
        Me.txtDefectNotes.Name = "txtDefectNotes"
        Me.txtDefectNotes.Location = New System.Drawing.Point(4, 20)
        Me.txtDefectNotes.Size = New System.Drawing.Size(310, 50)
        Me.txtDefectNotes.Multiline = True
        '
        'label12
        '
        Me.label12.Name = "label12"
        Me.label12.Location = New System.Drawing.Point(4, 74)
        Me.label12.Size = New System.Drawing.Size(100, 13)
        Me.label12.Text = "Other notes :"
        Me.label12.AutoSize = True
        '
        'txtOtherNotes
        '
        Me.txtOtherNotes.Name = "txtOtherNotes"
        Me.txtOtherNotes.Location = New System.Drawing.Point(4, 90)
        Me.txtOtherNotes.Size = New System.Drawing.Size(310, 50)
        Me.txtOtherNotes.Multiline = True
        '
        'pnlDetail
        '
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'txtScanItem
        '
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Location = New System.Drawing.Point(8, 8)
        Me.txtScanItem.Size = New System.Drawing.Size(180, 21)
        '
        'btnSearchItem
        '
        Me.btnSearchItem.Name = "btnSearchItem"
        Me.btnSearchItem.Location = New System.Drawing.Point(192, 6)
        Me.btnSearchItem.Size = New System.Drawing.Size(70, 25)
        Me.btnSearchItem.Text = "Search"
        '
        'btnAddItem
        '
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Location = New System.Drawing.Point(266, 6)
        Me.btnAddItem.Size = New System.Drawing.Size(60, 25)
        Me.btnAddItem.Text = "Add"
        '
        'cmbItem
        '
        Me.cmbItem.Name = "cmbItem"
        Me.cmbItem.Location = New System.Drawing.Point(340, 8)
        Me.cmbItem.Size = New System.Drawing.Size(220, 21)
        Me.cmbItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Location = New System.Drawing.Point(564, 6)
        Me.btnRemoveItem.Size = New System.Drawing.Size(70, 25)
        Me.btnRemoveItem.Text = "Remove"
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(640, 6)
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(30, 25)
        Me.btnNavigatePrevious.Text = "<"
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.Location = New System.Drawing.Point(672, 6)
        Me.btnNavigateNext.Size = New System.Drawing.Size(30, 25)
        Me.btnNavigateNext.Text = ">"
        '
        'lblCurrentItem
        '
        Me.lblCurrentItem.Name = "lblCurrentItem"
        Me.lblCurrentItem.Location = New System.Drawing.Point(8, 36)
        Me.lblCurrentItem.Size = New System.Drawing.Size(300, 13)
        Me.lblCurrentItem.Text = ""
        '
        'chkItemNotExpected
        '
        Me.chkItemNotExpected.Name = "chkItemNotExpected"
        Me.chkItemNotExpected.Location = New System.Drawing.Point(340, 36)
        Me.chkItemNotExpected.Size = New System.Drawing.Size(150, 17)
        Me.chkItemNotExpected.Text = "Item not expected"
        Me.chkItemNotExpected.AutoSize = True
        '
        'chkCompleteSetReceived
        '
        Me.chkCompleteSetReceived.Name = "chkCompleteSetReceived"
        Me.chkCompleteSetReceived.Location = New System.Drawing.Point(500, 36)
        Me.chkCompleteSetReceived.Size = New System.Drawing.Size(170, 17)
        Me.chkCompleteSetReceived.Text = "Complete set received"
        Me.chkCompleteSetReceived.AutoSize = True
        '
        'lnklblCollapseAll
        '
        Me.lnklblCollapseAll.Name = "lnklblCollapseAll"
        Me.lnklblCollapseAll.Location = New System.Drawing.Point(600, 56)
        Me.lnklblCollapseAll.Size = New System.Drawing.Size(80, 13)
        Me.lnklblCollapseAll.Text = "Collapse all"
        Me.lnklblCollapseAll.AutoSize = True
        '
        'gpbDetails
        '
        Me.gpbDetails.Name = "gpbDetails"
        Me.gpbDetails.Location = New System.Drawing.Point(8, 72)
        Me.gpbDetails.Size = New System.Drawing.Size(680, 270)
        Me.gpbDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'pnlSaleDetails
        '
        Me.pnlSaleDetails.Name = "pnlSaleDetails"
        Me.pnlSaleDetails.Location = New System.Drawing.Point(8, 346)
        Me.pnlSaleDetails.Size = New System.Drawing.Size(680, 190)
        Me.pnlSaleDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'dgvSummary
        '
        Me.dgvSummary.Name = "dgvSummary"
        Me.dgvSummary.Location = New System.Drawing.Point(0, 0)
        Me.dgvSummary.Size = New System.Drawing.Size(440, 150)
        Me.dgvSummary.AllowUserToAddRows = False
        Me.dgvSummary.AllowUserToDeleteRows = False
        Me.dgvSummary.RowHeadersVisible = False
        Me.dgvSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'btnAddMoreCharges
        '
        Me.btnAddMoreCharges.Name = "btnAddMoreCharges"
        Me.btnAddMoreCharges.Location = New System.Drawing.Point(0, 155)
        Me.btnAddMoreCharges.Size = New System.Drawing.Size(120, 25)
        Me.btnAddMoreCharges.Text = "Add more charges"
        '
        'chkExcludeVAT
        '
        Me.chkExcludeVAT.Name = "chkExcludeVAT"
        Me.chkExcludeVAT.Location = New System.Drawing.Point(130, 158)
        Me.chkExcludeVAT.Size = New System.Drawing.Size(100, 17)
        Me.chkExcludeVAT.Text = "Exclude VAT"
        Me.chkExcludeVAT.AutoSize = True
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(450, 4)
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.Text = "Items / Price :"
        Me.Label11.AutoSize = True
        '
        'txtNoOfItems
        '
        Me.txtNoOfItems.Name = "txtNoOfItems"
        Me.txtNoOfItems.Location = New System.Drawing.Point(535, 1)
        Me.txtNoOfItems.Size = New System.Drawing.Size(30, 21)
        Me.txtNoOfItems.ReadOnly = True
        '
        'txtPrice
        '
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Location = New System.Drawing.Point(570, 1)
        Me.txtPrice.Size = New System.Drawing.Size(105, 21)
        Me.txtPrice.ReadOnly = True
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(450, 28)
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.Text = "VAT :"
        Me.Label13.AutoSize = True
        '
        'txtVat
        '
        Me.txtVat.Name = "txtVat"
        Me.txtVat.Location = New System.Drawing.Point(570, 25)
        Me.txtVat.Size = New System.Drawing.Size(105, 21)
        Me.txtVat.ReadOnly = True
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(450, 52)
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.Text = "Total :"
        Me.Label14.AutoSize = True
        '
        'txtTotal
        '
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Location = New System.Drawing.Point(570, 49)
        Me.txtTotal.Size = New System.Drawing.Size(105, 21)
        Me.txtTotal.ReadOnly = True
        '
        'pnlGP
        '
        Me.pnlGP.Name = "pnlGP"
        Me.pnlGP.Location = New System.Drawing.Point(450, 74)
        Me.pnlGP.Size = New System.Drawing.Size(225, 20)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(0, 3)
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.Text = "GP :"
        Me.Label15.AutoSize = True
        '
        'lblGP
        '
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Location = New System.Drawing.Point(120, 3)
        Me.lblGP.Size = New System.Drawing.Size(100, 13)
        Me.lblGP.Text = ""
        '
        'Label19
        '
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(450, 98)
        Me.Label19.Size = New System.Drawing.Size(80, 13)
        Me.Label19.Text = "Deposit :"
        Me.Label19.AutoSize = True
        '
        'ctxtTotalDeposit
        '
        Me.ctxtTotalDeposit.Name = "ctxtTotalDeposit"
        Me.ctxtTotalDeposit.Location = New System.Drawing.Point(535, 95)
        Me.ctxtTotalDeposit.Size = New System.Drawing.Size(70, 21)
        Me.ctxtTotalDeposit.ReadOnly = True
        '
        'btnAcceptDeposit
        '
        Me.btnAcceptDeposit.Name = "btnAcceptDeposit"
        Me.btnAcceptDeposit.Location = New System.Drawing.Point(610, 94)
        Me.btnAcceptDeposit.Size = New System.Drawing.Size(65, 23)
        Me.btnAcceptDeposit.Text = "Accept"
        '
        'Label27
        '
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(450, 124)
        Me.Label27.Size = New System.Drawing.Size(80, 13)
        Me.Label27.Text = "Returned :"
        Me.Label27.AutoSize = True
        '
        'ctxtTotalReturnDeposit
        '
        Me.ctxtTotalReturnDeposit.Name = "ctxtTotalReturnDeposit"
        Me.ctxtTotalReturnDeposit.Location = New System.Drawing.Point(535, 121)
        Me.ctxtTotalReturnDeposit.Size = New System.Drawing.Size(70, 21)
        Me.ctxtTotalReturnDeposit.ReadOnly = True
        '
        'btnReturnDeposit
        '
        Me.btnReturnDeposit.Name = "btnReturnDeposit"
        Me.btnReturnDeposit.Location = New System.Drawing.Point(610, 120)
        Me.btnReturnDeposit.Size = New System.Drawing.Size(65, 23)
        Me.btnReturnDeposit.Text = "Return"
        '
        'chkPrintInvoice
        '
        Me.chkPrintInvoice.Name = "chkPrintInvoice"
        Me.chkPrintInvoice.Location = New System.Drawing.Point(250, 158)
        Me.chkPrintInvoice.Size = New System.Drawing.Size(90, 17)
        Me.chkPrintInvoice.Text = "Print invoice"
        Me.chkPrintInvoice.AutoSize = True
        '
        'chkPrintToken
        '
        Me.chkPrintToken.Name = "chkPrintToken"
        Me.chkPrintToken.Location = New System.Drawing.Point(345, 158)
        Me.chkPrintToken.Size = New System.Drawing.Size(90, 17)
        Me.chkPrintToken.Text = "Print token"
        Me.chkPrintToken.AutoSize = True
        '
        'btnCheckout
        '
        Me.btnCheckout.Name = "btnCheckout"
        Me.btnCheckout.Location = New System.Drawing.Point(590, 152)
        Me.btnCheckout.Size = New System.Drawing.Size(85, 28)
        Me.btnCheckout.Text = "Checkout"
        '
        'btnPhoneHostory
        '
        Me.btnPhoneHostory.Name = "btnPhoneHostory"
        Me.btnPhoneHostory.Location = New System.Drawing.Point(8, 540)
        Me.btnPhoneHostory.Size = New System.Drawing.Size(100, 28)
        Me.btnPhoneHostory.Text = "Phone history"
        Me.btnPhoneHostory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'btnContinueToSO
        '
        Me.btnContinueToSO.Name = "btnContinueToSO"
        Me.btnContinueToSO.Location = New System.Drawing.Point(112, 540)
        Me.btnContinueToSO.Size = New System.Drawing.Size(120, 28)
        Me.btnContinueToSO.Text = "Continue to sale"
        Me.btnContinueToSO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'btnSave
        '
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Location = New System.Drawing.Point(520, 540)
        Me.btnSave.Size = New System.Drawing.Size(80, 28)
        Me.btnSave.Text = "Save"
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Location = New System.Drawing.Point(606, 540)
        Me.btnClose.Size = New System.Drawing.Size(80, 28)
        Me.btnClose.Text = "Close"
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnNew, Me.tsbtnOpen, Me.tsbtnCustomer, Me.tsbtnUser})
        Me.tsbtnNew.Name = "tsbtnNew"
        Me.tsbtnNew.Text = "New"
        Me.tsbtnOpen.Name = "tsbtnOpen"
        Me.tsbtnOpen.Text = "Open"
        Me.tsbtnCustomer.Name = "tsbtnCustomer"
        Me.tsbtnCustomer.Text = "Customer"
        Me.tsbtnUser.Name = "tsbtnUser"
        Me.tsbtnUser.Text = "User"
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.Text = "|<"
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.Text = "<"
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.Text = ">"
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.Text = ">|"
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.bindNavMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2})
        Me.ID.Name = "ID"
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Visible = False
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.DataPropertyName = "ProductCode"
        Me.ProductCode.HeaderText = "Code"
        Me.ProductCode.Width = 90
        Me.Description.Name = "Description"
        Me.Description.DataPropertyName = "Description"
        Me.Description.HeaderText = "Description"
        Me.Description.Width = 180
        Me.Cost.Name = "Cost"
        Me.Cost.DataPropertyName = "Cost"
        Me.Cost.HeaderText = "Cost"
        Me.Cost.Width = 70
        Me.Price.Name = "Price"
        Me.Price.DataPropertyName = "Price"
        Me.Price.HeaderText = "Price"
        Me.Price.Width = 80
        Me.dgvSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.ProductCode, Me.Description, Me.Cost, Me.Price})
        Me.pnldata.Name = "pnldata"
        Me.GroupBox1.Name = "GroupBox1"
        Me.groupBox2.Name = "groupBox2"
        Me.GroupBox3.Name = "GroupBox3"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox8.Name = "TextBox8"
        Me.Label8.Name = "Label8"
        Me.Label16.Name = "Label16"
        Me.Label17.Name = "Label17"
        Me.Label20.Name = "Label20"
        Me.Label21.Name = "Label21"
        Me.Label22.Name = "Label22"
        Me.Label23.Name = "Label23"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.Label26.Name = "Label26"
        Me.pnlDetail.Controls.Add(Me.btnClose)
        Me.pnlDetail.Controls.Add(Me.btnSave)
        Me.pnlDetail.Controls.Add(Me.btnContinueToSO)
        Me.pnlDetail.Controls.Add(Me.btnPhoneHostory)
        Me.pnlSaleDetails.Controls.Add(Me.btnCheckout)
        Me.pnlSaleDetails.Controls.Add(Me.chkPrintToken)
        Me.pnlSaleDetails.Controls.Add(Me.chkPrintInvoice)
        Me.pnlSaleDetails.Controls.Add(Me.btnReturnDeposit)
        Me.pnlSaleDetails.Controls.Add(Me.ctxtTotalReturnDeposit)
        Me.pnlSaleDetails.Controls.Add(Me.Label27)
        Me.pnlSaleDetails.Controls.Add(Me.btnAcceptDeposit)
        Me.pnlSaleDetails.Controls.Add(Me.ctxtTotalDeposit)
        Me.pnlSaleDetails.Controls.Add(Me.Label19)
        Me.pnlGP.Controls.Add(Me.lblGP)
        Me.pnlGP.Controls.Add(Me.Label15)
        Me.pnlSaleDetails.Controls.Add(Me.pnlGP)
        Me.pnlSaleDetails.Controls.Add(Me.txtTotal)
        Me.pnlSaleDetails.Controls.Add(Me.Label14)
        Me.pnlSaleDetails.Controls.Add(Me.txtVat)
        Me.pnlSaleDetails.Controls.Add(Me.Label13)
        Me.pnlSaleDetails.Controls.Add(Me.txtPrice)
        Me.pnlSaleDetails.Controls.Add(Me.txtNoOfItems)
        Me.pnlSaleDetails.Controls.Add(Me.Label11)
        Me.pnlSaleDetails.Controls.Add(Me.chkExcludeVAT)
        Me.pnlSaleDetails.Controls.Add(Me.btnAddMoreCharges)
        Me.pnlSaleDetails.Controls.Add(Me.dgvSummary)
        Me.pnlDetail.Controls.Add(Me.pnlSaleDetails)
        Me.pnlDetail.Controls.Add(Me.gpbDetails)
        Me.pnlDetail.Controls.Add(Me.lnklblCollapseAll)
        Me.pnlDetail.Controls.Add(Me.chkCompleteSetReceived)
        Me.pnlDetail.Controls.Add(Me.chkItemNotExpected)
        Me.pnlDetail.Controls.Add(Me.lblCurrentItem)
        Me.pnlDetail.Controls.Add(Me.btnNavigateNext)
        Me.pnlDetail.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlDetail.Controls.Add(Me.btnRemoveItem)
        Me.pnlDetail.Controls.Add(Me.cmbItem)
        Me.pnlDetail.Controls.Add(Me.btnAddItem)
        Me.pnlDetail.Controls.Add(Me.btnSearchItem)
        Me.pnlDetail.Controls.Add(Me.txtScanItem)
        Me.pnlBody.Controls.Add(Me.pnlDetail)
        Me.pnlNotes.Controls.Add(Me.txtOtherNotes)
        Me.pnlNotes.Controls.Add(Me.label12)
        Me.pnlNotes.Controls.Add(Me.txtDefectNotes)
        Me.pnlNotes.Controls.Add(Me.label9)
        Me.pnlSelectedItemSupplierDetails.Controls.Add(Me.lblGRNDate)
        Me.pnlSelectedItemSupplierDetails.Controls.Add(Me.lblGRNRef)
        Me.pnlSelectedItemSupplierDetails.Controls.Add(Me.lblSupplier)
        Me.pnlSelectedItemSupplierDetails.Controls.Add(Me.label3)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lnklblNoOfRepairedTimesEarlier)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.Label6)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lnklblWarrantyDetails)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.txtWarranty)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.Label10)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblInsuranceProduct)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblInsuredBy)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblSalePerson)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblSoldPrice)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblInvoiceCost)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lnklblInvoiceReference)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblSODate)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lnklblSaleOrderRef)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.lblSacnItemDescription)
        Me.pnlSelectedItemSaleDetails.Controls.Add(Me.label4)
        Me.pnlBody.Controls.Add(Me.gpbMain)
        Me.pnlMain.Controls.Add(Me.pnlBody)
        Me.pnlCustomerDetails.Controls.Add(Me.lblLastSaleDate)
        Me.pnlCustomerDetails.Controls.Add(Me.lblLastSaleDateLabel)
        Me.pnlCustomerDetails.Controls.Add(Me.lnklblNoOfPreviousSales)
        Me.pnlCustomerDetails.Controls.Add(Me.Label2)
        Me.pnlCustomerDetails.Controls.Add(Me.lblEmail)
        Me.pnlCustomerDetails.Controls.Add(Me.lblPhone)
        Me.pnlCustomerDetails.Controls.Add(Me.lblTown)
        Me.pnlCustomerDetails.Controls.Add(Me.lblAddressLine)
        Me.pnlHeader.Controls.Add(Me.pnlCustomerDetails)
        Me.pnlHeader.Controls.Add(Me.lblShowHideHeader)
        Me.pnlHeader.Controls.Add(Me.lnklblCustomer)
        Me.pnlHeader.Controls.Add(Me.lblUser)
        Me.pnlHeader.Controls.Add(Me.dtpRepairOrderDate)
        Me.pnlHeader.Controls.Add(Me.lblRepairOrderReference)
        Me.pnlHeader.Controls.Add(Me.label5)
        Me.pnlMain.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.bindNavMain)
        Me.Controls.Add(Me.tsMenu)
        Me.gpbMain.Add(Me.gpbMain.CreateGroupPane(Me.pnlSelectedItemSaleDetails, mCommon.TranslateText("Item sale details", ""), Nothing))
        Me.gpbMain.Add(Me.gpbMain.CreateGroupPane(Me.pnlSelectedItemSupplierDetails, mCommon.TranslateText("Item supplier details", ""), Nothing))
        Me.gpbMain.Add(Me.gpbMain.CreateGroupPane(Me.pnlNotes, mCommon.TranslateText("Notes", ""), Nothing))
        '
        'frmRepairOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 700)
        Me.Name = "frmRepairOrder"
        Me.Text = "Repair Order"
        CType(Me.dgvSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repairOrderBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.roItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
