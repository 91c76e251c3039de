' Gives frmPurchaseOrder's other pieces the dealer code and supplier ID, and builds its whole
' layout in code as docked panels for the toolbar, header, notes, details grid, product buttons
' and status footer.
Option Compare Text
Imports Calritro.View.Common

' frmPurchaseOrder's layout (its designer piece only declares the controls) and the members the
' pieces use that no piece holds.
Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>The signed-in dealer's code, as the web service calls take it.</summary>
    Private ReadOnly Property DealerCode() As String
        Get
            Return cSession.DealerCode
        End Get
    End Property

    ''' <summary>
    ''' The supplier a virtual site's orders are copied to: the e-business supplier of setting 31,
    ''' as GetTpointSupplierID finds it.
    ''' </summary>
    Private Function GetWelsanoSupplierID() As Integer
        ' CInt throws if GetTpointSupplierID returns a value it cannot convert.
        Return CInt(GetTpointSupplierID())
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtDeliveryCost = New callarel.CurrencyTextBox
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.cmbAddressInvoice = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.btnCopy = New System.Windows.Forms.Button
        Me.lblCompleteStatus = New System.Windows.Forms.Label
        Me.pnlStatusDisplay = New System.Windows.Forms.Panel
        Me.chkStatusApproved = New System.Windows.Forms.CheckBox
        Me.chkStatusSettled = New System.Windows.Forms.CheckBox
        Me.chkStatusReceived = New System.Windows.Forms.CheckBox
        Me.chkStatusSupplierResponded = New System.Windows.Forms.CheckBox
        Me.chkStatusSentToSupplier = New System.Windows.Forms.CheckBox
        Me.lblReference = New System.Windows.Forms.Label
        Me.lblTotalTax = New System.Windows.Forms.Label
        Me.lblTotalAmount = New System.Windows.Forms.Label
        Me.lblTotalGrand = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlStatusButtons = New System.Windows.Forms.Panel
        Me.tsActions = New System.Windows.Forms.ToolStrip
        Me.tssbAction = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiAuthorize = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSend = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiResponded = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFinalise = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCancelRemainder = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSaveIncomplete = New System.Windows.Forms.Button
        Me.chkStatusSupplierConfirmed = New System.Windows.Forms.CheckBox
        Me.cmbDeliveryMethod = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblSupplierRespondedStatus = New System.Windows.Forms.LinkLabel
        Me.lblSupplierResComments = New System.Windows.Forms.Label
        Me.lblSupResStatus = New System.Windows.Forms.Label
        Me.lblSupProductCodeEditMsg = New System.Windows.Forms.Label
        Me.txtReserveComment = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkReserveOrder = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblReversedBy = New System.Windows.Forms.Label
        Me.tsmiReject = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSupSearch = New System.Windows.Forms.Button
        Me.lblReversCharge = New System.Windows.Forms.Label
        Me.txtSaleReference = New System.Windows.Forms.TextBox
        Me.lblSaleReference = New System.Windows.Forms.Label
        Me.txtAddressDelivery = New System.Windows.Forms.TextBox
        Me.cmbAddressDelivery = New System.Windows.Forms.ComboBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.chkNoVAT = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnNavNext = New System.Windows.Forms.Button
        Me.btnNavPrevious = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlHeaderMain = New System.Windows.Forms.Panel
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.cmbReceivingSite = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtContactPerson = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtStatusType = New System.Windows.Forms.TextBox
        Me.cmbIssuingSite = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.chklbChannels = New System.Windows.Forms.CheckedListBox
        Me.chkDeliveryCostAgreed = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAddressInvoice = New System.Windows.Forms.TextBox
        Me.cmbDeliveryTerms = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.txtAddressSupplier = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDeliveryDueDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlHeaderNotes = New System.Windows.Forms.Panel
        Me.txtNoteInternal = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnSaveComplete = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlFooterMain = New System.Windows.Forms.Panel
        Me.txtScanItem = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.btnProducts = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.btnEditPrice = New System.Windows.Forms.Button
        Me.btnDecreaseQty = New System.Windows.Forms.Button
        Me.btnIncreaseQty = New System.Windows.Forms.Button
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsActions.SuspendLayout()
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
        'pnlHeaderNotes
        Me.pnlHeaderNotes.Name = "pnlHeaderNotes"
        Me.pnlHeaderNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderNotes.Size = New System.Drawing.Size(934, 80)
        Me.pnlHeaderNotes.Visible = False
        Me.Controls.Add(Me.pnlHeaderNotes)
        'pnlHeaderDetail
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(934, 215)
        Me.pnlHeaderDetail.Visible = False
        Me.Controls.Add(Me.pnlHeaderDetail)
        'pnlHeaderMain
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Size = New System.Drawing.Size(934, 215)
        Me.Controls.Add(Me.pnlHeaderMain)
        'Panel1
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(934, 44)
        Me.Controls.Add(Me.Panel1)
        'pnlFooterMain
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Size = New System.Drawing.Size(934, 56)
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
        'btnCopy
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Location = New System.Drawing.Point(178, 6)
        Me.btnCopy.Size = New System.Drawing.Size(80, 32)
        Me.btnCopy.Text = "Copy"
        Me.Panel1.Controls.Add(Me.btnCopy)
        'btnPrint
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Location = New System.Drawing.Point(264, 6)
        Me.btnPrint.Size = New System.Drawing.Size(80, 32)
        Me.btnPrint.Text = "Print"
        Me.Panel1.Controls.Add(Me.btnPrint)
        'btnHistory
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Location = New System.Drawing.Point(350, 6)
        Me.btnHistory.Size = New System.Drawing.Size(80, 32)
        Me.btnHistory.Text = "History"
        Me.Panel1.Controls.Add(Me.btnHistory)
        'lblReference
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Location = New System.Drawing.Point(450, 14)
        Me.lblReference.Size = New System.Drawing.Size(200, 20)
        Me.lblReference.Text = ""
        Me.Panel1.Controls.Add(Me.lblReference)
        'btnNavPrevious
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Location = New System.Drawing.Point(800, 6)
        Me.btnNavPrevious.Size = New System.Drawing.Size(60, 32)
        Me.btnNavPrevious.Text = "<"
        Me.btnNavPrevious.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnNavPrevious)
        'btnNavNext
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Location = New System.Drawing.Point(864, 6)
        Me.btnNavNext.Size = New System.Drawing.Size(60, 32)
        Me.btnNavNext.Text = ">"
        Me.btnNavNext.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnNavNext)
        'GroupBox2
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Text = "Purchase Order"
        Me.pnlHeaderMain.Controls.Add(Me.GroupBox2)
        'Label1
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 23)
        Me.Label1.Size = New System.Drawing.Size(100, 22)
        Me.Label1.Text = "Supplier"
        Me.GroupBox2.Controls.Add(Me.Label1)
        'cmbSupplier
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Location = New System.Drawing.Point(114, 20)
        Me.cmbSupplier.Size = New System.Drawing.Size(200, 22)
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbSupplier)
        'btnSupSearch
        Me.btnSupSearch.Name = "btnSupSearch"
        Me.btnSupSearch.Location = New System.Drawing.Point(326, 20)
        Me.btnSupSearch.Size = New System.Drawing.Size(30, 22)
        Me.btnSupSearch.Text = "..."
        Me.GroupBox2.Controls.Add(Me.btnSupSearch)
        'Label2
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(368, 23)
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.Text = "Order Date"
        Me.GroupBox2.Controls.Add(Me.Label2)
        'dtpOrderDate
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Location = New System.Drawing.Point(472, 20)
        Me.dtpOrderDate.Size = New System.Drawing.Size(200, 22)
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GroupBox2.Controls.Add(Me.dtpOrderDate)
        'Label6
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(10, 51)
        Me.Label6.Size = New System.Drawing.Size(100, 22)
        Me.Label6.Text = "Issuing Site"
        Me.GroupBox2.Controls.Add(Me.Label6)
        'cmbIssuingSite
        Me.cmbIssuingSite.Name = "cmbIssuingSite"
        Me.cmbIssuingSite.Location = New System.Drawing.Point(114, 48)
        Me.cmbIssuingSite.Size = New System.Drawing.Size(200, 22)
        Me.cmbIssuingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbIssuingSite)
        'Label7
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(326, 51)
        Me.Label7.Size = New System.Drawing.Size(100, 22)
        Me.Label7.Text = "Receiving Site"
        Me.GroupBox2.Controls.Add(Me.Label7)
        'cmbReceivingSite
        Me.cmbReceivingSite.Name = "cmbReceivingSite"
        Me.cmbReceivingSite.Location = New System.Drawing.Point(430, 48)
        Me.cmbReceivingSite.Size = New System.Drawing.Size(200, 22)
        Me.cmbReceivingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbReceivingSite)
        'Label8
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(10, 79)
        Me.Label8.Size = New System.Drawing.Size(100, 22)
        Me.Label8.Text = "Contact"
        Me.GroupBox2.Controls.Add(Me.Label8)
        'txtContactPerson
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Location = New System.Drawing.Point(114, 76)
        Me.txtContactPerson.Size = New System.Drawing.Size(200, 22)
        Me.GroupBox2.Controls.Add(Me.txtContactPerson)
        'Label9
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(326, 79)
        Me.Label9.Size = New System.Drawing.Size(100, 22)
        Me.Label9.Text = "Status"
        Me.GroupBox2.Controls.Add(Me.Label9)
        'cmbStatus
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Location = New System.Drawing.Point(430, 76)
        Me.cmbStatus.Size = New System.Drawing.Size(200, 22)
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbStatus)
        'Label10
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(10, 107)
        Me.Label10.Size = New System.Drawing.Size(100, 22)
        Me.Label10.Text = "Status Type"
        Me.GroupBox2.Controls.Add(Me.Label10)
        'txtStatusType
        Me.txtStatusType.Name = "txtStatusType"
        Me.txtStatusType.Location = New System.Drawing.Point(114, 104)
        Me.txtStatusType.Size = New System.Drawing.Size(200, 22)
        Me.GroupBox2.Controls.Add(Me.txtStatusType)
        'Label22
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(326, 107)
        Me.Label22.Size = New System.Drawing.Size(100, 22)
        Me.Label22.Text = "Delivery Method"
        Me.GroupBox2.Controls.Add(Me.Label22)
        'cmbDeliveryMethod
        Me.cmbDeliveryMethod.Name = "cmbDeliveryMethod"
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(430, 104)
        Me.cmbDeliveryMethod.Size = New System.Drawing.Size(200, 22)
        Me.cmbDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbDeliveryMethod)
        'Label17
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(10, 135)
        Me.Label17.Size = New System.Drawing.Size(100, 22)
        Me.Label17.Text = "Supplier Response"
        Me.GroupBox2.Controls.Add(Me.Label17)
        'lblSupplierRespondedStatus
        Me.lblSupplierRespondedStatus.Name = "lblSupplierRespondedStatus"
        Me.lblSupplierRespondedStatus.Location = New System.Drawing.Point(114, 132)
        Me.lblSupplierRespondedStatus.Size = New System.Drawing.Size(200, 22)
        Me.lblSupplierRespondedStatus.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblSupplierRespondedStatus)
        'lblSupResStatus
        Me.lblSupResStatus.Name = "lblSupResStatus"
        Me.lblSupResStatus.Location = New System.Drawing.Point(326, 132)
        Me.lblSupResStatus.Size = New System.Drawing.Size(200, 22)
        Me.lblSupResStatus.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblSupResStatus)
        'lblSupplierResComments
        Me.lblSupplierResComments.Name = "lblSupplierResComments"
        Me.lblSupplierResComments.Location = New System.Drawing.Point(10, 160)
        Me.lblSupplierResComments.Size = New System.Drawing.Size(200, 22)
        Me.lblSupplierResComments.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblSupplierResComments)
        'lblSupProductCodeEditMsg
        Me.lblSupProductCodeEditMsg.Name = "lblSupProductCodeEditMsg"
        Me.lblSupProductCodeEditMsg.Location = New System.Drawing.Point(222, 160)
        Me.lblSupProductCodeEditMsg.Size = New System.Drawing.Size(200, 22)
        Me.lblSupProductCodeEditMsg.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblSupProductCodeEditMsg)
        'chkReserveOrder
        Me.chkReserveOrder.Name = "chkReserveOrder"
        Me.chkReserveOrder.Location = New System.Drawing.Point(10, 188)
        Me.chkReserveOrder.Size = New System.Drawing.Size(200, 22)
        Me.chkReserveOrder.Text = "Reserve Order"
        Me.GroupBox2.Controls.Add(Me.chkReserveOrder)
        'Label27
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(222, 191)
        Me.Label27.Size = New System.Drawing.Size(100, 22)
        Me.Label27.Text = "Reserve Comment"
        Me.GroupBox2.Controls.Add(Me.Label27)
        'txtReserveComment
        Me.txtReserveComment.Name = "txtReserveComment"
        Me.txtReserveComment.Location = New System.Drawing.Point(326, 188)
        Me.txtReserveComment.Size = New System.Drawing.Size(200, 22)
        Me.GroupBox2.Controls.Add(Me.txtReserveComment)
        'Label28
        Me.Label28.Name = "Label28"
        Me.Label28.Location = New System.Drawing.Point(680, 20)
        Me.Label28.Size = New System.Drawing.Size(100, 22)
        Me.Label28.Text = "Reserved By"
        Me.GroupBox2.Controls.Add(Me.Label28)
        'lblReversedBy
        Me.lblReversedBy.Name = "lblReversedBy"
        Me.lblReversedBy.Location = New System.Drawing.Point(784, 20)
        Me.lblReversedBy.Size = New System.Drawing.Size(140, 22)
        Me.lblReversedBy.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblReversedBy)
        'lblReversCharge
        Me.lblReversCharge.Name = "lblReversCharge"
        Me.lblReversCharge.Location = New System.Drawing.Point(680, 48)
        Me.lblReversCharge.Size = New System.Drawing.Size(240, 22)
        Me.lblReversCharge.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblReversCharge)
        'chkNoVAT
        Me.chkNoVAT.Name = "chkNoVAT"
        Me.chkNoVAT.Location = New System.Drawing.Point(680, 76)
        Me.chkNoVAT.Size = New System.Drawing.Size(200, 22)
        Me.chkNoVAT.Text = "No VAT"
        Me.GroupBox2.Controls.Add(Me.chkNoVAT)
        'Label3
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 13)
        Me.Label3.Size = New System.Drawing.Size(100, 22)
        Me.Label3.Text = "Delivery Due"
        Me.pnlHeaderDetail.Controls.Add(Me.Label3)
        'dtpDeliveryDueDate
        Me.dtpDeliveryDueDate.Name = "dtpDeliveryDueDate"
        Me.dtpDeliveryDueDate.Location = New System.Drawing.Point(114, 10)
        Me.dtpDeliveryDueDate.Size = New System.Drawing.Size(200, 22)
        Me.dtpDeliveryDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.pnlHeaderDetail.Controls.Add(Me.dtpDeliveryDueDate)
        'Label4
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(326, 13)
        Me.Label4.Size = New System.Drawing.Size(100, 22)
        Me.Label4.Text = "Expiry Date"
        Me.pnlHeaderDetail.Controls.Add(Me.Label4)
        'dtpExpiryDate
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Location = New System.Drawing.Point(430, 10)
        Me.dtpExpiryDate.Size = New System.Drawing.Size(200, 22)
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.pnlHeaderDetail.Controls.Add(Me.dtpExpiryDate)
        'Label5
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(10, 41)
        Me.Label5.Size = New System.Drawing.Size(100, 22)
        Me.Label5.Text = "Delivery Terms"
        Me.pnlHeaderDetail.Controls.Add(Me.Label5)
        'cmbDeliveryTerms
        Me.cmbDeliveryTerms.Name = "cmbDeliveryTerms"
        Me.cmbDeliveryTerms.Location = New System.Drawing.Point(114, 38)
        Me.cmbDeliveryTerms.Size = New System.Drawing.Size(200, 22)
        Me.cmbDeliveryTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pnlHeaderDetail.Controls.Add(Me.cmbDeliveryTerms)
        'Label13
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(326, 41)
        Me.Label13.Size = New System.Drawing.Size(100, 22)
        Me.Label13.Text = "Supplier Address"
        Me.pnlHeaderDetail.Controls.Add(Me.Label13)
        'txtAddressSupplier
        Me.txtAddressSupplier.Name = "txtAddressSupplier"
        Me.txtAddressSupplier.Location = New System.Drawing.Point(430, 38)
        Me.txtAddressSupplier.Size = New System.Drawing.Size(200, 50)
        Me.txtAddressSupplier.Multiline = True
        Me.txtAddressSupplier.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtAddressSupplier)
        'Label14
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(10, 97)
        Me.Label14.Size = New System.Drawing.Size(100, 22)
        Me.Label14.Text = "Invoice Address"
        Me.pnlHeaderDetail.Controls.Add(Me.Label14)
        'cmbAddressInvoice
        Me.cmbAddressInvoice.Name = "cmbAddressInvoice"
        Me.cmbAddressInvoice.Location = New System.Drawing.Point(114, 94)
        Me.cmbAddressInvoice.Size = New System.Drawing.Size(200, 22)
        Me.cmbAddressInvoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pnlHeaderDetail.Controls.Add(Me.cmbAddressInvoice)
        'Label15
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(326, 97)
        Me.Label15.Size = New System.Drawing.Size(100, 22)
        Me.Label15.Text = ""
        Me.pnlHeaderDetail.Controls.Add(Me.Label15)
        'txtAddressInvoice
        Me.txtAddressInvoice.Name = "txtAddressInvoice"
        Me.txtAddressInvoice.Location = New System.Drawing.Point(430, 94)
        Me.txtAddressInvoice.Size = New System.Drawing.Size(200, 50)
        Me.txtAddressInvoice.Multiline = True
        Me.txtAddressInvoice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtAddressInvoice)
        'Label34
        Me.Label34.Name = "Label34"
        Me.Label34.Location = New System.Drawing.Point(10, 153)
        Me.Label34.Size = New System.Drawing.Size(100, 22)
        Me.Label34.Text = "Delivery Address"
        Me.pnlHeaderDetail.Controls.Add(Me.Label34)
        'cmbAddressDelivery
        Me.cmbAddressDelivery.Name = "cmbAddressDelivery"
        Me.cmbAddressDelivery.Location = New System.Drawing.Point(114, 150)
        Me.cmbAddressDelivery.Size = New System.Drawing.Size(200, 22)
        Me.cmbAddressDelivery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pnlHeaderDetail.Controls.Add(Me.cmbAddressDelivery)
        'Label23
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(326, 153)
        Me.Label23.Size = New System.Drawing.Size(100, 22)
        Me.Label23.Text = ""
        Me.pnlHeaderDetail.Controls.Add(Me.Label23)
        'txtAddressDelivery
        Me.txtAddressDelivery.Name = "txtAddressDelivery"
        Me.txtAddressDelivery.Location = New System.Drawing.Point(430, 150)
        Me.txtAddressDelivery.Size = New System.Drawing.Size(200, 50)
        Me.txtAddressDelivery.Multiline = True
        Me.txtAddressDelivery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderDetail.Controls.Add(Me.txtAddressDelivery)
        'Label16
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(10, 209)
        Me.Label16.Size = New System.Drawing.Size(100, 22)
        Me.Label16.Text = "Channels"
        Me.pnlHeaderDetail.Controls.Add(Me.Label16)
        'chklbChannels
        Me.chklbChannels.Name = "chklbChannels"
        Me.chklbChannels.Location = New System.Drawing.Point(114, 206)
        Me.chklbChannels.Size = New System.Drawing.Size(200, 76)
        Me.pnlHeaderDetail.Controls.Add(Me.chklbChannels)
        'chkDeliveryCostAgreed
        Me.chkDeliveryCostAgreed.Name = "chkDeliveryCostAgreed"
        Me.chkDeliveryCostAgreed.Location = New System.Drawing.Point(326, 206)
        Me.chkDeliveryCostAgreed.Size = New System.Drawing.Size(200, 22)
        Me.chkDeliveryCostAgreed.Text = "Delivery Cost Agreed"
        Me.pnlHeaderDetail.Controls.Add(Me.chkDeliveryCostAgreed)
        'Label25
        Me.Label25.Name = "Label25"
        Me.Label25.Location = New System.Drawing.Point(10, 240)
        Me.Label25.Size = New System.Drawing.Size(100, 22)
        Me.Label25.Text = "Delivery Cost"
        Me.pnlHeaderDetail.Controls.Add(Me.Label25)
        'txtDeliveryCost
        Me.txtDeliveryCost.Name = "txtDeliveryCost"
        Me.txtDeliveryCost.Location = New System.Drawing.Point(114, 237)
        Me.txtDeliveryCost.Size = New System.Drawing.Size(120, 22)
        Me.pnlHeaderDetail.Controls.Add(Me.txtDeliveryCost)
        'lblSaleReference
        Me.lblSaleReference.Name = "lblSaleReference"
        Me.lblSaleReference.Location = New System.Drawing.Point(350, 240)
        Me.lblSaleReference.Size = New System.Drawing.Size(100, 22)
        Me.lblSaleReference.Text = "Sale Reference"
        Me.lblSaleReference.Visible = False
        Me.pnlHeaderDetail.Controls.Add(Me.lblSaleReference)
        'txtSaleReference
        Me.txtSaleReference.Name = "txtSaleReference"
        Me.txtSaleReference.Location = New System.Drawing.Point(454, 237)
        Me.txtSaleReference.Size = New System.Drawing.Size(200, 22)
        Me.txtSaleReference.Visible = False
        Me.txtSaleReference.ReadOnly = True
        Me.pnlHeaderDetail.Controls.Add(Me.txtSaleReference)
        'Label18
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(10, 8)
        Me.Label18.Size = New System.Drawing.Size(100, 20)
        Me.Label18.Text = "Note"
        Me.pnlHeaderNotes.Controls.Add(Me.Label18)
        'txtNote
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Location = New System.Drawing.Point(114, 6)
        Me.txtNote.Size = New System.Drawing.Size(330, 68)
        Me.txtNote.Multiline = True
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderNotes.Controls.Add(Me.txtNote)
        'Label19
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(460, 8)
        Me.Label19.Size = New System.Drawing.Size(100, 20)
        Me.Label19.Text = "Internal Note"
        Me.pnlHeaderNotes.Controls.Add(Me.Label19)
        'txtNoteInternal
        Me.txtNoteInternal.Name = "txtNoteInternal"
        Me.txtNoteInternal.Location = New System.Drawing.Point(564, 6)
        Me.txtNoteInternal.Size = New System.Drawing.Size(330, 68)
        Me.txtNoteInternal.Multiline = True
        Me.txtNoteInternal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pnlHeaderNotes.Controls.Add(Me.txtNoteInternal)
        'Label20
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(10, 50)
        Me.Label20.Size = New System.Drawing.Size(10, 10)
        Me.Label20.Text = ""
        Me.Label20.Visible = False
        Me.pnlHeaderNotes.Controls.Add(Me.Label20)
        'Label21
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(460, 50)
        Me.Label21.Size = New System.Drawing.Size(10, 10)
        Me.Label21.Text = ""
        Me.Label21.Visible = False
        Me.pnlHeaderNotes.Controls.Add(Me.Label21)
        'dgvDetails
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetails.MultiSelect = False
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        'GroupBox1
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Size = New System.Drawing.Size(814, 52)
        Me.pnlDetails.Controls.Add(Me.GroupBox1)
        'Label26
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(8, 22)
        Me.Label26.Size = New System.Drawing.Size(40, 20)
        Me.Label26.Text = "Scan"
        Me.GroupBox1.Controls.Add(Me.Label26)
        'txtScanItem
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Location = New System.Drawing.Point(50, 19)
        Me.txtScanItem.Size = New System.Drawing.Size(200, 22)
        Me.GroupBox1.Controls.Add(Me.txtScanItem)
        'Label24
        Me.Label24.Name = "Label24"
        Me.Label24.Location = New System.Drawing.Point(270, 22)
        Me.Label24.Size = New System.Drawing.Size(60, 20)
        Me.Label24.Text = "Total:"
        Me.GroupBox1.Controls.Add(Me.Label24)
        'lblTotalAmount
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Location = New System.Drawing.Point(330, 22)
        Me.lblTotalAmount.Size = New System.Drawing.Size(90, 20)
        Me.lblTotalAmount.Text = ""
        Me.GroupBox1.Controls.Add(Me.lblTotalAmount)
        'Label11
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(430, 22)
        Me.Label11.Size = New System.Drawing.Size(90, 20)
        Me.Label11.Text = "Total VAT:"
        Me.GroupBox1.Controls.Add(Me.Label11)
        'lblTotalTax
        Me.lblTotalTax.Name = "lblTotalTax"
        Me.lblTotalTax.Location = New System.Drawing.Point(520, 22)
        Me.lblTotalTax.Size = New System.Drawing.Size(90, 20)
        Me.lblTotalTax.Text = ""
        Me.GroupBox1.Controls.Add(Me.lblTotalTax)
        'Label12
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(620, 22)
        Me.Label12.Size = New System.Drawing.Size(90, 20)
        Me.Label12.Text = "Grand Total:"
        Me.GroupBox1.Controls.Add(Me.Label12)
        'lblTotalGrand
        Me.lblTotalGrand.Name = "lblTotalGrand"
        Me.lblTotalGrand.Location = New System.Drawing.Point(710, 22)
        Me.lblTotalGrand.Size = New System.Drawing.Size(90, 20)
        Me.lblTotalGrand.Text = ""
        Me.GroupBox1.Controls.Add(Me.lblTotalGrand)
        'GroupBox3
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Text = "Products"
        Me.pnlActions.Controls.Add(Me.GroupBox3)
        'btnProducts
        Me.btnProducts.Name = "btnProducts"
        Me.btnProducts.Location = New System.Drawing.Point(10, 22)
        Me.btnProducts.Size = New System.Drawing.Size(100, 32)
        Me.btnProducts.Text = "Products"
        Me.GroupBox3.Controls.Add(Me.btnProducts)
        'btnIncreaseQty
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Location = New System.Drawing.Point(10, 60)
        Me.btnIncreaseQty.Size = New System.Drawing.Size(100, 32)
        Me.btnIncreaseQty.Text = "Qty +"
        Me.GroupBox3.Controls.Add(Me.btnIncreaseQty)
        'btnDecreaseQty
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Location = New System.Drawing.Point(10, 98)
        Me.btnDecreaseQty.Size = New System.Drawing.Size(100, 32)
        Me.btnDecreaseQty.Text = "Qty -"
        Me.GroupBox3.Controls.Add(Me.btnDecreaseQty)
        'btnEditPrice
        Me.btnEditPrice.Name = "btnEditPrice"
        Me.btnEditPrice.Location = New System.Drawing.Point(10, 136)
        Me.btnEditPrice.Size = New System.Drawing.Size(100, 32)
        Me.btnEditPrice.Text = "Edit Price"
        Me.GroupBox3.Controls.Add(Me.btnEditPrice)
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(4, 10, 4, 4)
        Me.pnlFooterMain.Controls.Add(Me.FlowLayoutPanel1)
        'pnlStatusButtons
        Me.pnlStatusButtons.Name = "pnlStatusButtons"
        Me.pnlStatusButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlStatusButtons.Size = New System.Drawing.Size(130, 56)
        Me.pnlFooterMain.Controls.Add(Me.pnlStatusButtons)
        'pnlStatusDisplay
        Me.pnlStatusDisplay.Name = "pnlStatusDisplay"
        Me.pnlStatusDisplay.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlStatusDisplay.Size = New System.Drawing.Size(430, 56)
        Me.pnlFooterMain.Controls.Add(Me.pnlStatusDisplay)
        'lblCompleteStatus
        Me.lblCompleteStatus.Name = "lblCompleteStatus"
        Me.lblCompleteStatus.Location = New System.Drawing.Point(6, 6)
        Me.lblCompleteStatus.Size = New System.Drawing.Size(110, 18)
        Me.lblCompleteStatus.Text = ""
        Me.pnlStatusDisplay.Controls.Add(Me.lblCompleteStatus)
        'chkStatusApproved
        Me.chkStatusApproved.Name = "chkStatusApproved"
        Me.chkStatusApproved.Location = New System.Drawing.Point(120, 4)
        Me.chkStatusApproved.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusApproved.Text = "Approved"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusApproved)
        'chkStatusSentToSupplier
        Me.chkStatusSentToSupplier.Name = "chkStatusSentToSupplier"
        Me.chkStatusSentToSupplier.Location = New System.Drawing.Point(220, 4)
        Me.chkStatusSentToSupplier.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusSentToSupplier.Text = "Sent"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusSentToSupplier)
        'chkStatusSupplierResponded
        Me.chkStatusSupplierResponded.Name = "chkStatusSupplierResponded"
        Me.chkStatusSupplierResponded.Location = New System.Drawing.Point(320, 4)
        Me.chkStatusSupplierResponded.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusSupplierResponded.Text = "Responded"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusSupplierResponded)
        'chkStatusSupplierConfirmed
        Me.chkStatusSupplierConfirmed.Name = "chkStatusSupplierConfirmed"
        Me.chkStatusSupplierConfirmed.Location = New System.Drawing.Point(120, 28)
        Me.chkStatusSupplierConfirmed.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusSupplierConfirmed.Text = "Confirmed"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusSupplierConfirmed)
        'chkStatusReceived
        Me.chkStatusReceived.Name = "chkStatusReceived"
        Me.chkStatusReceived.Location = New System.Drawing.Point(220, 28)
        Me.chkStatusReceived.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusReceived.Text = "Received"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusReceived)
        'chkStatusSettled
        Me.chkStatusSettled.Name = "chkStatusSettled"
        Me.chkStatusSettled.Location = New System.Drawing.Point(320, 28)
        Me.chkStatusSettled.Size = New System.Drawing.Size(98, 20)
        Me.chkStatusSettled.Text = "Settled"
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusSettled)
        'tssbAction
        Me.tssbAction.Name = "tssbAction"
        Me.tssbAction.Text = "Action"
        Me.tsmiAuthorize.Name = "tsmiAuthorize"
        Me.tsmiAuthorize.Text = "Authorise"
        Me.tssbAction.DropDownItems.Add(Me.tsmiAuthorize)
        Me.tsmiReject.Name = "tsmiReject"
        Me.tsmiReject.Text = "Reject"
        Me.tssbAction.DropDownItems.Add(Me.tsmiReject)
        Me.tsmiSend.Name = "tsmiSend"
        Me.tsmiSend.Text = "Send"
        Me.tssbAction.DropDownItems.Add(Me.tsmiSend)
        Me.tsmiResponded.Name = "tsmiResponded"
        Me.tsmiResponded.Text = "Responded"
        Me.tssbAction.DropDownItems.Add(Me.tsmiResponded)
        Me.tsmiFinalise.Name = "tsmiFinalise"
        Me.tsmiFinalise.Text = "Finalise"
        Me.tssbAction.DropDownItems.Add(Me.tsmiFinalise)
        Me.tsmiCancelRemainder.Name = "tsmiCancelRemainder"
        Me.tsmiCancelRemainder.Text = "Cancel Remainder"
        Me.tssbAction.DropDownItems.Add(Me.tsmiCancelRemainder)
        Me.tsmiCancel.Name = "tsmiCancel"
        Me.tsmiCancel.Text = "Cancel"
        Me.tssbAction.DropDownItems.Add(Me.tsmiCancel)
        'tsActions
        Me.tsActions.Name = "tsActions"
        Me.tsActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsActions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsActions.Items.Add(Me.tssbAction)
        Me.pnlStatusButtons.Controls.Add(Me.tsActions)
        'btnClose
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.Text = "Close"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClose)
        'btnCancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 32)
        Me.btnCancel.Text = "Cancel"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        'btnSaveComplete
        Me.btnSaveComplete.Name = "btnSaveComplete"
        Me.btnSaveComplete.Size = New System.Drawing.Size(96, 32)
        Me.btnSaveComplete.Text = "Save Complete"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSaveComplete)
        'btnSaveIncomplete
        Me.btnSaveIncomplete.Name = "btnSaveIncomplete"
        Me.btnSaveIncomplete.Size = New System.Drawing.Size(96, 32)
        Me.btnSaveIncomplete.Text = "Save Incomplete"
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSaveIncomplete)
        '
        'frmPurchaseOrder
        '
        Me.ClientSize = New System.Drawing.Size(934, 660)
        Me.Name = "frmPurchaseOrder"
        Me.Text = "Purchase Order"
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsActions.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
