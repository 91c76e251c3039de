' Runs the despatch window: its two constructors, its control layout, and the handlers behind its
' toolbar, product, scan, status and footer buttons. Each constructor sets iDespatchID, iSaleID
' and meInitiationType, then hooks Load to frmDespatch_Load. OpenDespatch sets the same fields and
' calls frmDespatch_Load again, so one window can switch to another despatch. Every
' status-changing save goes through SaveAndReload, which sets blSaveComplete and miButton for
' Save, reloads the despatch and picks Edit or view mode from the saved status. The quantity
' buttons change dtDespatchDetail and dtSaleOrderDetail through frmDespatchNSimple and
' frmDespatchNAdvance, then adjust inventory and the despatch total.
Option Compare Text
Imports Calritro.View.Common

' frmDespatchN's constructors, layout and the handlers of its buttons that no piece holds.
Partial Public Class frmDespatchN
    Inherits frmBase

    ''' <summary>A despatch opened on its own (the manager's despatch button).</summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Neither iDespatchID nor iSaleID is set here, so Load starts from whatever those fields
        ' already hold.
        meInitiationType = enumInitiationType.Standalone
        AddHandler Me.Load, AddressOf frmDespatch_Load
    End Sub

    ''' <summary>
    ''' The despatch of a sale order: DespatchID 0 starts a new despatch of the order's picked
    ''' stock, any other opens that despatch.
    ''' </summary>
    Public Sub New(ByVal DespatchID As Integer, ByVal SaleOrderID As Integer)
        MyBase.New()
        InitializeComponent()
        iDespatchID = DespatchID
        iSaleID = SaleOrderID
        ' Example: DespatchID 0 with SaleOrderID 15 gives ExternalNew for sale 15, and DespatchID
        ' 8 gives ExternalOpen. The Load handler is added after these fields are set, so
        ' frmDespatch_Load sees them when the form loads.
        meInitiationType = IIf(DespatchID > 0, enumInitiationType.ExternalOpen, enumInitiationType.ExternalNew)
        AddHandler Me.Load, AddressOf frmDespatch_Load
    End Sub

    ''' <summary>The batches frmDespatchNBatchSelect picked: they are despatched and saved at once.</summary>
    Public WriteOnly Property SetBatchCollection() As DataTable
        Set(ByVal value As DataTable)
            ' The picked table goes in as the argument of the IsBatch property, and True is the
            ' value assigned to it.
            Me.IsBatch(value) = True
        End Set
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnNavPrevious = New System.Windows.Forms.Button
        Me.btnNavNext = New System.Windows.Forms.Button
        Me.pnlHeaderMain = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblDespatchReference = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.dtpDespatchDate = New System.Windows.Forms.DateTimePicker
        Me.lblCustomerHeader = New System.Windows.Forms.Label
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblSaleReference = New System.Windows.Forms.LinkLabel
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblChannel = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblSaleStatus = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbCourier = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.dtpCollectionDateTime = New System.Windows.Forms.DateTimePicker
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtTrackingNos = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtweight = New callarel.NumericTextBox
        Me.chkDeliveryReceived = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDisplayInternalNotes = New System.Windows.Forms.Label
        Me.lblCustomerReceivedDate = New System.Windows.Forms.Label
        Me.dtCustomerReceivedDate = New System.Windows.Forms.DateTimePicker
        Me.lblCustomerDeliveryStatus = New System.Windows.Forms.Label
        Me.cmbCustomerDeliveryStatus = New System.Windows.Forms.ComboBox
        Me.btnCustomerReceived = New System.Windows.Forms.Button
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSaleInstructions = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSaleInvoiceNote = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtSaleInternalNote = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtScan = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblDespatchedValue = New System.Windows.Forms.Label
        Me.txtTotalTax = New CurrencyTextBox
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnProductsSimple = New System.Windows.Forms.Button
        Me.btnProductsAdvanced = New System.Windows.Forms.Button
        Me.btnIncreaseQty = New System.Windows.Forms.Button
        Me.btnDecreaseQty = New System.Windows.Forms.Button
        Me.btnBatch = New System.Windows.Forms.Button
        Me.btnScanBatch = New System.Windows.Forms.Button
        Me.btnTrackableRangeSelect = New System.Windows.Forms.Button
        Me.btnConnectionMap = New System.Windows.Forms.Button
        Me.pnlFooterMain = New System.Windows.Forms.Panel
        Me.pnlStatusDisplay = New System.Windows.Forms.Panel
        Me.lblDespatchStatus = New System.Windows.Forms.Label
        Me.lblCompleteStatus = New System.Windows.Forms.Label
        Me.chkStatusCollected = New System.Windows.Forms.CheckBox
        Me.chkStatusDelivered = New System.Windows.Forms.CheckBox
        Me.chkDocument = New System.Windows.Forms.CheckBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnStatusFinalise = New System.Windows.Forms.Button
        Me.btnStatusCancel = New System.Windows.Forms.Button
        Me.btnStatusCollect = New System.Windows.Forms.Button
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnUndoConnect = New System.Windows.Forms.Button
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'pnlDetails
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.pnlDetails)
        'pnlActions
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlActions.Size = New System.Drawing.Size(120, 300)
        Me.Controls.Add(Me.pnlActions)
        'pnlHeaderDetail
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(884, 196)
        Me.pnlHeaderDetail.Visible = False
        Me.Controls.Add(Me.pnlHeaderDetail)
        'pnlHeaderMain
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Size = New System.Drawing.Size(884, 196)
        Me.Controls.Add(Me.pnlHeaderMain)
        'Panel1
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(884, 44)
        Me.Controls.Add(Me.Panel1)
        'pnlFooterMain
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Size = New System.Drawing.Size(884, 52)
        Me.Controls.Add(Me.pnlFooterMain)
        'btnNew
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Location = New System.Drawing.Point(6, 6)
        Me.btnNew.Size = New System.Drawing.Size(80, 32)
        Me.btnNew.Text = "New"
        Me.Panel1.Controls.Add(Me.btnNew)
        'btnOpen
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Location = New System.Drawing.Point(92, 6)
        Me.btnOpen.Size = New System.Drawing.Size(80, 32)
        Me.btnOpen.Text = "Open"
        Me.Panel1.Controls.Add(Me.btnOpen)
        'btnPrint
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Location = New System.Drawing.Point(178, 6)
        Me.btnPrint.Size = New System.Drawing.Size(80, 32)
        Me.btnPrint.Text = "Print"
        Me.Panel1.Controls.Add(Me.btnPrint)
        'btnHistory
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Location = New System.Drawing.Point(264, 6)
        Me.btnHistory.Size = New System.Drawing.Size(80, 32)
        Me.btnHistory.Text = "History"
        Me.Panel1.Controls.Add(Me.btnHistory)
        'btnNavPrevious
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Location = New System.Drawing.Point(750, 6)
        Me.btnNavPrevious.Size = New System.Drawing.Size(60, 32)
        Me.btnNavPrevious.Text = "<"
        Me.btnNavPrevious.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnNavPrevious)
        'btnNavNext
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Location = New System.Drawing.Point(814, 6)
        Me.btnNavNext.Size = New System.Drawing.Size(60, 32)
        Me.btnNavNext.Text = ">"
        Me.btnNavNext.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnNavNext)
        'GroupBox5
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Text = "Despatch"
        Me.pnlHeaderMain.Controls.Add(Me.GroupBox5)
        'Label18
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(10, 23)
        Me.Label18.Size = New System.Drawing.Size(90, 22)
        Me.Label18.Text = "Reference"
        Me.GroupBox5.Controls.Add(Me.Label18)
        'lblDespatchReference
        Me.lblDespatchReference.Name = "lblDespatchReference"
        Me.lblDespatchReference.Location = New System.Drawing.Point(104, 20)
        Me.lblDespatchReference.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblDespatchReference)
        'Label19
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(296, 23)
        Me.Label19.Size = New System.Drawing.Size(90, 22)
        Me.Label19.Text = "Date"
        Me.GroupBox5.Controls.Add(Me.Label19)
        'dtpDespatchDate
        Me.dtpDespatchDate.Name = "dtpDespatchDate"
        Me.dtpDespatchDate.Location = New System.Drawing.Point(390, 20)
        Me.dtpDespatchDate.Size = New System.Drawing.Size(180, 22)
        Me.dtpDespatchDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GroupBox5.Controls.Add(Me.dtpDespatchDate)
        'lblCustomerHeader
        Me.lblCustomerHeader.Name = "lblCustomerHeader"
        Me.lblCustomerHeader.Location = New System.Drawing.Point(582, 23)
        Me.lblCustomerHeader.Size = New System.Drawing.Size(90, 22)
        Me.lblCustomerHeader.Text = "Customer:"
        Me.GroupBox5.Controls.Add(Me.lblCustomerHeader)
        'lblCustomer
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Location = New System.Drawing.Point(676, 20)
        Me.lblCustomer.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblCustomer)
        'Label20
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(10, 51)
        Me.Label20.Size = New System.Drawing.Size(90, 22)
        Me.Label20.Text = "Sale"
        Me.GroupBox5.Controls.Add(Me.Label20)
        'lblSaleReference
        Me.lblSaleReference.Name = "lblSaleReference"
        Me.lblSaleReference.Location = New System.Drawing.Point(104, 48)
        Me.lblSaleReference.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblSaleReference)
        'Label21
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(296, 51)
        Me.Label21.Size = New System.Drawing.Size(90, 22)
        Me.Label21.Text = "Channel"
        Me.GroupBox5.Controls.Add(Me.Label21)
        'lblChannel
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Location = New System.Drawing.Point(390, 48)
        Me.lblChannel.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblChannel)
        'Label22
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(582, 51)
        Me.Label22.Size = New System.Drawing.Size(90, 22)
        Me.Label22.Text = "Sale Status"
        Me.GroupBox5.Controls.Add(Me.Label22)
        'lblSaleStatus
        Me.lblSaleStatus.Name = "lblSaleStatus"
        Me.lblSaleStatus.Location = New System.Drawing.Point(676, 48)
        Me.lblSaleStatus.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblSaleStatus)
        'Label3
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 79)
        Me.Label3.Size = New System.Drawing.Size(90, 22)
        Me.Label3.Text = "Employee"
        Me.GroupBox5.Controls.Add(Me.Label3)
        'lblEmployee
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Location = New System.Drawing.Point(104, 76)
        Me.lblEmployee.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.lblEmployee)
        'Label5
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(296, 79)
        Me.Label5.Size = New System.Drawing.Size(90, 22)
        Me.Label5.Text = "Courier"
        Me.GroupBox5.Controls.Add(Me.Label5)
        'cmbCourier
        Me.cmbCourier.Name = "cmbCourier"
        Me.cmbCourier.Location = New System.Drawing.Point(390, 76)
        Me.cmbCourier.Size = New System.Drawing.Size(180, 22)
        Me.cmbCourier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox5.Controls.Add(Me.cmbCourier)
        'Label15
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(582, 79)
        Me.Label15.Size = New System.Drawing.Size(90, 22)
        Me.Label15.Text = "Collection"
        Me.GroupBox5.Controls.Add(Me.Label15)
        'dtpCollectionDateTime
        Me.dtpCollectionDateTime.Name = "dtpCollectionDateTime"
        Me.dtpCollectionDateTime.Location = New System.Drawing.Point(676, 76)
        Me.dtpCollectionDateTime.Size = New System.Drawing.Size(180, 22)
        Me.dtpCollectionDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GroupBox5.Controls.Add(Me.dtpCollectionDateTime)
        'Label17
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(10, 107)
        Me.Label17.Size = New System.Drawing.Size(90, 22)
        Me.Label17.Text = "Tracking Nos"
        Me.GroupBox5.Controls.Add(Me.Label17)
        'txtTrackingNos
        Me.txtTrackingNos.Name = "txtTrackingNos"
        Me.txtTrackingNos.Location = New System.Drawing.Point(104, 104)
        Me.txtTrackingNos.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.txtTrackingNos)
        'Label4
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(296, 107)
        Me.Label4.Size = New System.Drawing.Size(90, 22)
        Me.Label4.Text = "Weight (kg)"
        Me.GroupBox5.Controls.Add(Me.Label4)
        'txtweight
        Me.txtweight.Name = "txtweight"
        Me.txtweight.Location = New System.Drawing.Point(390, 104)
        Me.txtweight.Size = New System.Drawing.Size(180, 22)
        Me.GroupBox5.Controls.Add(Me.txtweight)
        'chkDeliveryReceived
        Me.chkDeliveryReceived.Name = "chkDeliveryReceived"
        Me.chkDeliveryReceived.Location = New System.Drawing.Point(582, 104)
        Me.chkDeliveryReceived.Size = New System.Drawing.Size(100, 22)
        Me.chkDeliveryReceived.Text = "Delivered"
        Me.GroupBox5.Controls.Add(Me.chkDeliveryReceived)
        'Label1
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 135)
        Me.Label1.Size = New System.Drawing.Size(90, 22)
        Me.Label1.Text = "Internal Note"
        Me.GroupBox5.Controls.Add(Me.Label1)
        'lblDisplayInternalNotes
        Me.lblDisplayInternalNotes.Name = "lblDisplayInternalNotes"
        Me.lblDisplayInternalNotes.Location = New System.Drawing.Point(104, 132)
        Me.lblDisplayInternalNotes.Size = New System.Drawing.Size(560, 22)
        Me.GroupBox5.Controls.Add(Me.lblDisplayInternalNotes)
        'lblCustomerReceivedDate
        Me.lblCustomerReceivedDate.Name = "lblCustomerReceivedDate"
        Me.lblCustomerReceivedDate.Location = New System.Drawing.Point(10, 163)
        Me.lblCustomerReceivedDate.Size = New System.Drawing.Size(90, 22)
        Me.lblCustomerReceivedDate.Text = "Received"
        Me.GroupBox5.Controls.Add(Me.lblCustomerReceivedDate)
        'dtCustomerReceivedDate
        Me.dtCustomerReceivedDate.Name = "dtCustomerReceivedDate"
        Me.dtCustomerReceivedDate.Location = New System.Drawing.Point(104, 160)
        Me.dtCustomerReceivedDate.Size = New System.Drawing.Size(180, 22)
        Me.dtCustomerReceivedDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GroupBox5.Controls.Add(Me.dtCustomerReceivedDate)
        'lblCustomerDeliveryStatus
        Me.lblCustomerDeliveryStatus.Name = "lblCustomerDeliveryStatus"
        Me.lblCustomerDeliveryStatus.Location = New System.Drawing.Point(296, 163)
        Me.lblCustomerDeliveryStatus.Size = New System.Drawing.Size(90, 22)
        Me.lblCustomerDeliveryStatus.Text = "Delivery Status"
        Me.GroupBox5.Controls.Add(Me.lblCustomerDeliveryStatus)
        'cmbCustomerDeliveryStatus
        Me.cmbCustomerDeliveryStatus.Name = "cmbCustomerDeliveryStatus"
        Me.cmbCustomerDeliveryStatus.Location = New System.Drawing.Point(390, 160)
        Me.cmbCustomerDeliveryStatus.Size = New System.Drawing.Size(180, 22)
        Me.cmbCustomerDeliveryStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox5.Controls.Add(Me.cmbCustomerDeliveryStatus)
        'btnCustomerReceived
        Me.btnCustomerReceived.Name = "btnCustomerReceived"
        Me.btnCustomerReceived.Location = New System.Drawing.Point(582, 160)
        Me.btnCustomerReceived.Size = New System.Drawing.Size(100, 22)
        Me.btnCustomerReceived.Text = "Update"
        Me.GroupBox5.Controls.Add(Me.btnCustomerReceived)
        Me.dtCustomerReceivedDate.ShowCheckBox = True
        Me.dtpCollectionDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCollectionDateTime.CustomFormat = "dd/MM/yyyy HH:mm"
        'Label13
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(10, 13)
        Me.Label13.Size = New System.Drawing.Size(100, 22)
        Me.Label13.Text = "Instructions"
        Me.pnlHeaderDetail.Controls.Add(Me.Label13)
        'txtSaleInstructions
        Me.txtSaleInstructions.Name = "txtSaleInstructions"
        Me.txtSaleInstructions.Location = New System.Drawing.Point(114, 10)
        Me.txtSaleInstructions.Size = New System.Drawing.Size(320, 80)
        Me.txtSaleInstructions.Multiline = True
        Me.txtSaleInstructions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtSaleInstructions)
        'Label2
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 103)
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.Text = "Invoice Note"
        Me.pnlHeaderDetail.Controls.Add(Me.Label2)
        'txtSaleInvoiceNote
        Me.txtSaleInvoiceNote.Name = "txtSaleInvoiceNote"
        Me.txtSaleInvoiceNote.Location = New System.Drawing.Point(114, 100)
        Me.txtSaleInvoiceNote.Size = New System.Drawing.Size(320, 80)
        Me.txtSaleInvoiceNote.Multiline = True
        Me.txtSaleInvoiceNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtSaleInvoiceNote)
        'Label26
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(450, 13)
        Me.Label26.Size = New System.Drawing.Size(100, 22)
        Me.Label26.Text = "Internal Note"
        Me.pnlHeaderDetail.Controls.Add(Me.Label26)
        'txtSaleInternalNote
        Me.txtSaleInternalNote.Name = "txtSaleInternalNote"
        Me.txtSaleInternalNote.Location = New System.Drawing.Point(554, 10)
        Me.txtSaleInternalNote.Size = New System.Drawing.Size(320, 80)
        Me.txtSaleInternalNote.Multiline = True
        Me.txtSaleInternalNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtSaleInternalNote)
        'Label6
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(450, 103)
        Me.Label6.Size = New System.Drawing.Size(100, 22)
        Me.Label6.Text = "Delivery Address"
        Me.pnlHeaderDetail.Controls.Add(Me.Label6)
        'txtDeliveryAddress
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(554, 100)
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(320, 80)
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtDeliveryAddress)
        'lblNote
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Location = New System.Drawing.Point(10, 183)
        Me.lblNote.Size = New System.Drawing.Size(100, 10)
        Me.lblNote.Text = "Note"
        Me.lblNote.Visible = False
        Me.pnlHeaderDetail.Controls.Add(Me.lblNote)
        'txtNote
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Location = New System.Drawing.Point(114, 183)
        Me.txtNote.Size = New System.Drawing.Size(320, 10)
        Me.txtNote.Visible = False
        Me.pnlHeaderDetail.Controls.Add(Me.txtNote)
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(884, 196)
        'dgvDetails
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.ReadOnly = True
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetails.MultiSelect = False
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        'GroupBox4
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Size = New System.Drawing.Size(764, 50)
        Me.pnlDetails.Controls.Add(Me.GroupBox4)
        'Label7
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(8, 20)
        Me.Label7.Size = New System.Drawing.Size(40, 20)
        Me.Label7.Text = "Scan"
        Me.GroupBox4.Controls.Add(Me.Label7)
        'txtScan
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Location = New System.Drawing.Point(50, 17)
        Me.txtScan.Size = New System.Drawing.Size(220, 22)
        Me.GroupBox4.Controls.Add(Me.txtScan)
        'Label16
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(290, 20)
        Me.Label16.Size = New System.Drawing.Size(110, 20)
        Me.Label16.Text = "Despatched Value"
        Me.GroupBox4.Controls.Add(Me.Label16)
        'lblDespatchedValue
        Me.lblDespatchedValue.Name = "lblDespatchedValue"
        Me.lblDespatchedValue.Location = New System.Drawing.Point(400, 20)
        Me.lblDespatchedValue.Size = New System.Drawing.Size(100, 20)
        Me.lblDespatchedValue.Text = ""
        Me.GroupBox4.Controls.Add(Me.lblDespatchedValue)
        '
        'txtTotalTax
        Me.txtTotalTax.Name = "txtTotalTax"
        Me.txtTotalTax.Location = New System.Drawing.Point(590, 17)
        Me.txtTotalTax.Size = New System.Drawing.Size(100, 22)
        Me.txtTotalTax.ReadOnly = True
        Me.GroupBox4.Controls.Add(Me.txtTotalTax)
        'GroupBox3
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Text = "Products"
        Me.pnlActions.Controls.Add(Me.GroupBox3)
        'btnProductsSimple
        Me.btnProductsSimple.Name = "btnProductsSimple"
        Me.btnProductsSimple.Location = New System.Drawing.Point(10, 22)
        Me.btnProductsSimple.Size = New System.Drawing.Size(100, 32)
        Me.btnProductsSimple.Text = "Simple"
        Me.GroupBox3.Controls.Add(Me.btnProductsSimple)
        'btnProductsAdvanced
        Me.btnProductsAdvanced.Name = "btnProductsAdvanced"
        Me.btnProductsAdvanced.Location = New System.Drawing.Point(10, 60)
        Me.btnProductsAdvanced.Size = New System.Drawing.Size(100, 32)
        Me.btnProductsAdvanced.Text = "Advanced"
        Me.GroupBox3.Controls.Add(Me.btnProductsAdvanced)
        'btnIncreaseQty
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Location = New System.Drawing.Point(10, 98)
        Me.btnIncreaseQty.Size = New System.Drawing.Size(100, 32)
        Me.btnIncreaseQty.Text = "Qty +"
        Me.GroupBox3.Controls.Add(Me.btnIncreaseQty)
        'btnDecreaseQty
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Location = New System.Drawing.Point(10, 136)
        Me.btnDecreaseQty.Size = New System.Drawing.Size(100, 32)
        Me.btnDecreaseQty.Text = "Qty -"
        Me.GroupBox3.Controls.Add(Me.btnDecreaseQty)
        'btnBatch
        Me.btnBatch.Name = "btnBatch"
        Me.btnBatch.Location = New System.Drawing.Point(10, 174)
        Me.btnBatch.Size = New System.Drawing.Size(100, 32)
        Me.btnBatch.Text = "Batch"
        Me.GroupBox3.Controls.Add(Me.btnBatch)
        'btnScanBatch
        Me.btnScanBatch.Name = "btnScanBatch"
        Me.btnScanBatch.Location = New System.Drawing.Point(10, 212)
        Me.btnScanBatch.Size = New System.Drawing.Size(100, 32)
        Me.btnScanBatch.Text = "Scan Batch"
        Me.GroupBox3.Controls.Add(Me.btnScanBatch)
        'btnTrackableRangeSelect
        Me.btnTrackableRangeSelect.Name = "btnTrackableRangeSelect"
        Me.btnTrackableRangeSelect.Location = New System.Drawing.Point(10, 250)
        Me.btnTrackableRangeSelect.Size = New System.Drawing.Size(100, 32)
        Me.btnTrackableRangeSelect.Text = "Range"
        Me.GroupBox3.Controls.Add(Me.btnTrackableRangeSelect)
        'btnConnectionMap
        Me.btnConnectionMap.Name = "btnConnectionMap"
        Me.btnConnectionMap.Location = New System.Drawing.Point(10, 288)
        Me.btnConnectionMap.Size = New System.Drawing.Size(100, 32)
        Me.btnConnectionMap.Text = "Connections"
        Me.GroupBox3.Controls.Add(Me.btnConnectionMap)
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(4, 8, 4, 4)
        Me.pnlFooterMain.Controls.Add(Me.FlowLayoutPanel1)
        'pnlStatusDisplay
        Me.pnlStatusDisplay.Name = "pnlStatusDisplay"
        Me.pnlStatusDisplay.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlStatusDisplay.Size = New System.Drawing.Size(360, 52)
        Me.pnlFooterMain.Controls.Add(Me.pnlStatusDisplay)
        'lblDespatchStatus
        Me.lblDespatchStatus.Name = "lblDespatchStatus"
        Me.lblDespatchStatus.Location = New System.Drawing.Point(6, 6)
        Me.lblDespatchStatus.Size = New System.Drawing.Size(110, 18)
        Me.lblDespatchStatus.Text = ""
        Me.pnlStatusDisplay.Controls.Add(Me.lblDespatchStatus)
        'lblCompleteStatus
        Me.lblCompleteStatus.Name = "lblCompleteStatus"
        Me.lblCompleteStatus.Location = New System.Drawing.Point(6, 28)
        Me.lblCompleteStatus.Size = New System.Drawing.Size(110, 18)
        Me.lblCompleteStatus.Text = ""
        Me.pnlStatusDisplay.Controls.Add(Me.lblCompleteStatus)
        'chkStatusCollected
        Me.chkStatusCollected.Name = "chkStatusCollected"
        Me.chkStatusCollected.Location = New System.Drawing.Point(120, 4)
        Me.chkStatusCollected.Size = New System.Drawing.Size(90, 20)
        Me.chkStatusCollected.Text = "Collected"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusCollected)
        'chkStatusDelivered
        Me.chkStatusDelivered.Name = "chkStatusDelivered"
        Me.chkStatusDelivered.Location = New System.Drawing.Point(120, 26)
        Me.chkStatusDelivered.Size = New System.Drawing.Size(90, 20)
        Me.chkStatusDelivered.Text = "Delivered"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusDelivered)
        'chkDocument
        Me.chkDocument.Name = "chkDocument"
        Me.chkDocument.Location = New System.Drawing.Point(214, 4)
        Me.chkDocument.Size = New System.Drawing.Size(140, 20)
        Me.chkDocument.Text = "Documents Printed"
        Me.pnlStatusDisplay.Controls.Add(Me.chkDocument)
        'btnClose
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(76, 32)
        Me.btnClose.Text = "Close"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClose)
        'btnCancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 32)
        Me.btnCancel.Text = "Cancel"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        'btnSave
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(76, 32)
        Me.btnSave.Text = "Save"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSave)
        'btnStatusFinalise
        Me.btnStatusFinalise.Name = "btnStatusFinalise"
        Me.btnStatusFinalise.Size = New System.Drawing.Size(76, 32)
        Me.btnStatusFinalise.Text = "Finalise"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnStatusFinalise)
        'btnStatusCancel
        Me.btnStatusCancel.Name = "btnStatusCancel"
        Me.btnStatusCancel.Size = New System.Drawing.Size(76, 32)
        Me.btnStatusCancel.Text = "Cancel Despatch"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnStatusCancel)
        'btnStatusCollect
        Me.btnStatusCollect.Name = "btnStatusCollect"
        Me.btnStatusCollect.Size = New System.Drawing.Size(76, 32)
        Me.btnStatusCollect.Text = "Collected"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnStatusCollect)
        'btnConnect
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(76, 32)
        Me.btnConnect.Text = "Connect"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnConnect)
        'btnUndoConnect
        Me.btnUndoConnect.Name = "btnUndoConnect"
        Me.btnUndoConnect.Size = New System.Drawing.Size(76, 32)
        Me.btnUndoConnect.Text = "Undo Connect"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnUndoConnect)
        '
        'frmDespatchN
        '
        Me.ClientSize = New System.Drawing.Size(884, 643)
        Me.Name = "frmDespatchN"
        Me.Text = "Despatch"
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Saves the despatch (complete or not, as the button asks) and reloads it.</summary>
    Private Sub SaveAndReload(ByVal bComplete As Boolean, ByVal sButton As String)
        ' Save reads these two fields, so they must be set before it runs. blSaveComplete is
        ' lowered again at the end.
        blSaveComplete = bComplete
        miButton = sButton
        If Save() Then
            ' An unsaved despatch has an id below 1. After the save, the first tblDespatch row
            ' carries the new id, so the reload opens the saved despatch rather than starting a
            ' new one.
            If iDespatchID < 1 AndAlso dsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                iDespatchID = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID")
            End If
            LoadDespatchAndSale()
            PopulateLookups(False)
            ' The status is read from the reloaded row. Created, Modified, Completed and Collected
            ' keep the window editable, while any other status, such as Cancelled, switches it to
            ' view-only.
            Dim iStatus As Integer = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID")
            Select Case iStatus
                Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified"), lstDespatchStatusType("Completed"), lstDespatchStatusType("Collected")
                    eMode = enumMode.Edit
                Case Else
                    eMode = enumMode.nView
            End Select
        End If
        blSaveComplete = False
    End Sub

    ''' <summary>
    ''' Save completes the despatch: AssignDespatchData completes it and Save prints its documents for
    ''' btnSave with blSaveComplete. The status buttons' Finalise stays hidden for every status.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Passing False to the check can end the handler here, and then nothing is saved.
            If Not CheckPickedItemsDespatched(False) Then Exit Sub
            SaveAndReload(True, "btnSave")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnStatusCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStatusCancel.Click
        Try
            ' Anything but an explicit Yes leaves the despatch untouched.
            If mCommon.MsgBox("Do you want to cancel this despatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") <> DialogResult.Yes Then Exit Sub
            ' The Cancelled status is set before the save so that Save writes it. The save runs
            ' without blSaveComplete.
            OrderStatusTypeID = lstDespatchStatusType("Cancelled")
            SaveAndReload(False, "btnStatusCancel")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnStatusCollect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStatusCollect.Click
        Try
            ' A Collected despatch is saved as complete. After the reload, Collected keeps the
            ' window in Edit mode.
            OrderStatusTypeID = lstDespatchStatusType("Collected")
            SaveAndReload(True, "btnStatusCollect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Drops the changes: a new despatch is left, an opened one is loaded again.</summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The prompt appears only when something has changed. An unchanged despatch is dropped
            ' without asking.
            If HasChanged() AndAlso mCommon.MsgBox("Do you want to cancel the changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") <> DialogResult.Yes Then Exit Sub
            ' bCancelling stays raised while the reload runs, so code it reaches can tell a cancel
            ' from a normal load.
            bCancelling = True
            ' A saved despatch is reloaded as ExternalOpen. An unsaved one has nothing to reload,
            ' so the window goes Void.
            If iDespatchID > 0 Then
                meInitiationType = enumInitiationType.ExternalOpen
                frmDespatch_Load(Me, EventArgs.Empty)
            Else
                eMode = enumMode.Void
            End If
            bCancelling = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>Opens a pending despatch (btnNew) or a saved one (btnOpen) in this window.</summary>
    Private Sub OpenDespatch(ByVal iNewDespatchID As Integer, ByVal iNewSaleID As Integer)
        ' Both ids at zero or below means the picker returned nothing, and the current despatch
        ' stays open. Example: DespatchID 0 with SaleID 42 starts a new despatch for sale 42.
        If iNewDespatchID <= 0 AndAlso iNewSaleID <= 0 Then Exit Sub
        iDespatchID = iNewDespatchID
        iSaleID = iNewSaleID
        meInitiationType = IIf(iNewDespatchID > 0, enumInitiationType.ExternalOpen, enumInitiationType.ExternalNew)
        frmDespatch_Load(Me, EventArgs.Empty)
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' The picker's ids are read inside the Using block, before the dialog is disposed.
            Using frm As New frmDespatchNSearchPending
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                OpenDespatch(frm.DespatchID, frm.SaleID)
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            ' As with btnNew, the chosen ids are read before the dialog is disposed and passed to
            ' OpenDespatch.
            Using frm As New frmDespatchSearch(2)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                OpenDespatch(frm.DespatchID, frm.SaleOrderID)
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Prints the saved despatch's documents again.</summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Only a saved despatch has documents to print.
            If iDespatchID <= 0 Then Exit Sub
            ' An invoice kept from an earlier save is reused. Otherwise it is built from the
            ' loaded tblInvoice and tblInvoiceDetail, and any table that is absent is skipped.
            If dsSavedInvoice Is Nothing Then
                ' An opened despatch prints the invoice that its loaded data holds, as a save keeps it.
                dsSavedInvoice = New DataSet
                If dsDespatch.Tables("tblInvoice") IsNot Nothing Then dsSavedInvoice.Merge(dsDespatch.Tables("tblInvoice"))
                If dsDespatch.Tables("tblInvoiceDetail") IsNot Nothing Then dsSavedInvoice.Merge(dsDespatch.Tables("tblInvoiceDetail"))
            End If
            ' blSaveComplete is raised only for the print calls, as a completing save does, and
            ' lowered straight after.
            blSaveComplete = True
            GetDataForPrint()
            IfNeededPrintDespatchNote()
            IfNeededPrintInvoice()
            IfNeededPrintConnectionList()
            blSaveComplete = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            If iDespatchID <= 0 Then Exit Sub
            ' The history is looked up by the Despatch object type and the despatch id, and the
            ' shown reference is passed along with them.
            Using frm As New frmHistory(ObjectType.Despatch, iDespatchID, lblDespatchReference.Text)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Despatches one more of the selected line's product (not trackable: scan those).</summary>
    Private Sub btnIncreaseQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Try
            Dim dr As DataRow = GetSelectedProduct(BindingContext, dgvDetails)
            If dr Is Nothing Then Exit Sub
            Dim iProductID As Integer = CInt(dr("ProductID"))
            Dim iDetailID As Integer = CInt(dr("DespatchDetailID"))
            ' Trackable products are refused here, because each of their items has to be scanned.
            If IsTrackable(iProductID) Then
                mCommon.MsgBox("Please scan the items of this product.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The available quantity comes from dtInventory. Stock is taken (-1) only when the
            ' helper reports that the unit was despatched.
            Dim iAvailableQty As Integer = frmDespatchNSimple.GetAvailableQty(iProductID, 0, dtInventory, 0)
            If frmDespatchNSimple.DespatchItemNonTrackable(1, iAvailableQty, iProductID, iDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                UpdateNonTrackableInventory(iProductID, -1)
            End If
            PopulateDespatchDetails()
            ' The grid is rebuilt, so the same detail row is selected again by its
            ' DespatchDetailID.
            SetSelectedProduct(iDetailID, BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Takes one of the selected line's product back off the despatch.</summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            Dim dr As DataRow = GetSelectedProduct(BindingContext, dgvDetails)
            If dr Is Nothing Then Exit Sub
            Dim iProductID As Integer = CInt(dr("ProductID"))
            Dim iDetailID As Integer = CInt(dr("DespatchDetailID"))
            If IsTrackable(iProductID) Then
                mCommon.MsgBox("Please use the advanced screen to undo the despatch of an item.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' A line with nothing despatched, or a DBNull quantity, has nothing to take back.
            If IsDBNull(dr("QtyDespatched")) OrElse CInt(dr("QtyDespatched")) <= 0 Then Exit Sub
            ' One unit is undone, and stock is returned (+1) only when the undo succeeds.
            If frmDespatchNAdvance.UndoDespatchItemNonTrackable(1, iProductID, iDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                UpdateNonTrackableInventory(iProductID, 1)
            End If
            PopulateDespatchDetails()
            SetSelectedProduct(iDetailID, BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A product missing from dtProduct counts as not trackable. Otherwise the first class row that
    ''' FindProductClass returns decides, through its bTrackable value.
    ''' </summary>
    Private Function IsTrackable(ByVal iProductID As Integer) As Boolean
        Dim drProduct As DataRow = dtProduct.Rows.Find(iProductID)
        If drProduct Is Nothing Then Return False
        Dim arrPC As DataRow() = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)
        Return arrPC.Length > 0 AndAlso CBool(arrPC(0)("bTrackable"))
    End Function

    ''' <summary>
    ''' iQty carries the sign of the stock move: -1 takes one unit, and +1 puts one back.
    ''' mbExpandBinBulk picks the container tables and the -1 argument. Without it, -99 is passed
    ''' and the container tables are Nothing.
    ''' </summary>
    Private Sub UpdateNonTrackableInventory(ByVal iProductID As Integer, ByVal iQty As Integer)
        Dim bResult As Boolean
        If mbExpandBinBulk Then
            bResult = frmDespatchNSimple.UpdateInventory(0, iQty, iProductID, 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -1, dtInventoryContainer, dtInventoryContainerNew)
        Else
            bResult = frmDespatchNSimple.UpdateInventory(0, iQty, iProductID, 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
        End If
        ' The despatch total is recalculated only when the inventory update reports success.
        If bResult Then DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
    End Sub

    Private Sub txtScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            ' Only Enter submits. Trimmed blank input is ignored. The field is cleared only after
            ' a successful scan, so a failed code stays in the box to be corrected.
            If e.KeyCode <> Keys.Enter Then Exit Sub
            txtScan.Text = txtScan.Text.Trim
            If txtScan.Text.Length = 0 Then Exit Sub
            If Scan() Then
                PopulateDespatchDetails()
                txtScan.Text = ""
            End If
            txtScan.Focus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Completes the sale's connections after the despatch (frmConnectionDetails).</summary>
    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Try
            ' The dialog always receives a DataSet object, and it may fill it with the connections
            ' it completes.
            If mdsConnetedConnections Is Nothing Then mdsConnetedConnections = New DataSet
            Using frm As New frmConnectionDetails(iSaleID, mdsConnetedConnections, dsSaleLocal)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
            End Using
            ' Connect is read after the dialog closes. When it is true, the Connect button gives
            ' way to Undo Connect.
            If Connect Then
                btnConnect.Visible = False
                btnUndoConnect.Visible = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnUndoConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndoConnect.Click
        ' Undo drops the collected connections and clears Connect, which restores the button pair.
        mdsConnetedConnections = Nothing
        Connect = False
        btnUndoConnect.Visible = False
        btnConnect.Visible = True
    End Sub

    Private Sub btnConnectionMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionMap.Click
        Try
            Using frm As New frmDespatchNDetailsConnectionMap
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>The status boxes only show the despatch's progress: a click is undone.</summary>
    Private Sub chkStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatusCollected.Click, chkStatusDelivered.Click, chkDocument.Click
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' Tag holds the state the box should show, and a click is turned back to it. A box with no
        ' Tag can be changed freely.
        If chk.Tag IsNot Nothing AndAlso chk.CheckState <> CType(chk.Tag, CheckState) Then chk.CheckState = CType(chk.Tag, CheckState)
    End Sub

    Private Sub dgvDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.SelectionChanged
        Try
            Dim dr As DataRow = GetSelectedProduct(BindingContext, dgvDetails)
            ' The quantity buttons are enabled only with a selected row while scanning is enabled,
            ' and never for intangible rows. A missing bIntangible column or a DBNull value counts
            ' as tangible. Errors here are swallowed and the buttons keep their last state.
            Dim bEditable As Boolean = dr IsNot Nothing AndAlso txtScan.Enabled
            Dim bIntangible As Boolean = dr IsNot Nothing AndAlso dr.Table.Columns.Contains("bIntangible") AndAlso Not IsDBNull(dr("bIntangible")) AndAlso CBool(dr("bIntangible"))
            btnIncreaseQty.Enabled = bEditable AndAlso Not bIntangible
            btnDecreaseQty.Enabled = bEditable AndAlso Not bIntangible
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        ' Sorting reorders the rows, so the row colours are applied again afterwards.
        SetGridRowColour(dgvDetails)
    End Sub

    ''' <summary>The whole internal note shows while the short one is clicked, until the mouse leaves.</summary>
    Private Sub lblDisplayInternalNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDisplayInternalNotes.Click
        ' A blank note shows nothing. The tooltip opens just below the label, at a y offset equal
        ' to its height, and MouseLeave hides it.
        If txtSaleInternalNote.Text.Trim <> "" Then ToolTip1.Show(txtSaleInternalNote.Text, lblDisplayInternalNotes, 0, lblDisplayInternalNotes.Height)
    End Sub

    Private Sub lblDisplayInternalNotes_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDisplayInternalNotes.MouseLeave
        ToolTip1.Hide(lblDisplayInternalNotes)
    End Sub

End Class
