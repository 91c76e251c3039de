Option Compare Text

''' <summary>
''' The manager window's layout, which its designer pieces declare but none of them builds: the
''' list of states on the left, the search panels above the grid, the action buttons below it
''' (each action panel and menu item tagged with the CompanyDepartmentFunction it serves, as
''' DisplayState's tag loops expect), the sale and refresh tool bars and the Close button.
''' Controls are placed in the order they are declared, each inside the panel declared before it.
''' </summary>
Partial Class frmManager


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tsmiConnectionPendingSaleOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAccounts_SupplierCreditNotePending_CreditNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlAccountsSupplierCreditNotePending = New System.Windows.Forms.Panel()
        Me.btnAccounts_SupplierCreditNotePending_CreditNote = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_OpenGrnInvoicePayment = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSaleOrder = New System.Windows.Forms.Panel()
        Me.btnSaleOrder = New System.Windows.Forms.Button()
        Me.pnlConnectionWizard = New System.Windows.Forms.Panel()
        Me.btnConnectionWizard = New System.Windows.Forms.Button()
        Me.pnlConnect = New System.Windows.Forms.Panel()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.tsmiStockAllocationPengingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboChannel = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.txtContactref = New System.Windows.Forms.TextBox()
        Me.lblconnectionRef = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.LblPhoneNo = New System.Windows.Forms.Label()
        Me.txtSalesOrderRef = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnShowFilter = New System.Windows.Forms.Button()
        Me.btnHideFilter = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlListConnections = New System.Windows.Forms.Panel()
        Me.pnlListSaleOrders = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbo2Site = New System.Windows.Forms.ComboBox()
        Me.txt2SaleOrderRef = New System.Windows.Forms.TextBox()
        Me.btn2Search = New System.Windows.Forms.Button()
        Me.cbo2Channel = New System.Windows.Forms.ComboBox()
        Me.txt2Customer = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlListPendingFulfilmentInvoice = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFulfilmentRef = New System.Windows.Forms.TextBox()
        Me.btn4Search = New System.Windows.Forms.Button()
        Me.pnlListPendingSupplierInvoicePayment = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbo5Status = New System.Windows.Forms.ComboBox()
        Me.txt5GrnRef = New System.Windows.Forms.TextBox()
        Me.btn5Search = New System.Windows.Forms.Button()
        Me.txt5PurchaseRef = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pnlListPendingSupplierCreditNote = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtSupplierReturnRef = New System.Windows.Forms.TextBox()
        Me.btn6Search = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDispatchRef = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CboStatus = New System.Windows.Forms.ComboBox()
        Me.tsmiWarehouse_DespatchCollectionPending = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlWarehouseDespatchCollectionPending = New System.Windows.Forms.Panel()
        Me.btnWarehouse_DespatchCollect = New System.Windows.Forms.Button()
        Me.pnlWarehouseDespatchDeliveryPending = New System.Windows.Forms.Panel()
        Me.btnWarehouse_DespatchDeliver = New System.Windows.Forms.Button()
        Me.tsmiNewSale = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenSale = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSaleOrder = New System.Windows.Forms.ToolStrip()
        Me.tsSplitbtnStop = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlWarehouseOpenGrnInvoicePayment = New System.Windows.Forms.Panel()
        Me.btnWarehouse_SupplierInvoicePending_OpenGRN = New System.Windows.Forms.Button()
        Me.pnlDespatchCollectionPending = New System.Windows.Forms.Panel()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.lblchanel = New System.Windows.Forms.Label()
        Me.cboChannel8 = New System.Windows.Forms.ComboBox()
        Me.txtRef8 = New System.Windows.Forms.TextBox()
        Me.btn8Search = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lbltrackno = New System.Windows.Forms.Label()
        Me.txtTreckingNo = New System.Windows.Forms.TextBox()
        Me.cbocourier = New System.Windows.Forms.ComboBox()
        Me.pnlWarehousePOPending = New System.Windows.Forms.Panel()
        Me.btnWarehouse_PO = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_POPending_Approval = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_POPending_SupplierDelivery = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnCollectSelected = New System.Windows.Forms.Button()
        Me.tsSales = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiDistribution = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCallCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiB2B = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExternalCallCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFulfilment = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlInvoicePendding = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtinvoicereference = New System.Windows.Forms.TextBox()
        Me.btn9Search = New System.Windows.Forms.Button()
        Me.tsmiAccounts_InvoicePending = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlRaisePendingInvoice = New System.Windows.Forms.Panel()
        Me.btnRaiseInvoicePending = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_DespatchPending_UndoPickLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnWarehouse_DespatchPending_UndoPickLists = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_PickListPending_UndoAllocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnWarehouse_PickListPending_UndoAllocate = New System.Windows.Forms.Button()
        Me.pnlIncompleteReturn = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtSaleOrderReference = New System.Windows.Forms.TextBox()
        Me.btn10Search = New System.Windows.Forms.Button()
        Me.tsmiConsumer_IncompleteReturns = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlConsumerIncomplteReturns = New System.Windows.Forms.Panel()
        Me.btnCunsumer_IncomplteReturns_Raise = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.dtpProofReviewSaleTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpProofReviewSaleFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmbProoReviewStatus = New System.Windows.Forms.ComboBox()
        Me.tsmiConsumer_ProofsReviewPending = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlProofReviewOpen = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btnProofsReview = New System.Windows.Forms.Button()
        Me.btnMarkAsReview = New System.Windows.Forms.Button()
        Me.tsmiConsumer_ProofMarkasReview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_BackOrder_UndoAllocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_BackOrder_Allocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlWarehouseBackOrder = New System.Windows.Forms.Panel()
        Me.btnWarehouse_BackOrder_UndoAllocate = New System.Windows.Forms.Button()
        Me.btnWarehouse_BackOrder_Allocate = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.dtpSaleOrderTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpSaleOrderFrom = New System.Windows.Forms.DateTimePicker()
        Me.pnlWarehouseDespatchPendingReservedPO = New System.Windows.Forms.Panel()
        Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_DespatchPendingReservedPO_ReverseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlReturnRejectConform = New System.Windows.Forms.Panel()
        Me.btnRejectConfirm = New System.Windows.Forms.Button()
        Me.btnRejectundo = New System.Windows.Forms.Button()
        Me.tsmiSale_UndoReject = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_ConfirmReject = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_POPending_ApprovalAuthorize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_POPending_ApprovalReject = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnWarehouse_Rejected = New System.Windows.Forms.Button()
        Me.btnWarehouse_Authorized = New System.Windows.Forms.Button()
        Me.pnlWarehouse_RejectedPO = New System.Windows.Forms.Panel()
        Me.btnWarehouse_RejectedPOCancel = New System.Windows.Forms.Button()
        Me.btnWarehouse_RejectedPOAuthorized = New System.Windows.Forms.Button()
        Me.btnWarehouse_RejectedPOOpen = New System.Windows.Forms.Button()
        Me.pnlListPendingPickLists = New System.Windows.Forms.Panel()
        Me.txtProductBarCode = New System.Windows.Forms.TextBox()
        Me.lblProductBarCode = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.dtpPickupTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPickupfrom = New System.Windows.Forms.DateTimePicker()
        Me.lbl3Status = New System.Windows.Forms.Label()
        Me.Cbo3Status = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt3SaleOrderRef = New System.Windows.Forms.TextBox()
        Me.btn3Search = New System.Windows.Forms.Button()
        Me.cbo3Channel = New System.Windows.Forms.ComboBox()
        Me.txt3Customer = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tsmiWarehouse_RejectedPOOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_RejectedPOOReject = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_RejectedPOCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAccounts_SupplierCreditNotePending_Export = New System.Windows.Forms.Button()
        Me.btnAccounts_SupplierCreditNotePending_Import = New System.Windows.Forms.Button()
        Me.pnlSale_AuthorisationPending = New System.Windows.Forms.Panel()
        Me.btnSale_Rejected = New System.Windows.Forms.Button()
        Me.btnSale_Authorized = New System.Windows.Forms.Button()
        Me.tsmiSale_AuthorisePending_Authorise = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_AuthorisePending_Reject = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReturn_AuthorisePending_Authorise = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReturn_AuthorisePending_Reject = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSale_RejectedOrders = New System.Windows.Forms.Panel()
        Me.btnSale_Rejected_Authorized = New System.Windows.Forms.Button()
        Me.tsmiRejectedSaleReturns = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRejectedSaleOrders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRejectedSaleOrders_Authorise = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRejectedSaleReturns_Authorise = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCompleteInvoices = New System.Windows.Forms.Button()
        Me.tsmiInvoiceComplete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDealerConnections = New System.Windows.Forms.Panel()
        Me.dtp29From = New System.Windows.Forms.DateTimePicker()
        Me.dtp29To = New System.Windows.Forms.DateTimePicker()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cmbNetworks = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.pnlDealerConnections_bottom = New System.Windows.Forms.Panel()
        Me.pnlDefectItemReceivePendingButtons = New System.Windows.Forms.Panel()
        Me.plnRepairItemInspectionPendingButton = New System.Windows.Forms.Panel()
        Me.pnlRepairInprogresButton = New System.Windows.Forms.Panel()
        Me.pnlLoanPhonereturnpendingButton = New System.Windows.Forms.Panel()
        Me.pnlDefectItemcheckoutButton = New System.Windows.Forms.Panel()
        Me.btnDealerConnectionsSelect = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_DespatchPending_OpenSale = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlRequirementPendingRaiseInvoices = New System.Windows.Forms.Panel()
        Me.btnRequirementPending_RaiseInvoices = New System.Windows.Forms.Button()
        Me.tsmiAccounts_RequirementsPending = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAccounts_RequirementPending_So = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtProCode = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.tsmiAccounts_DealerConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlWarehouseCustomerReceivePending = New System.Windows.Forms.Panel()
        Me.btnUpdateReceivedDate = New System.Windows.Forms.Button()
        Me.btn_warehouseCustomerReceivePendig_DespatchNote = New System.Windows.Forms.Button()
        Me.pnlCopyToClipBoard = New System.Windows.Forms.Panel()
        Me.btnCopyToClipBoard = New System.Windows.Forms.Button()
        Me.btncancelAtho = New System.Windows.Forms.Button()
        Me.btnSiteAllocateDespatch = New System.Windows.Forms.Button()
        Me.btnSiteAllocatePick = New System.Windows.Forms.Button()
        Me.btnSiteAllocateBackOrder = New System.Windows.Forms.Button()
        Me.chkByDispatchDate = New System.Windows.Forms.CheckBox()
        Me.pnlDocumentPrint = New System.Windows.Forms.Panel()
        Me.btnDocumentPrint = New System.Windows.Forms.Button()
        Me.pnlInvoiceCreditNotePrintPending = New System.Windows.Forms.Panel()
        Me.cmbICPPInvoiceType = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.dtpICPPDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpICPPDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.txtICPPCustomerDealer = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtICPPOrderReferene = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtICPPInvoiceReference = New System.Windows.Forms.TextBox()
        Me.btnInvoiceCreditNotePrintPendingSearch = New System.Windows.Forms.Button()
        Me.pnlInvoiceCreditNotePrintPendingButtons = New System.Windows.Forms.Panel()
        Me.btnPrintICPP = New System.Windows.Forms.Button()
        Me.btnInvoiceICPP = New System.Windows.Forms.Button()
        Me.dtpDeliveryDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpDeliveryDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.btnDocumentPrint_DespatchCollect = New System.Windows.Forms.Button()
        Me.pnlAllocate = New System.Windows.Forms.Panel()
        Me.btnUnAllocate = New System.Windows.Forms.Button()
        Me.btnAllocate = New System.Windows.Forms.Button()
        Me.lblFullfilment = New System.Windows.Forms.Label()
        Me.cmbFulfillment = New System.Windows.Forms.ComboBox()
        Me.pnlFulfillmentDespatchPending = New System.Windows.Forms.Panel()
        Me.btnSaleOrderFulfilment = New System.Windows.Forms.Button()
        Me.btnSuspend = New System.Windows.Forms.Button()
        Me.btnMarkAsNotSent = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAssignedToSite = New System.Windows.Forms.Button()
        Me.btnSendToCrControl = New System.Windows.Forms.Button()
        Me.pnlDealerRetrunRecivePending = New System.Windows.Forms.Panel()
        Me.btnSearchDealerReturnReceivePending = New System.Windows.Forms.Button()
        Me.txtTrackableNumberDRR = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRANumberDRR = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtReferenceDRR = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.pnlDealerReturnReceiveButton = New System.Windows.Forms.Panel()
        Me.btnDealerReturnReceive = New System.Windows.Forms.Button()
        Me.tsmiWarehouse_Dealer_Return_Receive = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDealerReturn = New System.Windows.Forms.Panel()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtDRDealer = New System.Windows.Forms.TextBox()
        Me.dtpDRDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDRDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.txtDRTrackableNumber = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtDRRANumber = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtDRProduct = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.btnDRSearch = New System.Windows.Forms.Button()
        Me.pnlIncompleteDealerReturn = New System.Windows.Forms.Panel()
        Me.btnpnlIncompleteDRComplete = New System.Windows.Forms.Button()
        Me.btnpnlIncompleteDROpen = New System.Windows.Forms.Button()
        Me.pnlDealerReturnAuthorisePending = New System.Windows.Forms.Panel()
        Me.btnDRAuthorisePendingReject = New System.Windows.Forms.Button()
        Me.btnDRAuthorisePendingAuthorise = New System.Windows.Forms.Button()
        Me.btnDRAuthorisePendingOpen = New System.Windows.Forms.Button()
        Me.pnlDealerReturnsRejected = New System.Windows.Forms.Panel()
        Me.btnRejectedDRCancel = New System.Windows.Forms.Button()
        Me.btnRejectedDROpen = New System.Windows.Forms.Button()
        Me.tsmi__IncompleteDR_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__IncompleteDR_Complete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__AuthorisingPendingDR_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__AuthorisingPendingDR_Authorise = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__RejectedDR_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__RejectedDR_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi__AuthorisingPendingDR_Reject = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDealerDRR = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.dtpDateToDRR = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFromDRR = New System.Windows.Forms.DateTimePicker()
        Me.btnRejectDRAuthorize = New System.Windows.Forms.Button()
        Me.tsmi__RejectedDR_Authorize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_StockAllocateCCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSuspendedConnecions = New System.Windows.Forms.Panel()
        Me.txtSuspendConnectionRef = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtSuspendConnectionPhoneNo = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.cmbSuspendConnectionChannel = New System.Windows.Forms.ComboBox()
        Me.txtSuspendConnectionSORef = New System.Windows.Forms.TextBox()
        Me.btnSuspendConnectionSearch = New System.Windows.Forms.Button()
        Me.txtSuspendConnectionCustomer = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.tsmi_SC_SaleOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_SC_ConnectionWizard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_SC_Connect = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlExport = New System.Windows.Forms.Panel()
        Me.btnExportBackorderProducts = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.rbnAll = New System.Windows.Forms.RadioButton()
        Me.grpSearchGroup = New System.Windows.Forms.GroupBox()
        Me.txtDisplayRecords = New callarel.NumericTextBox()
        Me.lblDisplayRecords = New System.Windows.Forms.Label()
        Me.rbnOnlyAccessory = New System.Windows.Forms.RadioButton()
        Me.rbnOther = New System.Windows.Forms.RadioButton()
        Me.txtTariffSearch = New System.Windows.Forms.ComboBox()
        Me.lblTariff = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cboNetwirkStatus = New System.Windows.Forms.ComboBox()
        Me.pnlSetEquipment = New System.Windows.Forms.Panel()
        Me.btnSetEquipment = New System.Windows.Forms.Button()
        Me.pnlQueryStatus = New System.Windows.Forms.Panel()
        Me.btn_QueryStatus = New System.Windows.Forms.Button()
        Me.btnCollectWithoutEmail = New System.Windows.Forms.Button()
        Me.cmbProofReviewQuality = New System.Windows.Forms.ComboBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.tsmiSale_UnDoAllocateCCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.txtDefectRef = New System.Windows.Forms.TextBox()
        Me.btnUser21 = New System.Windows.Forms.Button()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtTrackableNumber = New System.Windows.Forms.TextBox()
        Me.txtProduct = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo21 = New System.Windows.Forms.TextBox()
        Me.txtCustomer21 = New System.Windows.Forms.TextBox()
        Me.btnSearch21 = New System.Windows.Forms.Button()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateTo22 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom22 = New System.Windows.Forms.DateTimePicker()
        Me.btnSearch22 = New System.Windows.Forms.Button()
        Me.btnUser22 = New System.Windows.Forms.Button()
        Me.txtUser22 = New System.Windows.Forms.TextBox()
        Me.txtTrackableNo22 = New System.Windows.Forms.TextBox()
        Me.txtProduct22 = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo22 = New System.Windows.Forms.TextBox()
        Me.txtCustomer22 = New System.Windows.Forms.TextBox()
        Me.txtDefectRef22 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.rbInternal = New System.Windows.Forms.RadioButton()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.btnSearch23 = New System.Windows.Forms.Button()
        Me.btnUser23 = New System.Windows.Forms.Button()
        Me.txtUser23 = New System.Windows.Forms.TextBox()
        Me.txtPhone23 = New System.Windows.Forms.TextBox()
        Me.txtCustomer23 = New System.Windows.Forms.TextBox()
        Me.txtDefectRef23 = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.rbSupplier = New System.Windows.Forms.RadioButton()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.cmbInternal = New System.Windows.Forms.ComboBox()
        Me.dtpToDate23 = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate23 = New System.Windows.Forms.DateTimePicker()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.dtpToDate24 = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate24 = New System.Windows.Forms.DateTimePicker()
        Me.btnUser24 = New System.Windows.Forms.Button()
        Me.txtUser24 = New System.Windows.Forms.TextBox()
        Me.txtLoanPhoneProduct24 = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo24 = New System.Windows.Forms.TextBox()
        Me.txtCustomer24 = New System.Windows.Forms.TextBox()
        Me.txtDefectRef24 = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.btnSearch24 = New System.Windows.Forms.Button()
        Me.btnSearch25 = New System.Windows.Forms.Button()
        Me.dtpDateTo25 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom25 = New System.Windows.Forms.DateTimePicker()
        Me.btnUser25 = New System.Windows.Forms.Button()
        Me.txtUser25 = New System.Windows.Forms.TextBox()
        Me.txtPhone25 = New System.Windows.Forms.TextBox()
        Me.txtCustomer25 = New System.Windows.Forms.TextBox()
        Me.txtDefectRef25 = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.btnDefeitemReceiPendiMarkasReceived = New System.Windows.Forms.Button()
        Me.btnDefeitemReceiPendiMarkasNotReceived = New System.Windows.Forms.Button()
        Me.btnRepairItemInspectionPendingOpenDefectOrder = New System.Windows.Forms.Button()
        Me.btnRepairInprogressOpenDefectOrder = New System.Windows.Forms.Button()
        Me.btnLoanphonereturnpendingNotexpected = New System.Windows.Forms.Button()
        Me.btnLoanphonereceivependingOpenDefectOrder = New System.Windows.Forms.Button()
        Me.btnDefectItemcheckoutcheckout = New System.Windows.Forms.Button()
        Me.btnDefectItemcheckoutOpenDefectorder = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dtpActivationDate = New System.Windows.Forms.DateTimePicker()
        Me.lblActivationDate = New System.Windows.Forms.Label()
        Me.btnReceivePendingOpenDefectOrder = New System.Windows.Forms.Button()
        Me.pnlDealerApprovalSearch = New System.Windows.Forms.Panel()
        Me.DTPTo = New System.Windows.Forms.DateTimePicker()
        Me.DTPFrom = New System.Windows.Forms.DateTimePicker()
        Me.ButtonSearch26 = New System.Windows.Forms.Button()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.cmbAccountManager = New System.Windows.Forms.ComboBox()
        Me.pnlDealerApprovalButton = New System.Windows.Forms.Panel()
        Me.ButtonDealer1 = New System.Windows.Forms.Button()
        Me.ButtonDealer2 = New System.Windows.Forms.Button()
        Me.ButtonDealer3 = New System.Windows.Forms.Button()
        Me.txtTrackableNoDefCheckOut = New System.Windows.Forms.TextBox()
        Me.lblTrackableNoDefCheckOut = New System.Windows.Forms.Label()
        Me.txtTrackableNoLoanPhone = New System.Windows.Forms.TextBox()
        Me.lblTrackableNoLoanPhone = New System.Windows.Forms.Label()
        Me.txtTrackableNoRepairInprogress = New System.Windows.Forms.TextBox()
        Me.lblNoRepairInprogress = New System.Windows.Forms.Label()
        Me.lblDealerCategory = New System.Windows.Forms.Label()
        Me.cmbDealerCategory = New System.Windows.Forms.ComboBox()
        Me.lblDealerCategory2 = New System.Windows.Forms.Label()
        Me.cmbDealerCategory2 = New System.Windows.Forms.ComboBox()
        Me.lblDealerCategory3 = New System.Windows.Forms.Label()
        Me.pnlInnerCenter = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.pnlInnerBottom = New System.Windows.Forms.Panel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.pnlInnerTop = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lvwState = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiWarehouse_PickListPending_PrintPickLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_DespatchPending_ReprintPickLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_DespatchPending_Despatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlWarehousePickListPending = New System.Windows.Forms.Panel()
        Me.btnWarehouse_PickListPending_PrintPickLists = New System.Windows.Forms.Button()
        Me.pnlWarehouseDespatchPending = New System.Windows.Forms.Panel()
        Me.btnWarehouse_DespatchPending_ReprintPickLists = New System.Windows.Forms.Button()
        Me.btnWarehouse_DespatchPending_Despatch = New System.Windows.Forms.Button()
        Me.tsmiAccounts_FulfilmentInvPending_Raise = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlAccountsFulfilmentInvoicePending = New System.Windows.Forms.Panel()
        Me.btnAccounts_FulfilmentInvPending_Raise = New System.Windows.Forms.Button()
        Me.tsmiIncompletedSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPOPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCv2AvsPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiQuotationPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiProofPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiProofPendingConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreditCheckPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreditCheckPendingConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsiApprovalPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPacNumberPendingSO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPacNumberPendingConenction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConectionPendingConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_PickListPending_UndoAllocatePickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWarehouse_DespatchPending_UndoPickListsAllocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnWarehouse_PickListPending_UndoAllocatePickList = New System.Windows.Forms.Button()
        Me.btnWarehouse_DespatchPending_UndoAllocatePickLists = New System.Windows.Forms.Button()
        Me.txtDeliveryRef = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.tsmiWarehouse_PickListPending_SaleOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlPOAuthorisationPending = New System.Windows.Forms.Panel()
        Me.dtp18To = New System.Windows.Forms.DateTimePicker()
        Me.dtp18From = New System.Windows.Forms.DateTimePicker()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmb18Supplier = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmb18Status = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txt18PORef = New System.Windows.Forms.TextBox()
        Me.btn18Search = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pnlSupplierDeliveryPending = New System.Windows.Forms.Panel()
        Me.dtp19From = New System.Windows.Forms.DateTimePicker()
        Me.dtp19To = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmb19Supplier = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmb19Status = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txt19PORef = New System.Windows.Forms.TextBox()
        Me.btn19Search = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.dtp21From = New System.Windows.Forms.DateTimePicker()
        Me.dtp21To = New System.Windows.Forms.DateTimePicker()
        Me.cmb21Channel = New System.Windows.Forms.ComboBox()
        Me.txt21Customer = New System.Windows.Forms.TextBox()
        Me.cmb14Supplier = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.dtp20To = New System.Windows.Forms.DateTimePicker()
        Me.dtp20From = New System.Windows.Forms.DateTimePicker()
        Me.txt20Customer = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txt20SORef = New System.Windows.Forms.TextBox()
        Me.pnlProofReviewPending = New System.Windows.Forms.Panel()
        Me.pnlDefectItemReceivePending = New System.Windows.Forms.Panel()
        Me.pnlRepairItemInspectionPending = New System.Windows.Forms.Panel()
        Me.pnlRepairInProgress = New System.Windows.Forms.Panel()
        Me.pnlLoanPhoneReturnPending = New System.Windows.Forms.Panel()
        Me.pnlDefectItemCheckout = New System.Windows.Forms.Panel()
        Me.lnkProofReviewAdvance = New System.Windows.Forms.LinkLabel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.pnlProofReviewPendingAdvance = New System.Windows.Forms.Panel()
        Me.lnkProofReviewHideAdvance = New System.Windows.Forms.LinkLabel()
        Me.chkProofReviewShowInadequateProof = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbProofReviewSaleChannel = New System.Windows.Forms.ComboBox()
        Me.cmbProofReviewSalePerson = New System.Windows.Forms.ComboBox()
        Me.cmbProofReviewSite = New System.Windows.Forms.ComboBox()
        Me.btn20Search = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tsmiWarehouse_CustomerReceice_PasteColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCreditControlPending = New System.Windows.Forms.Panel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtCCPSalesOrderRef = New System.Windows.Forms.TextBox()
        Me.btnSearchCCP = New System.Windows.Forms.Button()
        Me.cmbCCPChannel = New System.Windows.Forms.ComboBox()
        Me.txtCCPCustomer = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.pnlCreditControlPending_bottom = New System.Windows.Forms.Panel()
        Me.btnSaleOrderCCP = New System.Windows.Forms.Button()
        Me.btnRejectCCP = New System.Windows.Forms.Button()
        Me.btnCreditControlApprovedCCP = New System.Windows.Forms.Button()
        Me.tsmiSale_OpenSaleOrderCCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_CreditControlApprovedCCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_RejectCCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCompletePrintInvoices = New System.Windows.Forms.Button()
        Me.btnRaisePrintInvoices = New System.Windows.Forms.Button()
        Me.pnlDistributionInvoicePendingBottom = New System.Windows.Forms.Panel()
        Me.btnDIPInvoice = New System.Windows.Forms.Button()
        Me.tsmiAccounts_DistributionInvoiceSale = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAccounts_DistributionInvoiceInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDistributionInvoicePending = New System.Windows.Forms.Panel()
        Me.lblDealerDIstributionInvoice = New System.Windows.Forms.Label()
        Me.lblCustOrDealer = New System.Windows.Forms.Label()
        Me.btnDealerSearch = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.dtp33To = New System.Windows.Forms.DateTimePicker()
        Me.dtp33From = New System.Windows.Forms.DateTimePicker()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtDespatchRef = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtSaleRef = New System.Windows.Forms.TextBox()
        Me.btnSearchDIP = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cmbinvoiceType = New System.Windows.Forms.ComboBox()
        Me.btnWarehouse_GRN = New System.Windows.Forms.Button()
        Me.btnOrderValidate = New System.Windows.Forms.Button()
        Me.tsmiSale_AuthorisePending_Validate = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlOrderValidate = New System.Windows.Forms.FlowLayoutPanel()
        Me.tsmiSale_AuthorisePending_ValidateFailed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_ValidateFailed_Validate = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCallsWithOutAudioClips = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.dtCallDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtCallDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.btnSearchCallsWithoutAudios = New System.Windows.Forms.Button()
        Me.pnlCallView = New System.Windows.Forms.Panel()
        Me.btnCallView = New System.Windows.Forms.Button()
        Me.pnlIdentityCheck = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnIdentityCheck = New System.Windows.Forms.Button()
        Me.btnOrderValidateFail = New System.Windows.Forms.Button()
        Me.btnCancelOrder = New System.Windows.Forms.Button()
        Me.cmbDealerCategory3 = New System.Windows.Forms.ComboBox()
        Me.lblDealerCategory4 = New System.Windows.Forms.Label()
        Me.cmbDealerCategory4 = New System.Windows.Forms.ComboBox()
        Me.pnlSaleOrderLayaway = New System.Windows.Forms.Panel()
        Me.lblExpiry = New System.Windows.Forms.Label()
        Me.cmbSite = New System.Windows.Forms.ComboBox()
        Me.tblSite = New System.Windows.Forms.Label()
        Me.lblproduct = New System.Windows.Forms.Label()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.tblSaleDateTo = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpSaleDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpSaleDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblOrderRef = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.cmbEmployee = New System.Windows.Forms.ComboBox()
        Me.txtSaleOrder = New System.Windows.Forms.TextBox()
        Me.btnLayawaysearch = New System.Windows.Forms.Button()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.TxtTrackableNo = New System.Windows.Forms.TextBox()
        Me.rbInstore = New System.Windows.Forms.RadioButton()
        Me.rbWithCustomer = New System.Windows.Forms.RadioButton()
        Me.tsmiSale_Layaway_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSale_Layaway_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlLayawaySaleButton = New System.Windows.Forms.Panel()
        Me.btnRetriveLayaway = New System.Windows.Forms.Button()
        Me.btnCancelLayaway = New System.Windows.Forms.Button()
        Me.rbAllLoc = New System.Windows.Forms.RadioButton()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.cmbContract = New System.Windows.Forms.ComboBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Height = 34
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Height = 52
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Width = 250
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInnerTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInnerTop.AutoSize = True
        Me.pnlInnerTop.MinimumSize = New System.Drawing.Size(0, 30)
        Me.pnlInnerCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInnerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInnerBottom.Height = 52
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSelectAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelectAll.Width = 90
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Height = 4
        Me.lvwState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwState.View = System.Windows.Forms.View.Details
        Me.lvwState.FullRowSelect = True
        Me.lvwState.HideSelection = False
        Me.lvwState.MultiSelect = False
        Me.lvwState.SmallImageList = Me.ImageList1
        Me.lvwState.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ColumnHeader4.Text = "State"
        Me.ColumnHeader4.Width = 190
        Me.ColumnHeader5.Text = "Count"
        Me.ColumnHeader5.Width = 50
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Width = 100
        Me.tsSaleOrder.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsSaleOrder.Items.Add(Me.tsSplitbtnStop)
        Me.tsSplitbtnStop.DropDownItems.Add(Me.ToolStripMenuItem1)
        Me.tsSales.Items.Add(Me.ToolStripSplitButton1)
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNewSale, Me.tsmiOpenSale, Me.tsmiDistribution, Me.tsmiCallCentre, Me.tsmiB2B, Me.tsmiExternalCallCentre, Me.tsmiFulfilment, Me.tsmiInternet})
        Me.ComboBox1.Visible = False
        Me.ComboBox2.Visible = False
        Me.Label1.Visible = False
        Me.Label2.Visible = False
        Me.Timer1.Interval = 60000
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConnectionPendingSaleOrder)
        Me.tsmiConnectionPendingSaleOrder.Tag = CInt(CompanyDepartmentFunction.CustomerService_ConnectionPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_SupplierCreditNotePending_CreditNote)
        Me.tsmiAccounts_SupplierCreditNotePending_CreditNote.Tag = CInt(CompanyDepartmentFunction.Accounts_SupplierCreditNotePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_OpenGrnInvoicePayment)
        Me.tsmiWarehouse_OpenGrnInvoicePayment.Tag = CInt(CompanyDepartmentFunction.Warehouse_SupplierInvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiStockAllocationPengingSO)
        Me.tsmiStockAllocationPengingSO.Tag = CInt(CompanyDepartmentFunction.Warehouse_StockAllocationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchCollectionPending)
        Me.tsmiWarehouse_DespatchCollectionPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchCollectionPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_POPending_Approval)
        Me.tsmiWarehouse_POPending_Approval.Tag = CInt(CompanyDepartmentFunction.Warehouse_POApprovalPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_POPending_SupplierDelivery)
        Me.tsmiWarehouse_POPending_SupplierDelivery.Tag = CInt(CompanyDepartmentFunction.Warehouse_POSupplierDeliveryPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_InvoicePending)
        Me.tsmiAccounts_InvoicePending.Tag = CInt(CompanyDepartmentFunction.Accounts_InvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPending_UndoPickLists)
        Me.tsmiWarehouse_DespatchPending_UndoPickLists.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_PickListPending_UndoAllocate)
        Me.tsmiWarehouse_PickListPending_UndoAllocate.Tag = CInt(CompanyDepartmentFunction.Warehouse_PickListPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConsumer_IncompleteReturns)
        Me.tsmiConsumer_IncompleteReturns.Tag = CInt(CompanyDepartmentFunction.CustomerService_IncompleteReturns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConsumer_ProofsReviewPending)
        Me.tsmiConsumer_ProofsReviewPending.Tag = CInt(CompanyDepartmentFunction.CustomerService_ProofsReviewPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConsumer_ProofMarkasReview)
        Me.tsmiConsumer_ProofMarkasReview.Tag = CInt(CompanyDepartmentFunction.CustomerService_ProofsReviewPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_BackOrder_UndoAllocate)
        Me.tsmiWarehouse_BackOrder_UndoAllocate.Tag = 0
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_BackOrder_Allocate)
        Me.tsmiWarehouse_BackOrder_Allocate.Tag = 0
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPendingReservedPO_ReverseAll)
        Me.tsmiWarehouse_DespatchPendingReservedPO_ReverseAll.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPendingReservedPO)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_UndoReject)
        Me.tsmiSale_UndoReject.Tag = CInt(CompanyDepartmentFunction.Sale_Confirmationpendingrejectedreturneditems)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_ConfirmReject)
        Me.tsmiSale_ConfirmReject.Tag = CInt(CompanyDepartmentFunction.Sale_Confirmationpendingrejectedreturneditems)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_POPending_ApprovalAuthorize)
        Me.tsmiWarehouse_POPending_ApprovalAuthorize.Tag = CInt(CompanyDepartmentFunction.Warehouse_POApprovalPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_POPending_ApprovalReject)
        Me.tsmiWarehouse_POPending_ApprovalReject.Tag = CInt(CompanyDepartmentFunction.Warehouse_POApprovalPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_RejectedPOOpen)
        Me.tsmiWarehouse_RejectedPOOpen.Tag = CInt(CompanyDepartmentFunction.Warehouse_RejectedPO)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_RejectedPOOReject)
        Me.tsmiWarehouse_RejectedPOOReject.Tag = CInt(CompanyDepartmentFunction.Warehouse_RejectedPO)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_RejectedPOCancel)
        Me.tsmiWarehouse_RejectedPOCancel.Tag = CInt(CompanyDepartmentFunction.Warehouse_RejectedPO)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_AuthorisePending_Authorise)
        Me.tsmiSale_AuthorisePending_Authorise.Tag = CInt(CompanyDepartmentFunction.Sale_AuthorizationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_AuthorisePending_Reject)
        Me.tsmiSale_AuthorisePending_Reject.Tag = CInt(CompanyDepartmentFunction.Sale_AuthorizationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiReturn_AuthorisePending_Authorise)
        Me.tsmiReturn_AuthorisePending_Authorise.Tag = CInt(CompanyDepartmentFunction.Sale_ReturnAuthorizationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiReturn_AuthorisePending_Reject)
        Me.tsmiReturn_AuthorisePending_Reject.Tag = CInt(CompanyDepartmentFunction.Sale_ReturnAuthorizationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiRejectedSaleReturns)
        Me.tsmiRejectedSaleReturns.Tag = CInt(CompanyDepartmentFunction.Sale_RejectedSaleReturns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiRejectedSaleOrders)
        Me.tsmiRejectedSaleOrders.Tag = CInt(CompanyDepartmentFunction.Sale_RejectedSaleOrders)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiRejectedSaleOrders_Authorise)
        Me.tsmiRejectedSaleOrders_Authorise.Tag = CInt(CompanyDepartmentFunction.Sale_RejectedSaleOrders)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiRejectedSaleReturns_Authorise)
        Me.tsmiRejectedSaleReturns_Authorise.Tag = CInt(CompanyDepartmentFunction.Sale_RejectedSaleReturns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiInvoiceComplete)
        Me.tsmiInvoiceComplete.Tag = CInt(CompanyDepartmentFunction.Accounts_InvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPending_OpenSale)
        Me.tsmiWarehouse_DespatchPending_OpenSale.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_RequirementsPending)
        Me.tsmiAccounts_RequirementsPending.Tag = CInt(CompanyDepartmentFunction.Accounts_Requirementpending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_RequirementPending_So)
        Me.tsmiAccounts_RequirementPending_So.Tag = CInt(CompanyDepartmentFunction.Accounts_Requirementpending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_DealerConnection)
        Me.tsmiAccounts_DealerConnection.Tag = CInt(CompanyDepartmentFunction.Accounts_DealerConnections)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_Dealer_Return_Receive)
        Me.tsmiWarehouse_Dealer_Return_Receive.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Receive_Pending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__IncompleteDR_Open)
        Me.tsmi__IncompleteDR_Open.Tag = CInt(CompanyDepartmentFunction.Incomplete_Dealer_Returns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__IncompleteDR_Complete)
        Me.tsmi__IncompleteDR_Complete.Tag = CInt(CompanyDepartmentFunction.Incomplete_Dealer_Returns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__AuthorisingPendingDR_Open)
        Me.tsmi__AuthorisingPendingDR_Open.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Authorization_Pending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__AuthorisingPendingDR_Authorise)
        Me.tsmi__AuthorisingPendingDR_Authorise.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Authorization_Pending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__RejectedDR_Open)
        Me.tsmi__RejectedDR_Open.Tag = CInt(CompanyDepartmentFunction.Rejected_Dealer_Returns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__RejectedDR_Cancel)
        Me.tsmi__RejectedDR_Cancel.Tag = CInt(CompanyDepartmentFunction.Rejected_Dealer_Returns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__AuthorisingPendingDR_Reject)
        Me.tsmi__AuthorisingPendingDR_Reject.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Authorization_Pending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi__RejectedDR_Authorize)
        Me.tsmi__RejectedDR_Authorize.Tag = CInt(CompanyDepartmentFunction.Rejected_Dealer_Returns)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_StockAllocateCCP)
        Me.tsmiSale_StockAllocateCCP.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi_SC_SaleOrder)
        Me.tsmi_SC_SaleOrder.Tag = CInt(CompanyDepartmentFunction.Suspended_Connections)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi_SC_ConnectionWizard)
        Me.tsmi_SC_ConnectionWizard.Tag = CInt(CompanyDepartmentFunction.Suspended_Connections)
        Me.ContextMenuStrip1.Items.Add(Me.tsmi_SC_Connect)
        Me.tsmi_SC_Connect.Tag = CInt(CompanyDepartmentFunction.Suspended_Connections)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_UnDoAllocateCCP)
        Me.tsmiSale_UnDoAllocateCCP.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_PickListPending_PrintPickLists)
        Me.tsmiWarehouse_PickListPending_PrintPickLists.Tag = CInt(CompanyDepartmentFunction.Warehouse_PickListPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPending_ReprintPickLists)
        Me.tsmiWarehouse_DespatchPending_ReprintPickLists.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPending_Despatch)
        Me.tsmiWarehouse_DespatchPending_Despatch.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_FulfilmentInvPending_Raise)
        Me.tsmiAccounts_FulfilmentInvPending_Raise.Tag = CInt(CompanyDepartmentFunction.Accounts_FulfilmentInvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiIncompletedSO)
        Me.tsmiIncompletedSO.Tag = CInt(CompanyDepartmentFunction.Sale_Incomplete)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiPOPendingSO)
        Me.tsmiPOPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_POPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiCv2AvsPendingSO)
        Me.tsmiCv2AvsPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_CV2AVSPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiQuotationPendingSO)
        Me.tsmiQuotationPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_QuotationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiProofPendingSO)
        Me.tsmiProofPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_ProofsPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiProofPendingConnection)
        Me.tsmiProofPendingConnection.Tag = CInt(CompanyDepartmentFunction.Sale_ProofsPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiCreditCheckPendingSO)
        Me.tsmiCreditCheckPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_CreditCheckPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiCreditCheckPendingConnection)
        Me.tsmiCreditCheckPendingConnection.Tag = CInt(CompanyDepartmentFunction.Sale_CreditCheckPending)
        Me.ContextMenuStrip1.Items.Add(Me.tmsiApprovalPendingSO)
        Me.tmsiApprovalPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_AuthorizationPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiPacNumberPendingSO)
        Me.tsmiPacNumberPendingSO.Tag = CInt(CompanyDepartmentFunction.Sale_PackNumberPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiPacNumberPendingConenction)
        Me.tsmiPacNumberPendingConenction.Tag = CInt(CompanyDepartmentFunction.Sale_PackNumberPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConnect)
        Me.tsmiConnect.Tag = CInt(CompanyDepartmentFunction.CustomerService_ConnectionPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiConectionPendingConnection)
        Me.tsmiConectionPendingConnection.Tag = CInt(CompanyDepartmentFunction.CustomerService_ConnectionPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_PickListPending_UndoAllocatePickList)
        Me.tsmiWarehouse_PickListPending_UndoAllocatePickList.Tag = CInt(CompanyDepartmentFunction.Warehouse_PickListPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_DespatchPending_UndoPickListsAllocate)
        Me.tsmiWarehouse_DespatchPending_UndoPickListsAllocate.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_PickListPending_SaleOrder)
        Me.tsmiWarehouse_PickListPending_SaleOrder.Tag = CInt(CompanyDepartmentFunction.Warehouse_PickListPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiWarehouse_CustomerReceice_PasteColumns)
        Me.tsmiWarehouse_CustomerReceice_PasteColumns.Tag = CInt(CompanyDepartmentFunction.Warehouse_CustomerReceivePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_OpenSaleOrderCCP)
        Me.tsmiSale_OpenSaleOrderCCP.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_CreditControlApprovedCCP)
        Me.tsmiSale_CreditControlApprovedCCP.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_RejectCCP)
        Me.tsmiSale_RejectCCP.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_DistributionInvoiceSale)
        Me.tsmiAccounts_DistributionInvoiceSale.Tag = CInt(CompanyDepartmentFunction.Accounts_DistributionInvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiAccounts_DistributionInvoiceInvoice)
        Me.tsmiAccounts_DistributionInvoiceInvoice.Tag = CInt(CompanyDepartmentFunction.Accounts_DistributionInvoicePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_AuthorisePending_Validate)
        Me.tsmiSale_AuthorisePending_Validate.Tag = CInt(CompanyDepartmentFunction.Sale_ValidatePending)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_AuthorisePending_ValidateFailed)
        Me.tsmiSale_AuthorisePending_ValidateFailed.Tag = CInt(CompanyDepartmentFunction.Sale_ValidateFailed)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_ValidateFailed_Validate)
        Me.tsmiSale_ValidateFailed_Validate.Tag = CInt(CompanyDepartmentFunction.Sale_ValidateFailed)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_Layaway_Open)
        Me.tsmiSale_Layaway_Open.Tag = CInt(CompanyDepartmentFunction.LayAway_Sales)
        Me.ContextMenuStrip1.Items.Add(Me.tsmiSale_Layaway_Close)
        Me.tsmiSale_Layaway_Close.Tag = CInt(CompanyDepartmentFunction.LayAway_Sales)
        Me.tsmiConnectionPendingSaleOrder.Name = "tsmiConnectionPendingSaleOrder"
        Me.tsmiConnectionPendingSaleOrder.Text = "Connection pending sale order"
        Me.tsmiAccounts_SupplierCreditNotePending_CreditNote.Name = "tsmiAccounts_SupplierCreditNotePending_CreditNote"
        Me.tsmiAccounts_SupplierCreditNotePending_CreditNote.Text = "Credit note"
        Me.tsmiWarehouse_OpenGrnInvoicePayment.Name = "tsmiWarehouse_OpenGrnInvoicePayment"
        Me.tsmiWarehouse_OpenGrnInvoicePayment.Text = "Open grn invoice payment"
        Me.tsmiStockAllocationPengingSO.Name = "tsmiStockAllocationPengingSO"
        Me.tsmiStockAllocationPengingSO.Text = "Sale order"
        Me.tsmiWarehouse_DespatchCollectionPending.Name = "tsmiWarehouse_DespatchCollectionPending"
        Me.tsmiWarehouse_DespatchCollectionPending.Text = "Despatch collection pending"
        Me.tsmiNewSale.Name = "tsmiNewSale"
        Me.tsmiNewSale.Text = "New sale"
        Me.tsmiOpenSale.Name = "tsmiOpenSale"
        Me.tsmiOpenSale.Text = "Open sale"
        Me.tsSplitbtnStop.Name = "tsSplitbtnStop"
        Me.tsSplitbtnStop.Text = "Refresh"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Schedule auto refresh"
        Me.tsmiWarehouse_POPending_Approval.Name = "tsmiWarehouse_POPending_Approval"
        Me.tsmiWarehouse_POPending_Approval.Text = "Approval"
        Me.tsmiWarehouse_POPending_SupplierDelivery.Name = "tsmiWarehouse_POPending_SupplierDelivery"
        Me.tsmiWarehouse_POPending_SupplierDelivery.Text = "Supplier delivery"
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Text = "New sale"
        Me.tsmiDistribution.Name = "tsmiDistribution"
        Me.tsmiDistribution.Text = "Distribution"
        Me.tsmiCallCentre.Name = "tsmiCallCentre"
        Me.tsmiCallCentre.Text = "Call centre"
        Me.tsmiB2B.Name = "tsmiB2B"
        Me.tsmiB2B.Text = "B2B"
        Me.tsmiExternalCallCentre.Name = "tsmiExternalCallCentre"
        Me.tsmiExternalCallCentre.Text = "External call centre"
        Me.tsmiFulfilment.Name = "tsmiFulfilment"
        Me.tsmiFulfilment.Text = "Fulfilment"
        Me.tsmiAccounts_InvoicePending.Name = "tsmiAccounts_InvoicePending"
        Me.tsmiAccounts_InvoicePending.Text = "Invoice pending"
        Me.tsmiWarehouse_DespatchPending_UndoPickLists.Name = "tsmiWarehouse_DespatchPending_UndoPickLists"
        Me.tsmiWarehouse_DespatchPending_UndoPickLists.Text = "Undo pick list"
        Me.tsmiWarehouse_PickListPending_UndoAllocate.Name = "tsmiWarehouse_PickListPending_UndoAllocate"
        Me.tsmiWarehouse_PickListPending_UndoAllocate.Text = "Undo allocate"
        Me.tsmiConsumer_IncompleteReturns.Name = "tsmiConsumer_IncompleteReturns"
        Me.tsmiConsumer_IncompleteReturns.Text = "Incomplete returns"
        Me.tsmiConsumer_ProofsReviewPending.Name = "tsmiConsumer_ProofsReviewPending"
        Me.tsmiConsumer_ProofsReviewPending.Text = "Proofs review pending"
        Me.tsmiConsumer_ProofMarkasReview.Name = "tsmiConsumer_ProofMarkasReview"
        Me.tsmiConsumer_ProofMarkasReview.Text = "Mark as review"
        Me.tsmiWarehouse_BackOrder_UndoAllocate.Name = "tsmiWarehouse_BackOrder_UndoAllocate"
        Me.tsmiWarehouse_BackOrder_UndoAllocate.Text = "Undo allocate"
        Me.tsmiWarehouse_BackOrder_Allocate.Name = "tsmiWarehouse_BackOrder_Allocate"
        Me.tsmiWarehouse_BackOrder_Allocate.Text = "Allocate"
        Me.tsmiWarehouse_DespatchPendingReservedPO_ReverseAll.Name = "tsmiWarehouse_DespatchPendingReservedPO_ReverseAll"
        Me.tsmiWarehouse_DespatchPendingReservedPO_ReverseAll.Text = "Reverse all"
        Me.tsmiSale_UndoReject.Name = "tsmiSale_UndoReject"
        Me.tsmiSale_UndoReject.Text = "Undo reject"
        Me.tsmiSale_ConfirmReject.Name = "tsmiSale_ConfirmReject"
        Me.tsmiSale_ConfirmReject.Text = "Confirm reject"
        Me.tsmiWarehouse_POPending_ApprovalAuthorize.Name = "tsmiWarehouse_POPending_ApprovalAuthorize"
        Me.tsmiWarehouse_POPending_ApprovalAuthorize.Text = "Approval authorize"
        Me.tsmiWarehouse_POPending_ApprovalReject.Name = "tsmiWarehouse_POPending_ApprovalReject"
        Me.tsmiWarehouse_POPending_ApprovalReject.Text = "Approval reject"
        Me.tsmiWarehouse_RejectedPOOpen.Name = "tsmiWarehouse_RejectedPOOpen"
        Me.tsmiWarehouse_RejectedPOOpen.Text = "Open"
        Me.tsmiWarehouse_RejectedPOOReject.Name = "tsmiWarehouse_RejectedPOOReject"
        Me.tsmiWarehouse_RejectedPOOReject.Text = "Authorise"
        Me.tsmiWarehouse_RejectedPOCancel.Name = "tsmiWarehouse_RejectedPOCancel"
        Me.tsmiWarehouse_RejectedPOCancel.Text = "Cancel"
        Me.tsmiSale_AuthorisePending_Authorise.Name = "tsmiSale_AuthorisePending_Authorise"
        Me.tsmiSale_AuthorisePending_Authorise.Text = "Authorise"
        Me.tsmiSale_AuthorisePending_Reject.Name = "tsmiSale_AuthorisePending_Reject"
        Me.tsmiSale_AuthorisePending_Reject.Text = "Reject"
        Me.tsmiReturn_AuthorisePending_Authorise.Name = "tsmiReturn_AuthorisePending_Authorise"
        Me.tsmiReturn_AuthorisePending_Authorise.Text = "Authorise"
        Me.tsmiReturn_AuthorisePending_Reject.Name = "tsmiReturn_AuthorisePending_Reject"
        Me.tsmiReturn_AuthorisePending_Reject.Text = "Reject"
        Me.tsmiInternet.Name = "tsmiInternet"
        Me.tsmiInternet.Text = "Internet"
        Me.tsmiRejectedSaleReturns.Name = "tsmiRejectedSaleReturns"
        Me.tsmiRejectedSaleReturns.Text = "Rejected sale returns"
        Me.tsmiRejectedSaleOrders.Name = "tsmiRejectedSaleOrders"
        Me.tsmiRejectedSaleOrders.Text = "Rejected sale orders"
        Me.tsmiRejectedSaleOrders_Authorise.Name = "tsmiRejectedSaleOrders_Authorise"
        Me.tsmiRejectedSaleOrders_Authorise.Text = "Authorise"
        Me.tsmiRejectedSaleReturns_Authorise.Name = "tsmiRejectedSaleReturns_Authorise"
        Me.tsmiRejectedSaleReturns_Authorise.Text = "Authorise"
        Me.tsmiInvoiceComplete.Name = "tsmiInvoiceComplete"
        Me.tsmiInvoiceComplete.Text = "Invoice complete"
        Me.tsmiWarehouse_DespatchPending_OpenSale.Name = "tsmiWarehouse_DespatchPending_OpenSale"
        Me.tsmiWarehouse_DespatchPending_OpenSale.Text = "Open sale"
        Me.tsmiAccounts_RequirementsPending.Name = "tsmiAccounts_RequirementsPending"
        Me.tsmiAccounts_RequirementsPending.Text = "Requirements pending"
        Me.tsmiAccounts_RequirementPending_So.Name = "tsmiAccounts_RequirementPending_So"
        Me.tsmiAccounts_RequirementPending_So.Text = "Sale order"
        Me.tsmiAccounts_DealerConnection.Name = "tsmiAccounts_DealerConnection"
        Me.tsmiAccounts_DealerConnection.Text = "Dealer connection"
        Me.tsmiWarehouse_Dealer_Return_Receive.Name = "tsmiWarehouse_Dealer_Return_Receive"
        Me.tsmiWarehouse_Dealer_Return_Receive.Text = "Receive"
        Me.tsmi__IncompleteDR_Open.Name = "tsmi__IncompleteDR_Open"
        Me.tsmi__IncompleteDR_Open.Text = "Open"
        Me.tsmi__IncompleteDR_Complete.Name = "tsmi__IncompleteDR_Complete"
        Me.tsmi__IncompleteDR_Complete.Text = "Complete"
        Me.tsmi__AuthorisingPendingDR_Open.Name = "tsmi__AuthorisingPendingDR_Open"
        Me.tsmi__AuthorisingPendingDR_Open.Text = "Open"
        Me.tsmi__AuthorisingPendingDR_Authorise.Name = "tsmi__AuthorisingPendingDR_Authorise"
        Me.tsmi__AuthorisingPendingDR_Authorise.Text = "Authorise"
        Me.tsmi__RejectedDR_Open.Name = "tsmi__RejectedDR_Open"
        Me.tsmi__RejectedDR_Open.Text = "Open"
        Me.tsmi__RejectedDR_Cancel.Name = "tsmi__RejectedDR_Cancel"
        Me.tsmi__RejectedDR_Cancel.Text = "Cancel"
        Me.tsmi__AuthorisingPendingDR_Reject.Name = "tsmi__AuthorisingPendingDR_Reject"
        Me.tsmi__AuthorisingPendingDR_Reject.Text = "Reject"
        Me.tsmi__RejectedDR_Authorize.Name = "tsmi__RejectedDR_Authorize"
        Me.tsmi__RejectedDR_Authorize.Text = "Authorize"
        Me.tsmiSale_StockAllocateCCP.Name = "tsmiSale_StockAllocateCCP"
        Me.tsmiSale_StockAllocateCCP.Text = "Allocate"
        Me.tsmi_SC_SaleOrder.Name = "tsmi_SC_SaleOrder"
        Me.tsmi_SC_SaleOrder.Text = "Sale order"
        Me.tsmi_SC_ConnectionWizard.Name = "tsmi_SC_ConnectionWizard"
        Me.tsmi_SC_ConnectionWizard.Text = "Connection wizard"
        Me.tsmi_SC_Connect.Name = "tsmi_SC_Connect"
        Me.tsmi_SC_Connect.Text = "Connect"
        Me.tsmiSale_UnDoAllocateCCP.Name = "tsmiSale_UnDoAllocateCCP"
        Me.tsmiSale_UnDoAllocateCCP.Text = "Undo allocate"
        Me.tsmiWarehouse_PickListPending_PrintPickLists.Name = "tsmiWarehouse_PickListPending_PrintPickLists"
        Me.tsmiWarehouse_PickListPending_PrintPickLists.Text = "Print pick lists"
        Me.tsmiWarehouse_DespatchPending_ReprintPickLists.Name = "tsmiWarehouse_DespatchPending_ReprintPickLists"
        Me.tsmiWarehouse_DespatchPending_ReprintPickLists.Text = "Reprint pick list"
        Me.tsmiWarehouse_DespatchPending_Despatch.Name = "tsmiWarehouse_DespatchPending_Despatch"
        Me.tsmiWarehouse_DespatchPending_Despatch.Text = "Despatch"
        Me.tsmiAccounts_FulfilmentInvPending_Raise.Name = "tsmiAccounts_FulfilmentInvPending_Raise"
        Me.tsmiAccounts_FulfilmentInvPending_Raise.Text = "Raise"
        Me.tsmiIncompletedSO.Name = "tsmiIncompletedSO"
        Me.tsmiIncompletedSO.Text = "Incompleted so"
        Me.tsmiPOPendingSO.Name = "tsmiPOPendingSO"
        Me.tsmiPOPendingSO.Text = "Sale order"
        Me.tsmiCv2AvsPendingSO.Name = "tsmiCv2AvsPendingSO"
        Me.tsmiCv2AvsPendingSO.Text = "Cv avs pending so"
        Me.tsmiQuotationPendingSO.Name = "tsmiQuotationPendingSO"
        Me.tsmiQuotationPendingSO.Text = "Quotation pending so"
        Me.tsmiProofPendingSO.Name = "tsmiProofPendingSO"
        Me.tsmiProofPendingSO.Text = "Proof pending so"
        Me.tsmiProofPendingConnection.Name = "tsmiProofPendingConnection"
        Me.tsmiProofPendingConnection.Text = "Proof pending connection"
        Me.tsmiCreditCheckPendingSO.Name = "tsmiCreditCheckPendingSO"
        Me.tsmiCreditCheckPendingSO.Text = "Credit check pending so"
        Me.tsmiCreditCheckPendingConnection.Name = "tsmiCreditCheckPendingConnection"
        Me.tsmiCreditCheckPendingConnection.Text = "Credit check pending connection"
        Me.tmsiApprovalPendingSO.Name = "tmsiApprovalPendingSO"
        Me.tmsiApprovalPendingSO.Text = "Sale order"
        Me.tsmiPacNumberPendingSO.Name = "tsmiPacNumberPendingSO"
        Me.tsmiPacNumberPendingSO.Text = "Pac number pending so"
        Me.tsmiPacNumberPendingConenction.Name = "tsmiPacNumberPendingConenction"
        Me.tsmiPacNumberPendingConenction.Text = "Pac number pending conenction"
        Me.tsmiConnect.Name = "tsmiConnect"
        Me.tsmiConnect.Text = "Connect"
        Me.tsmiConectionPendingConnection.Name = "tsmiConectionPendingConnection"
        Me.tsmiConectionPendingConnection.Text = "Connection wizard"
        Me.tsmiWarehouse_PickListPending_UndoAllocatePickList.Name = "tsmiWarehouse_PickListPending_UndoAllocatePickList"
        Me.tsmiWarehouse_PickListPending_UndoAllocatePickList.Text = "Undo allocate pick list"
        Me.tsmiWarehouse_DespatchPending_UndoPickListsAllocate.Name = "tsmiWarehouse_DespatchPending_UndoPickListsAllocate"
        Me.tsmiWarehouse_DespatchPending_UndoPickListsAllocate.Text = "Undo allocate/pick list"
        Me.tsmiWarehouse_PickListPending_SaleOrder.Name = "tsmiWarehouse_PickListPending_SaleOrder"
        Me.tsmiWarehouse_PickListPending_SaleOrder.Text = "Sale order"
        Me.tsmiWarehouse_CustomerReceice_PasteColumns.Name = "tsmiWarehouse_CustomerReceice_PasteColumns"
        Me.tsmiWarehouse_CustomerReceice_PasteColumns.Text = "Paste columns"
        Me.tsmiSale_OpenSaleOrderCCP.Name = "tsmiSale_OpenSaleOrderCCP"
        Me.tsmiSale_OpenSaleOrderCCP.Text = "Sale order"
        Me.tsmiSale_CreditControlApprovedCCP.Name = "tsmiSale_CreditControlApprovedCCP"
        Me.tsmiSale_CreditControlApprovedCCP.Text = "Approve"
        Me.tsmiSale_RejectCCP.Name = "tsmiSale_RejectCCP"
        Me.tsmiSale_RejectCCP.Text = "Reject"
        Me.tsmiAccounts_DistributionInvoiceSale.Name = "tsmiAccounts_DistributionInvoiceSale"
        Me.tsmiAccounts_DistributionInvoiceSale.Text = "Distribution invoice sale"
        Me.tsmiAccounts_DistributionInvoiceInvoice.Name = "tsmiAccounts_DistributionInvoiceInvoice"
        Me.tsmiAccounts_DistributionInvoiceInvoice.Text = "Distribution invoice invoice"
        Me.tsmiSale_AuthorisePending_Validate.Name = "tsmiSale_AuthorisePending_Validate"
        Me.tsmiSale_AuthorisePending_Validate.Text = "Validate"
        Me.tsmiSale_AuthorisePending_ValidateFailed.Name = "tsmiSale_AuthorisePending_ValidateFailed"
        Me.tsmiSale_AuthorisePending_ValidateFailed.Text = "Validate failed"
        Me.tsmiSale_ValidateFailed_Validate.Name = "tsmiSale_ValidateFailed_Validate"
        Me.tsmiSale_ValidateFailed_Validate.Text = "Validate"
        Me.tsmiSale_Layaway_Open.Name = "tsmiSale_Layaway_Open"
        Me.tsmiSale_Layaway_Open.Text = "Open"
        Me.tsmiSale_Layaway_Close.Name = "tsmiSale_Layaway_Close"
        Me.tsmiSale_Layaway_Close.Text = "Close"
        Me.btnAccounts_SupplierCreditNotePending_CreditNote.Location = New System.Drawing.Point(6, 6)
        Me.btnAccounts_SupplierCreditNotePending_CreditNote.Size = New System.Drawing.Size(118, 34)
        Me.pnlAccountsSupplierCreditNotePending.Controls.Add(Me.btnAccounts_SupplierCreditNotePending_CreditNote)
        Me.btnAccounts_SupplierCreditNotePending_Export.Location = New System.Drawing.Point(130, 6)
        Me.btnAccounts_SupplierCreditNotePending_Export.Size = New System.Drawing.Size(118, 34)
        Me.pnlAccountsSupplierCreditNotePending.Controls.Add(Me.btnAccounts_SupplierCreditNotePending_Export)
        Me.btnAccounts_SupplierCreditNotePending_Import.Location = New System.Drawing.Point(254, 6)
        Me.btnAccounts_SupplierCreditNotePending_Import.Size = New System.Drawing.Size(118, 34)
        Me.pnlAccountsSupplierCreditNotePending.Controls.Add(Me.btnAccounts_SupplierCreditNotePending_Import)
        Me.pnlAccountsSupplierCreditNotePending.Tag = CInt(CompanyDepartmentFunction.Accounts_SupplierCreditNotePending)
        Me.pnlAccountsSupplierCreditNotePending.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAccountsSupplierCreditNotePending)
        Me.btnSaleOrder.Location = New System.Drawing.Point(6, 6)
        Me.btnSaleOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlSaleOrder.Controls.Add(Me.btnSaleOrder)
        Me.pnlSaleOrder.Tag = 0
        Me.pnlSaleOrder.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSaleOrder)
        Me.btnConnectionWizard.Location = New System.Drawing.Point(6, 6)
        Me.btnConnectionWizard.Size = New System.Drawing.Size(118, 34)
        Me.pnlConnectionWizard.Controls.Add(Me.btnConnectionWizard)
        Me.pnlConnectionWizard.Tag = 0
        Me.pnlConnectionWizard.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlConnectionWizard)
        Me.btnConnect.Location = New System.Drawing.Point(6, 6)
        Me.btnConnect.Size = New System.Drawing.Size(118, 34)
        Me.pnlConnect.Controls.Add(Me.btnConnect)
        Me.pnlConnect.Tag = 0
        Me.pnlConnect.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlConnect)
        Me.Panel1.Tag = 0
        Me.Panel1.Size = New System.Drawing.Size(60, 44)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.Panel2.Tag = 0
        Me.Panel2.Size = New System.Drawing.Size(60, 44)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Tag = 0
        Me.GroupBox1.Size = New System.Drawing.Size(60, 44)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 9)
        Me.pnlListConnections.Controls.Add(Me.Label5)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 9)
        Me.pnlListConnections.Controls.Add(Me.Label4)
        Me.cboChannel.Location = New System.Drawing.Point(154, 6)
        Me.cboChannel.Size = New System.Drawing.Size(140, 21)
        Me.pnlListConnections.Controls.Add(Me.cboChannel)
        Me.btnSearch.Location = New System.Drawing.Point(300, 6)
        Me.btnSearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlListConnections.Controls.Add(Me.btnSearch)
        Me.cboSite.Location = New System.Drawing.Point(424, 6)
        Me.cboSite.Size = New System.Drawing.Size(140, 21)
        Me.pnlListConnections.Controls.Add(Me.cboSite)
        Me.txtContactref.Location = New System.Drawing.Point(570, 6)
        Me.txtContactref.Size = New System.Drawing.Size(120, 21)
        Me.pnlListConnections.Controls.Add(Me.txtContactref)
        Me.lblconnectionRef.AutoSize = True
        Me.lblconnectionRef.Location = New System.Drawing.Point(696, 9)
        Me.pnlListConnections.Controls.Add(Me.lblconnectionRef)
        Me.txtPhone.Location = New System.Drawing.Point(812, 6)
        Me.txtPhone.Size = New System.Drawing.Size(120, 21)
        Me.pnlListConnections.Controls.Add(Me.txtPhone)
        Me.LblPhoneNo.AutoSize = True
        Me.LblPhoneNo.Location = New System.Drawing.Point(6, 49)
        Me.pnlListConnections.Controls.Add(Me.LblPhoneNo)
        Me.txtSalesOrderRef.Location = New System.Drawing.Point(80, 46)
        Me.txtSalesOrderRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListConnections.Controls.Add(Me.txtSalesOrderRef)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(206, 49)
        Me.pnlListConnections.Controls.Add(Me.Label3)
        Me.txtCustomer.Location = New System.Drawing.Point(287, 46)
        Me.txtCustomer.Size = New System.Drawing.Size(120, 21)
        Me.pnlListConnections.Controls.Add(Me.txtCustomer)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(413, 49)
        Me.pnlListConnections.Controls.Add(Me.Label6)
        Me.pnlListConnections.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListConnections.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlListConnections)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 9)
        Me.pnlListSaleOrders.Controls.Add(Me.Label7)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(59, 9)
        Me.pnlListSaleOrders.Controls.Add(Me.Label8)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(112, 9)
        Me.pnlListSaleOrders.Controls.Add(Me.Label9)
        Me.cbo2Site.Location = New System.Drawing.Point(165, 6)
        Me.cbo2Site.Size = New System.Drawing.Size(140, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.cbo2Site)
        Me.txt2SaleOrderRef.Location = New System.Drawing.Point(311, 6)
        Me.txt2SaleOrderRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.txt2SaleOrderRef)
        Me.btn2Search.Location = New System.Drawing.Point(437, 6)
        Me.btn2Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlListSaleOrders.Controls.Add(Me.btn2Search)
        Me.cbo2Channel.Location = New System.Drawing.Point(561, 6)
        Me.cbo2Channel.Size = New System.Drawing.Size(140, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.cbo2Channel)
        Me.txt2Customer.Location = New System.Drawing.Point(707, 6)
        Me.txt2Customer.Size = New System.Drawing.Size(120, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.txt2Customer)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(833, 9)
        Me.pnlListSaleOrders.Controls.Add(Me.Label10)
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 49)
        Me.pnlListSaleOrders.Controls.Add(Me.Label52)
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(122, 49)
        Me.pnlListSaleOrders.Controls.Add(Me.Label53)
        Me.dtpSaleOrderTo.Location = New System.Drawing.Point(238, 46)
        Me.dtpSaleOrderTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.dtpSaleOrderTo)
        Me.dtpSaleOrderFrom.Location = New System.Drawing.Point(354, 46)
        Me.dtpSaleOrderFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.dtpSaleOrderFrom)
        Me.txtProCode.Location = New System.Drawing.Point(470, 46)
        Me.txtProCode.Size = New System.Drawing.Size(120, 21)
        Me.pnlListSaleOrders.Controls.Add(Me.txtProCode)
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(596, 49)
        Me.pnlListSaleOrders.Controls.Add(Me.Label58)
        Me.pnlListSaleOrders.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListSaleOrders.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlListSaleOrders)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 9)
        Me.pnlListPendingFulfilmentInvoice.Controls.Add(Me.Label12)
        Me.txtFulfilmentRef.Location = New System.Drawing.Point(129, 6)
        Me.txtFulfilmentRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingFulfilmentInvoice.Controls.Add(Me.txtFulfilmentRef)
        Me.btn4Search.Location = New System.Drawing.Point(255, 6)
        Me.btn4Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlListPendingFulfilmentInvoice.Controls.Add(Me.btn4Search)
        Me.pnlListPendingFulfilmentInvoice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListPendingFulfilmentInvoice.Height = 48
        Me.pnlInnerTop.Controls.Add(Me.pnlListPendingFulfilmentInvoice)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 9)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.Label15)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(73, 9)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.Label16)
        Me.cbo5Status.Location = New System.Drawing.Point(140, 6)
        Me.cbo5Status.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.cbo5Status)
        Me.txt5GrnRef.Location = New System.Drawing.Point(286, 6)
        Me.txt5GrnRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.txt5GrnRef)
        Me.btn5Search.Location = New System.Drawing.Point(412, 6)
        Me.btn5Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.btn5Search)
        Me.txt5PurchaseRef.Location = New System.Drawing.Point(536, 6)
        Me.txt5PurchaseRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.txt5PurchaseRef)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(662, 9)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.Label18)
        Me.txtDeliveryRef.Location = New System.Drawing.Point(771, 6)
        Me.txtDeliveryRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.txtDeliveryRef)
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(897, 9)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.Label27)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 49)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.Label26)
        Me.cboSupplier.Location = New System.Drawing.Point(87, 46)
        Me.cboSupplier.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingSupplierInvoicePayment.Controls.Add(Me.cboSupplier)
        Me.pnlListPendingSupplierInvoicePayment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListPendingSupplierInvoicePayment.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlListPendingSupplierInvoicePayment)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 9)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.Label17)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(164, 9)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.Label19)
        Me.txtSupplierReturnRef.Location = New System.Drawing.Point(322, 6)
        Me.txtSupplierReturnRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.txtSupplierReturnRef)
        Me.btn6Search.Location = New System.Drawing.Point(448, 6)
        Me.btn6Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.btn6Search)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(572, 9)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.Label20)
        Me.txtDispatchRef.Location = New System.Drawing.Point(681, 6)
        Me.txtDispatchRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.txtDispatchRef)
        Me.CboStatus.Location = New System.Drawing.Point(807, 6)
        Me.CboStatus.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.CboStatus)
        Me.cmb14Supplier.Location = New System.Drawing.Point(6, 46)
        Me.cmb14Supplier.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingSupplierCreditNote.Controls.Add(Me.cmb14Supplier)
        Me.pnlListPendingSupplierCreditNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListPendingSupplierCreditNote.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlListPendingSupplierCreditNote)
        Me.btnWarehouse_DespatchCollect.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_DespatchCollect.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchCollectionPending.Controls.Add(Me.btnWarehouse_DespatchCollect)
        Me.BtnCollectSelected.Location = New System.Drawing.Point(130, 6)
        Me.BtnCollectSelected.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchCollectionPending.Controls.Add(Me.BtnCollectSelected)
        Me.btnCollectWithoutEmail.Location = New System.Drawing.Point(254, 6)
        Me.btnCollectWithoutEmail.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchCollectionPending.Controls.Add(Me.btnCollectWithoutEmail)
        Me.pnlWarehouseDespatchCollectionPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchCollectionPending)
        Me.pnlWarehouseDespatchCollectionPending.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseDespatchCollectionPending)
        Me.btnWarehouse_DespatchDeliver.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_DespatchDeliver.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchDeliveryPending.Controls.Add(Me.btnWarehouse_DespatchDeliver)
        Me.pnlWarehouseDespatchDeliveryPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchDeliveryPending)
        Me.pnlWarehouseDespatchDeliveryPending.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseDespatchDeliveryPending)
        Me.btnWarehouse_SupplierInvoicePending_OpenGRN.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_SupplierInvoicePending_OpenGRN.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseOpenGrnInvoicePayment.Controls.Add(Me.btnWarehouse_SupplierInvoicePending_OpenGRN)
        Me.btnWarehouse_GRN.Location = New System.Drawing.Point(130, 6)
        Me.btnWarehouse_GRN.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePOPending.Controls.Add(Me.btnWarehouse_GRN)
        Me.pnlWarehouseOpenGrnInvoicePayment.Tag = CInt(CompanyDepartmentFunction.Warehouse_SupplierInvoicePending)
        Me.pnlWarehouseOpenGrnInvoicePayment.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseOpenGrnInvoicePayment)
        Me.lblRef.AutoSize = True
        Me.lblRef.Location = New System.Drawing.Point(6, 9)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.lblRef)
        Me.lblchanel.AutoSize = True
        Me.lblchanel.Location = New System.Drawing.Point(45, 9)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.lblchanel)
        Me.cboChannel8.Location = New System.Drawing.Point(105, 6)
        Me.cboChannel8.Size = New System.Drawing.Size(140, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.cboChannel8)
        Me.txtRef8.Location = New System.Drawing.Point(251, 6)
        Me.txtRef8.Size = New System.Drawing.Size(120, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.txtRef8)
        Me.btn8Search.Location = New System.Drawing.Point(377, 6)
        Me.btn8Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.btn8Search)
        Me.lbltrackno.AutoSize = True
        Me.lbltrackno.Location = New System.Drawing.Point(501, 9)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.lbltrackno)
        Me.txtTreckingNo.Location = New System.Drawing.Point(568, 6)
        Me.txtTreckingNo.Size = New System.Drawing.Size(120, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.txtTreckingNo)
        Me.cbocourier.Location = New System.Drawing.Point(694, 6)
        Me.cbocourier.Size = New System.Drawing.Size(140, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.cbocourier)
        Me.dtpDeliveryDateFrom.Location = New System.Drawing.Point(840, 6)
        Me.dtpDeliveryDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.dtpDeliveryDateFrom)
        Me.dtpDeliveryDateTo.Location = New System.Drawing.Point(6, 46)
        Me.dtpDeliveryDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.dtpDeliveryDateTo)
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(122, 49)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.Label76)
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(259, 49)
        Me.pnlDespatchCollectionPending.Controls.Add(Me.Label77)
        Me.pnlDespatchCollectionPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDespatchCollectionPending.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlDespatchCollectionPending)
        Me.btnWarehouse_PO.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_PO.Size = New System.Drawing.Size(90, 34)
        Me.pnlWarehousePOPending.Controls.Add(Me.btnWarehouse_PO)
        Me.btnWarehouse_Authorized.Location = New System.Drawing.Point(102, 6)
        Me.btnWarehouse_Authorized.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePOPending.Controls.Add(Me.btnWarehouse_Authorized)
        Me.btnWarehouse_Rejected.Location = New System.Drawing.Point(226, 6)
        Me.btnWarehouse_Rejected.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePOPending.Controls.Add(Me.btnWarehouse_Rejected)
        Me.pnlWarehousePOPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_POApprovalPending)
        Me.pnlWarehousePOPending.Size = New System.Drawing.Size(350, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehousePOPending)
        Me.txtinvoicereference.Location = New System.Drawing.Point(6, 6)
        Me.txtinvoicereference.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoicePendding.Controls.Add(Me.txtinvoicereference)
        Me.btn9Search.Location = New System.Drawing.Point(132, 6)
        Me.btn9Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlInvoicePendding.Controls.Add(Me.btn9Search)
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(256, 9)
        Me.pnlInvoicePendding.Controls.Add(Me.Label42)
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(295, 9)
        Me.pnlInvoicePendding.Controls.Add(Me.Label43)
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(334, 9)
        Me.pnlInvoicePendding.Controls.Add(Me.Label44)
        Me.dtp20To.Location = New System.Drawing.Point(373, 6)
        Me.dtp20To.Size = New System.Drawing.Size(110, 21)
        Me.pnlInvoicePendding.Controls.Add(Me.dtp20To)
        Me.dtp20From.Location = New System.Drawing.Point(489, 6)
        Me.dtp20From.Size = New System.Drawing.Size(110, 21)
        Me.pnlInvoicePendding.Controls.Add(Me.dtp20From)
        Me.txt20Customer.Location = New System.Drawing.Point(605, 6)
        Me.txt20Customer.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoicePendding.Controls.Add(Me.txt20Customer)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(731, 9)
        Me.pnlInvoicePendding.Controls.Add(Me.Label45)
        Me.txt20SORef.Location = New System.Drawing.Point(791, 6)
        Me.txt20SORef.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoicePendding.Controls.Add(Me.txt20SORef)
        Me.pnlInvoicePendding.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvoicePendding.Height = 48
        Me.pnlInnerTop.Controls.Add(Me.pnlInvoicePendding)
        Me.btnRaiseInvoicePending.Location = New System.Drawing.Point(6, 6)
        Me.btnRaiseInvoicePending.Size = New System.Drawing.Size(118, 34)
        Me.pnlRaisePendingInvoice.Controls.Add(Me.btnRaiseInvoicePending)
        Me.btnCompleteInvoices.Location = New System.Drawing.Point(130, 6)
        Me.btnCompleteInvoices.Size = New System.Drawing.Size(118, 34)
        Me.pnlRaisePendingInvoice.Controls.Add(Me.btnCompleteInvoices)
        Me.btnCompletePrintInvoices.Location = New System.Drawing.Point(254, 6)
        Me.btnCompletePrintInvoices.Size = New System.Drawing.Size(118, 34)
        Me.pnlRaisePendingInvoice.Controls.Add(Me.btnCompletePrintInvoices)
        Me.pnlRaisePendingInvoice.Tag = CInt(CompanyDepartmentFunction.Accounts_InvoicePending)
        Me.pnlRaisePendingInvoice.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlRaisePendingInvoice)
        Me.txtSaleOrderReference.Location = New System.Drawing.Point(6, 6)
        Me.txtSaleOrderReference.Size = New System.Drawing.Size(120, 21)
        Me.pnlIncompleteReturn.Controls.Add(Me.txtSaleOrderReference)
        Me.btn10Search.Location = New System.Drawing.Point(132, 6)
        Me.btn10Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlIncompleteReturn.Controls.Add(Me.btn10Search)
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(256, 9)
        Me.pnlIncompleteReturn.Controls.Add(Me.Label37)
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(309, 9)
        Me.pnlIncompleteReturn.Controls.Add(Me.Label41)
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(362, 9)
        Me.pnlIncompleteReturn.Controls.Add(Me.Label40)
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(415, 9)
        Me.pnlIncompleteReturn.Controls.Add(Me.Label39)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(468, 9)
        Me.pnlIncompleteReturn.Controls.Add(Me.Label38)
        Me.dtp21From.Location = New System.Drawing.Point(521, 6)
        Me.dtp21From.Size = New System.Drawing.Size(110, 21)
        Me.pnlIncompleteReturn.Controls.Add(Me.dtp21From)
        Me.dtp21To.Location = New System.Drawing.Point(637, 6)
        Me.dtp21To.Size = New System.Drawing.Size(110, 21)
        Me.pnlIncompleteReturn.Controls.Add(Me.dtp21To)
        Me.cmb21Channel.Location = New System.Drawing.Point(753, 6)
        Me.cmb21Channel.Size = New System.Drawing.Size(140, 21)
        Me.pnlIncompleteReturn.Controls.Add(Me.cmb21Channel)
        Me.txt21Customer.Location = New System.Drawing.Point(6, 46)
        Me.txt21Customer.Size = New System.Drawing.Size(120, 21)
        Me.pnlIncompleteReturn.Controls.Add(Me.txt21Customer)
        Me.pnlIncompleteReturn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIncompleteReturn.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlIncompleteReturn)
        Me.btnCunsumer_IncomplteReturns_Raise.Location = New System.Drawing.Point(6, 6)
        Me.btnCunsumer_IncomplteReturns_Raise.Size = New System.Drawing.Size(118, 34)
        Me.pnlConsumerIncomplteReturns.Controls.Add(Me.btnCunsumer_IncomplteReturns_Raise)
        Me.pnlConsumerIncomplteReturns.Tag = CInt(CompanyDepartmentFunction.CustomerService_IncompleteReturns)
        Me.pnlConsumerIncomplteReturns.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlConsumerIncomplteReturns)
        Me.Button3.Location = New System.Drawing.Point(6, 6)
        Me.Button3.Size = New System.Drawing.Size(118, 34)
        Me.pnlProofReviewOpen.Controls.Add(Me.Button3)
        Me.btnProofsReview.Location = New System.Drawing.Point(130, 6)
        Me.btnProofsReview.Size = New System.Drawing.Size(118, 34)
        Me.pnlProofReviewOpen.Controls.Add(Me.btnProofsReview)
        Me.btnMarkAsReview.Location = New System.Drawing.Point(254, 6)
        Me.btnMarkAsReview.Size = New System.Drawing.Size(118, 34)
        Me.pnlProofReviewOpen.Controls.Add(Me.btnMarkAsReview)
        Me.pnlProofReviewOpen.Tag = CInt(CompanyDepartmentFunction.CustomerService_ProofsReviewPending)
        Me.pnlProofReviewOpen.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlProofReviewOpen)
        Me.btnWarehouse_BackOrder_UndoAllocate.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_BackOrder_UndoAllocate.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseBackOrder.Controls.Add(Me.btnWarehouse_BackOrder_UndoAllocate)
        Me.btnWarehouse_BackOrder_Allocate.Location = New System.Drawing.Point(130, 6)
        Me.btnWarehouse_BackOrder_Allocate.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseBackOrder.Controls.Add(Me.btnWarehouse_BackOrder_Allocate)
        Me.btnSiteAllocateBackOrder.Location = New System.Drawing.Point(254, 6)
        Me.btnSiteAllocateBackOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseBackOrder.Controls.Add(Me.btnSiteAllocateBackOrder)
        Me.pnlWarehouseBackOrder.Tag = 0
        Me.pnlWarehouseBackOrder.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseBackOrder)
        Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPendingReservedPO.Controls.Add(Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll)
        Me.pnlWarehouseDespatchPendingReservedPO.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPendingReservedPO)
        Me.pnlWarehouseDespatchPendingReservedPO.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseDespatchPendingReservedPO)
        Me.btnRejectConfirm.Location = New System.Drawing.Point(6, 6)
        Me.btnRejectConfirm.Size = New System.Drawing.Size(118, 34)
        Me.pnlReturnRejectConform.Controls.Add(Me.btnRejectConfirm)
        Me.btnRejectundo.Location = New System.Drawing.Point(130, 6)
        Me.btnRejectundo.Size = New System.Drawing.Size(118, 34)
        Me.pnlReturnRejectConform.Controls.Add(Me.btnRejectundo)
        Me.pnlReturnRejectConform.Tag = CInt(CompanyDepartmentFunction.Sale_Confirmationpendingrejectedreturneditems)
        Me.pnlReturnRejectConform.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlReturnRejectConform)
        Me.btnWarehouse_RejectedPOCancel.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_RejectedPOCancel.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouse_RejectedPO.Controls.Add(Me.btnWarehouse_RejectedPOCancel)
        Me.btnWarehouse_RejectedPOAuthorized.Location = New System.Drawing.Point(130, 6)
        Me.btnWarehouse_RejectedPOAuthorized.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouse_RejectedPO.Controls.Add(Me.btnWarehouse_RejectedPOAuthorized)
        Me.btnWarehouse_RejectedPOOpen.Location = New System.Drawing.Point(254, 6)
        Me.btnWarehouse_RejectedPOOpen.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouse_RejectedPO.Controls.Add(Me.btnWarehouse_RejectedPOOpen)
        Me.pnlWarehouse_RejectedPO.Tag = CInt(CompanyDepartmentFunction.Warehouse_RejectedPO)
        Me.pnlWarehouse_RejectedPO.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouse_RejectedPO)
        Me.txtProductBarCode.Location = New System.Drawing.Point(6, 6)
        Me.txtProductBarCode.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.txtProductBarCode)
        Me.lblProductBarCode.AutoSize = True
        Me.lblProductBarCode.Location = New System.Drawing.Point(132, 9)
        Me.pnlListPendingPickLists.Controls.Add(Me.lblProductBarCode)
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(262, 9)
        Me.pnlListPendingPickLists.Controls.Add(Me.Label54)
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(350, 9)
        Me.pnlListPendingPickLists.Controls.Add(Me.Label55)
        Me.dtpPickupTo.Location = New System.Drawing.Point(438, 6)
        Me.dtpPickupTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.dtpPickupTo)
        Me.dtpPickupfrom.Location = New System.Drawing.Point(554, 6)
        Me.dtpPickupfrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.dtpPickupfrom)
        Me.lbl3Status.AutoSize = True
        Me.lbl3Status.Location = New System.Drawing.Point(670, 9)
        Me.pnlListPendingPickLists.Controls.Add(Me.lbl3Status)
        Me.Cbo3Status.Location = New System.Drawing.Point(730, 6)
        Me.Cbo3Status.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.Cbo3Status)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 36)
        Me.pnlListPendingPickLists.Controls.Add(Me.Label11)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(129, 36)
        Me.pnlListPendingPickLists.Controls.Add(Me.Label13)
        Me.txt3SaleOrderRef.Location = New System.Drawing.Point(252, 33)
        Me.txt3SaleOrderRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.txt3SaleOrderRef)
        Me.btn3Search.Location = New System.Drawing.Point(378, 33)
        Me.btn3Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlListPendingPickLists.Controls.Add(Me.btn3Search)
        Me.cbo3Channel.Location = New System.Drawing.Point(502, 33)
        Me.cbo3Channel.Size = New System.Drawing.Size(140, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.cbo3Channel)
        Me.txt3Customer.Location = New System.Drawing.Point(648, 33)
        Me.txt3Customer.Size = New System.Drawing.Size(120, 21)
        Me.pnlListPendingPickLists.Controls.Add(Me.txt3Customer)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(774, 36)
        Me.pnlListPendingPickLists.Controls.Add(Me.Label14)
        Me.pnlListPendingPickLists.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlListPendingPickLists.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlListPendingPickLists)
        Me.btnSale_Rejected.Location = New System.Drawing.Point(6, 6)
        Me.btnSale_Rejected.Size = New System.Drawing.Size(118, 34)
        Me.pnlSale_AuthorisationPending.Controls.Add(Me.btnSale_Rejected)
        Me.btnSale_Authorized.Location = New System.Drawing.Point(130, 6)
        Me.btnSale_Authorized.Size = New System.Drawing.Size(118, 34)
        Me.pnlSale_AuthorisationPending.Controls.Add(Me.btnSale_Authorized)
        Me.btncancelAtho.Location = New System.Drawing.Point(254, 6)
        Me.btncancelAtho.Size = New System.Drawing.Size(118, 34)
        Me.pnlSale_AuthorisationPending.Controls.Add(Me.btncancelAtho)
        Me.btnSendToCrControl.Location = New System.Drawing.Point(378, 6)
        Me.btnSendToCrControl.Size = New System.Drawing.Size(118, 34)
        Me.pnlSale_AuthorisationPending.Controls.Add(Me.btnSendToCrControl)
        Me.pnlSale_AuthorisationPending.Tag = 0
        Me.pnlSale_AuthorisationPending.Size = New System.Drawing.Size(502, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSale_AuthorisationPending)
        Me.btnSale_Rejected_Authorized.Location = New System.Drawing.Point(6, 6)
        Me.btnSale_Rejected_Authorized.Size = New System.Drawing.Size(118, 34)
        Me.pnlSale_RejectedOrders.Controls.Add(Me.btnSale_Rejected_Authorized)
        Me.pnlSale_RejectedOrders.Tag = 0
        Me.pnlSale_RejectedOrders.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSale_RejectedOrders)
        Me.dtp29From.Location = New System.Drawing.Point(6, 6)
        Me.dtp29From.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerConnections.Controls.Add(Me.dtp29From)
        Me.dtp29To.Location = New System.Drawing.Point(122, 6)
        Me.dtp29To.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerConnections.Controls.Add(Me.dtp29To)
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(238, 9)
        Me.pnlDealerConnections.Controls.Add(Me.Label56)
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(319, 9)
        Me.pnlDealerConnections.Controls.Add(Me.Label57)
        Me.cmbNetworks.Location = New System.Drawing.Point(400, 6)
        Me.cmbNetworks.Size = New System.Drawing.Size(140, 21)
        Me.pnlDealerConnections.Controls.Add(Me.cmbNetworks)
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(546, 9)
        Me.pnlDealerConnections.Controls.Add(Me.Label59)
        Me.pnlDealerConnections.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerConnections.Height = 35
        Me.pnlInnerTop.Controls.Add(Me.pnlDealerConnections)
        Me.pnlDealerConnections_bottom.Tag = CInt(CompanyDepartmentFunction.Accounts_DealerConnections)
        Me.btnDealerConnectionsSelect.Location = New System.Drawing.Point(6, 6)
        Me.btnDealerConnectionsSelect.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerConnections_bottom.Controls.Add(Me.btnDealerConnectionsSelect)
        Me.pnlDealerConnections_bottom.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDealerConnections_bottom)
        Me.btnDefeitemReceiPendiMarkasReceived.Location = New System.Drawing.Point(6, 6)
        Me.btnDefeitemReceiPendiMarkasReceived.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemReceivePendingButtons.Controls.Add(Me.btnDefeitemReceiPendiMarkasReceived)
        Me.btnDefeitemReceiPendiMarkasNotReceived.Location = New System.Drawing.Point(130, 6)
        Me.btnDefeitemReceiPendiMarkasNotReceived.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemReceivePendingButtons.Controls.Add(Me.btnDefeitemReceiPendiMarkasNotReceived)
        Me.btnReceivePendingOpenDefectOrder.Location = New System.Drawing.Point(254, 6)
        Me.btnReceivePendingOpenDefectOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemReceivePendingButtons.Controls.Add(Me.btnReceivePendingOpenDefectOrder)
        Me.pnlDefectItemReceivePendingButtons.Tag = CInt(CompanyDepartmentFunction.Defect_item_receive_pending)
        Me.pnlDefectItemReceivePendingButtons.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDefectItemReceivePendingButtons)
        Me.btnRepairItemInspectionPendingOpenDefectOrder.Location = New System.Drawing.Point(6, 6)
        Me.btnRepairItemInspectionPendingOpenDefectOrder.Size = New System.Drawing.Size(118, 34)
        Me.plnRepairItemInspectionPendingButton.Controls.Add(Me.btnRepairItemInspectionPendingOpenDefectOrder)
        Me.plnRepairItemInspectionPendingButton.Tag = CInt(CompanyDepartmentFunction.Defect_item_inspection_pending)
        Me.plnRepairItemInspectionPendingButton.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.plnRepairItemInspectionPendingButton)
        Me.btnRepairInprogressOpenDefectOrder.Location = New System.Drawing.Point(6, 6)
        Me.btnRepairInprogressOpenDefectOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlRepairInprogresButton.Controls.Add(Me.btnRepairInprogressOpenDefectOrder)
        Me.pnlRepairInprogresButton.Tag = CInt(CompanyDepartmentFunction.Repair_inprogress)
        Me.pnlRepairInprogresButton.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlRepairInprogresButton)
        Me.btnLoanphonereturnpendingNotexpected.Location = New System.Drawing.Point(6, 6)
        Me.btnLoanphonereturnpendingNotexpected.Size = New System.Drawing.Size(118, 34)
        Me.pnlLoanPhonereturnpendingButton.Controls.Add(Me.btnLoanphonereturnpendingNotexpected)
        Me.btnLoanphonereceivependingOpenDefectOrder.Location = New System.Drawing.Point(130, 6)
        Me.btnLoanphonereceivependingOpenDefectOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlLoanPhonereturnpendingButton.Controls.Add(Me.btnLoanphonereceivependingOpenDefectOrder)
        Me.pnlLoanPhonereturnpendingButton.Tag = CInt(CompanyDepartmentFunction.Loanphone_return_pending)
        Me.pnlLoanPhonereturnpendingButton.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlLoanPhonereturnpendingButton)
        Me.btnDefectItemcheckoutcheckout.Location = New System.Drawing.Point(6, 6)
        Me.btnDefectItemcheckoutcheckout.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemcheckoutButton.Controls.Add(Me.btnDefectItemcheckoutcheckout)
        Me.btnDefectItemcheckoutOpenDefectorder.Location = New System.Drawing.Point(130, 6)
        Me.btnDefectItemcheckoutOpenDefectorder.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemcheckoutButton.Controls.Add(Me.btnDefectItemcheckoutOpenDefectorder)
        Me.pnlDefectItemcheckoutButton.Tag = CInt(CompanyDepartmentFunction.Defectitem_checkedOut)
        Me.pnlDefectItemcheckoutButton.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDefectItemcheckoutButton)
        Me.btnRequirementPending_RaiseInvoices.Location = New System.Drawing.Point(6, 6)
        Me.btnRequirementPending_RaiseInvoices.Size = New System.Drawing.Size(118, 34)
        Me.pnlRequirementPendingRaiseInvoices.Controls.Add(Me.btnRequirementPending_RaiseInvoices)
        Me.btnRaisePrintInvoices.Size = New System.Drawing.Size(118, 34)
        Me.pnlRequirementPendingRaiseInvoices.Controls.Add(Me.btnRaisePrintInvoices)
        Me.pnlRequirementPendingRaiseInvoices.Tag = 0
        Me.pnlRequirementPendingRaiseInvoices.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlRequirementPendingRaiseInvoices)
        Me.btnUpdateReceivedDate.Location = New System.Drawing.Point(6, 6)
        Me.btnUpdateReceivedDate.Size = New System.Drawing.Size(118, 34)
        Me.PnlWarehouseCustomerReceivePending.Controls.Add(Me.btnUpdateReceivedDate)
        Me.btn_warehouseCustomerReceivePendig_DespatchNote.Location = New System.Drawing.Point(130, 6)
        Me.btn_warehouseCustomerReceivePendig_DespatchNote.Size = New System.Drawing.Size(118, 34)
        Me.PnlWarehouseCustomerReceivePending.Controls.Add(Me.btn_warehouseCustomerReceivePendig_DespatchNote)
        Me.PnlWarehouseCustomerReceivePending.Tag = CInt(CompanyDepartmentFunction.Warehouse_CustomerReceivePending)
        Me.PnlWarehouseCustomerReceivePending.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlWarehouseCustomerReceivePending)
        Me.btnCopyToClipBoard.Location = New System.Drawing.Point(6, 6)
        Me.btnCopyToClipBoard.Size = New System.Drawing.Size(118, 34)
        Me.pnlCopyToClipBoard.Controls.Add(Me.btnCopyToClipBoard)
        Me.chkByDispatchDate.Location = New System.Drawing.Point(130, 6)
        Me.chkByDispatchDate.Size = New System.Drawing.Size(150, 21)
        Me.pnlCopyToClipBoard.Controls.Add(Me.chkByDispatchDate)
        Me.pnlCopyToClipBoard.Tag = 0
        Me.pnlCopyToClipBoard.Size = New System.Drawing.Size(286, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCopyToClipBoard)
        Me.btnDocumentPrint.Location = New System.Drawing.Point(6, 6)
        Me.btnDocumentPrint.Size = New System.Drawing.Size(118, 34)
        Me.pnlDocumentPrint.Controls.Add(Me.btnDocumentPrint)
        Me.btnDocumentPrint_DespatchCollect.Location = New System.Drawing.Point(130, 6)
        Me.btnDocumentPrint_DespatchCollect.Size = New System.Drawing.Size(118, 34)
        Me.pnlDocumentPrint.Controls.Add(Me.btnDocumentPrint_DespatchCollect)
        Me.pnlDocumentPrint.Tag = 0
        Me.pnlDocumentPrint.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDocumentPrint)
        Me.cmbICPPInvoiceType.Location = New System.Drawing.Point(6, 6)
        Me.cmbICPPInvoiceType.Size = New System.Drawing.Size(140, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.cmbICPPInvoiceType)
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(152, 9)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label68)
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(254, 9)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label70)
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(356, 9)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label72)
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(458, 9)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label73)
        Me.dtpICPPDateTo.Location = New System.Drawing.Point(560, 6)
        Me.dtpICPPDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.dtpICPPDateTo)
        Me.dtpICPPDateFrom.Location = New System.Drawing.Point(676, 6)
        Me.dtpICPPDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.dtpICPPDateFrom)
        Me.txtICPPCustomerDealer.Location = New System.Drawing.Point(792, 6)
        Me.txtICPPCustomerDealer.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.txtICPPCustomerDealer)
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(6, 36)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label74)
        Me.txtICPPOrderReferene.Location = New System.Drawing.Point(157, 33)
        Me.txtICPPOrderReferene.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.txtICPPOrderReferene)
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(283, 36)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.Label75)
        Me.txtICPPInvoiceReference.Location = New System.Drawing.Point(455, 33)
        Me.txtICPPInvoiceReference.Size = New System.Drawing.Size(120, 21)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.txtICPPInvoiceReference)
        Me.btnInvoiceCreditNotePrintPendingSearch.Location = New System.Drawing.Point(581, 33)
        Me.btnInvoiceCreditNotePrintPendingSearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlInvoiceCreditNotePrintPending.Controls.Add(Me.btnInvoiceCreditNotePrintPendingSearch)
        Me.pnlInvoiceCreditNotePrintPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvoiceCreditNotePrintPending.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlInvoiceCreditNotePrintPending)
        Me.btnPrintICPP.Location = New System.Drawing.Point(6, 6)
        Me.btnPrintICPP.Size = New System.Drawing.Size(118, 34)
        Me.pnlInvoiceCreditNotePrintPendingButtons.Controls.Add(Me.btnPrintICPP)
        Me.btnInvoiceICPP.Location = New System.Drawing.Point(130, 6)
        Me.btnInvoiceICPP.Size = New System.Drawing.Size(118, 34)
        Me.pnlInvoiceCreditNotePrintPendingButtons.Controls.Add(Me.btnInvoiceICPP)
        Me.pnlInvoiceCreditNotePrintPendingButtons.Tag = CInt(CompanyDepartmentFunction.Accounts_InvoiceCreditNotePrintPending)
        Me.pnlInvoiceCreditNotePrintPendingButtons.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlInvoiceCreditNotePrintPendingButtons)
        Me.btnUnAllocate.Location = New System.Drawing.Point(6, 6)
        Me.btnUnAllocate.Size = New System.Drawing.Size(118, 34)
        Me.pnlAllocate.Controls.Add(Me.btnUnAllocate)
        Me.btnAllocate.Location = New System.Drawing.Point(130, 6)
        Me.btnAllocate.Size = New System.Drawing.Size(118, 34)
        Me.pnlAllocate.Controls.Add(Me.btnAllocate)
        Me.lblFullfilment.AutoSize = True
        Me.lblFullfilment.Location = New System.Drawing.Point(254, 9)
        Me.pnlAllocate.Controls.Add(Me.lblFullfilment)
        Me.cmbFulfillment.Location = New System.Drawing.Point(349, 6)
        Me.cmbFulfillment.Size = New System.Drawing.Size(140, 21)
        Me.pnlAllocate.Controls.Add(Me.cmbFulfillment)
        Me.pnlAllocate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAllocate.Height = 48
        Me.pnlAllocate.Visible = False
        Me.pnlInnerTop.Controls.Add(Me.pnlAllocate)
        Me.btnSaleOrderFulfilment.Location = New System.Drawing.Point(6, 6)
        Me.btnSaleOrderFulfilment.Size = New System.Drawing.Size(118, 34)
        Me.pnlFulfillmentDespatchPending.Controls.Add(Me.btnSaleOrderFulfilment)
        Me.btnSuspend.Location = New System.Drawing.Point(130, 6)
        Me.btnSuspend.Size = New System.Drawing.Size(118, 34)
        Me.pnlFulfillmentDespatchPending.Controls.Add(Me.btnSuspend)
        Me.btnMarkAsNotSent.Location = New System.Drawing.Point(254, 6)
        Me.btnMarkAsNotSent.Size = New System.Drawing.Size(118, 34)
        Me.pnlFulfillmentDespatchPending.Controls.Add(Me.btnMarkAsNotSent)
        Me.btnCancel.Location = New System.Drawing.Point(378, 6)
        Me.btnCancel.Size = New System.Drawing.Size(118, 34)
        Me.pnlFulfillmentDespatchPending.Controls.Add(Me.btnCancel)
        Me.btnAssignedToSite.Location = New System.Drawing.Point(502, 6)
        Me.btnAssignedToSite.Size = New System.Drawing.Size(118, 34)
        Me.pnlFulfillmentDespatchPending.Controls.Add(Me.btnAssignedToSite)
        Me.pnlFulfillmentDespatchPending.Tag = CInt(CompanyDepartmentFunction.Fullfilment_Despatch_Pending)
        Me.pnlFulfillmentDespatchPending.Size = New System.Drawing.Size(626, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlFulfillmentDespatchPending)
        Me.btnSearchDealerReturnReceivePending.Location = New System.Drawing.Point(6, 6)
        Me.btnSearchDealerReturnReceivePending.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.btnSearchDealerReturnReceivePending)
        Me.txtTrackableNumberDRR.Location = New System.Drawing.Point(130, 6)
        Me.txtTrackableNumberDRR.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.txtTrackableNumberDRR)
        Me.txtRANumberDRR.Location = New System.Drawing.Point(256, 6)
        Me.txtRANumberDRR.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.txtRANumberDRR)
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(382, 9)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.Label78)
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(498, 9)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.Label79)
        Me.txtReferenceDRR.Location = New System.Drawing.Point(614, 6)
        Me.txtReferenceDRR.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.txtReferenceDRR)
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(740, 9)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.Label80)
        Me.txtDealerDRR.Location = New System.Drawing.Point(835, 6)
        Me.txtDealerDRR.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.txtDealerDRR)
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(6, 49)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.Label87)
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(108, 49)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.Label88)
        Me.dtpDateToDRR.Location = New System.Drawing.Point(210, 46)
        Me.dtpDateToDRR.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.dtpDateToDRR)
        Me.dtpDateFromDRR.Location = New System.Drawing.Point(326, 46)
        Me.dtpDateFromDRR.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerRetrunRecivePending.Controls.Add(Me.dtpDateFromDRR)
        Me.pnlDealerRetrunRecivePending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerRetrunRecivePending.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlDealerRetrunRecivePending)
        Me.btnDealerReturnReceive.Location = New System.Drawing.Point(6, 6)
        Me.btnDealerReturnReceive.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnReceiveButton.Controls.Add(Me.btnDealerReturnReceive)
        Me.pnlDealerReturnReceiveButton.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Receive_Pending)
        Me.pnlDealerReturnReceiveButton.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDealerReturnReceiveButton)
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(6, 9)
        Me.pnlDealerReturn.Controls.Add(Me.Label86)
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(87, 9)
        Me.pnlDealerReturn.Controls.Add(Me.Label85)
        Me.txtDRDealer.Location = New System.Drawing.Point(168, 6)
        Me.txtDRDealer.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerReturn.Controls.Add(Me.txtDRDealer)
        Me.dtpDRDateTo.Location = New System.Drawing.Point(294, 6)
        Me.dtpDRDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerReturn.Controls.Add(Me.dtpDRDateTo)
        Me.dtpDRDateFrom.Location = New System.Drawing.Point(410, 6)
        Me.dtpDRDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerReturn.Controls.Add(Me.dtpDRDateFrom)
        Me.txtDRTrackableNumber.Location = New System.Drawing.Point(526, 6)
        Me.txtDRTrackableNumber.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerReturn.Controls.Add(Me.txtDRTrackableNumber)
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(652, 9)
        Me.pnlDealerReturn.Controls.Add(Me.Label81)
        Me.txtDRRANumber.Location = New System.Drawing.Point(747, 6)
        Me.txtDRRANumber.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerReturn.Controls.Add(Me.txtDRRANumber)
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(873, 9)
        Me.pnlDealerReturn.Controls.Add(Me.Label82)
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(6, 36)
        Me.pnlDealerReturn.Controls.Add(Me.Label83)
        Me.txtDRProduct.Location = New System.Drawing.Point(94, 33)
        Me.txtDRProduct.Size = New System.Drawing.Size(120, 21)
        Me.pnlDealerReturn.Controls.Add(Me.txtDRProduct)
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(220, 36)
        Me.pnlDealerReturn.Controls.Add(Me.Label84)
        Me.btnDRSearch.Location = New System.Drawing.Point(308, 33)
        Me.btnDRSearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturn.Controls.Add(Me.btnDRSearch)
        Me.pnlDealerReturn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerReturn.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlDealerReturn)
        Me.btnpnlIncompleteDRComplete.Location = New System.Drawing.Point(6, 6)
        Me.btnpnlIncompleteDRComplete.Size = New System.Drawing.Size(118, 34)
        Me.pnlIncompleteDealerReturn.Controls.Add(Me.btnpnlIncompleteDRComplete)
        Me.btnpnlIncompleteDROpen.Location = New System.Drawing.Point(130, 6)
        Me.btnpnlIncompleteDROpen.Size = New System.Drawing.Size(118, 34)
        Me.pnlIncompleteDealerReturn.Controls.Add(Me.btnpnlIncompleteDROpen)
        Me.pnlIncompleteDealerReturn.Tag = CInt(CompanyDepartmentFunction.Incomplete_Dealer_Returns)
        Me.pnlIncompleteDealerReturn.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlIncompleteDealerReturn)
        Me.btnDRAuthorisePendingReject.Location = New System.Drawing.Point(6, 6)
        Me.btnDRAuthorisePendingReject.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnAuthorisePending.Controls.Add(Me.btnDRAuthorisePendingReject)
        Me.btnDRAuthorisePendingAuthorise.Location = New System.Drawing.Point(130, 6)
        Me.btnDRAuthorisePendingAuthorise.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnAuthorisePending.Controls.Add(Me.btnDRAuthorisePendingAuthorise)
        Me.btnDRAuthorisePendingOpen.Location = New System.Drawing.Point(254, 6)
        Me.btnDRAuthorisePendingOpen.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnAuthorisePending.Controls.Add(Me.btnDRAuthorisePendingOpen)
        Me.pnlDealerReturnAuthorisePending.Tag = CInt(CompanyDepartmentFunction.Dealer_Return_Authorization_Pending)
        Me.pnlDealerReturnAuthorisePending.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDealerReturnAuthorisePending)
        Me.btnRejectedDRCancel.Location = New System.Drawing.Point(6, 6)
        Me.btnRejectedDRCancel.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnsRejected.Controls.Add(Me.btnRejectedDRCancel)
        Me.btnRejectedDROpen.Location = New System.Drawing.Point(130, 6)
        Me.btnRejectedDROpen.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnsRejected.Controls.Add(Me.btnRejectedDROpen)
        Me.btnRejectDRAuthorize.Location = New System.Drawing.Point(254, 6)
        Me.btnRejectDRAuthorize.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerReturnsRejected.Controls.Add(Me.btnRejectDRAuthorize)
        Me.pnlDealerReturnsRejected.Tag = CInt(CompanyDepartmentFunction.Rejected_Dealer_Returns)
        Me.pnlDealerReturnsRejected.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDealerReturnsRejected)
        Me.txtSuspendConnectionRef.Location = New System.Drawing.Point(6, 6)
        Me.txtSuspendConnectionRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlSuspendedConnecions.Controls.Add(Me.txtSuspendConnectionRef)
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(132, 9)
        Me.pnlSuspendedConnecions.Controls.Add(Me.Label89)
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(346, 9)
        Me.pnlSuspendedConnecions.Controls.Add(Me.Label90)
        Me.txtSuspendConnectionPhoneNo.Location = New System.Drawing.Point(560, 6)
        Me.txtSuspendConnectionPhoneNo.Size = New System.Drawing.Size(120, 21)
        Me.pnlSuspendedConnecions.Controls.Add(Me.txtSuspendConnectionPhoneNo)
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(686, 9)
        Me.pnlSuspendedConnecions.Controls.Add(Me.Label92)
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(6, 36)
        Me.pnlSuspendedConnecions.Controls.Add(Me.Label93)
        Me.cmbSuspendConnectionChannel.Location = New System.Drawing.Point(213, 33)
        Me.cmbSuspendConnectionChannel.Size = New System.Drawing.Size(140, 21)
        Me.pnlSuspendedConnecions.Controls.Add(Me.cmbSuspendConnectionChannel)
        Me.txtSuspendConnectionSORef.Location = New System.Drawing.Point(359, 33)
        Me.txtSuspendConnectionSORef.Size = New System.Drawing.Size(120, 21)
        Me.pnlSuspendedConnecions.Controls.Add(Me.txtSuspendConnectionSORef)
        Me.btnSuspendConnectionSearch.Location = New System.Drawing.Point(485, 33)
        Me.btnSuspendConnectionSearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlSuspendedConnecions.Controls.Add(Me.btnSuspendConnectionSearch)
        Me.txtSuspendConnectionCustomer.Location = New System.Drawing.Point(609, 33)
        Me.txtSuspendConnectionCustomer.Size = New System.Drawing.Size(120, 21)
        Me.pnlSuspendedConnecions.Controls.Add(Me.txtSuspendConnectionCustomer)
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(735, 36)
        Me.pnlSuspendedConnecions.Controls.Add(Me.Label94)
        Me.pnlSuspendedConnecions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSuspendedConnecions.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlSuspendedConnecions)
        Me.btnExportBackorderProducts.Location = New System.Drawing.Point(6, 6)
        Me.btnExportBackorderProducts.Size = New System.Drawing.Size(118, 34)
        Me.pnlExport.Controls.Add(Me.btnExportBackorderProducts)
        Me.rbnAll.Location = New System.Drawing.Point(130, 6)
        Me.rbnAll.Size = New System.Drawing.Size(110, 21)
        Me.pnlExport.Controls.Add(Me.rbnAll)
        Me.pnlExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExport.Height = 48
        Me.pnlExport.Visible = False
        Me.pnlInnerTop.Controls.Add(Me.pnlExport)
        Me.txtDisplayRecords.Location = New System.Drawing.Point(6, 6)
        Me.txtDisplayRecords.Size = New System.Drawing.Size(60, 21)
        Me.txtDisplayRecords.Text = "100"
        Me.grpSearchGroup.Controls.Add(Me.txtDisplayRecords)
        Me.lblDisplayRecords.AutoSize = True
        Me.lblDisplayRecords.Location = New System.Drawing.Point(72, 9)
        Me.grpSearchGroup.Controls.Add(Me.lblDisplayRecords)
        Me.rbnOnlyAccessory.Location = New System.Drawing.Point(195, 6)
        Me.rbnOnlyAccessory.Size = New System.Drawing.Size(110, 21)
        Me.grpSearchGroup.Controls.Add(Me.rbnOnlyAccessory)
        Me.rbnOther.Location = New System.Drawing.Point(311, 6)
        Me.rbnOther.Size = New System.Drawing.Size(110, 21)
        Me.grpSearchGroup.Controls.Add(Me.rbnOther)
        Me.txtTariffSearch.Location = New System.Drawing.Point(427, 6)
        Me.txtTariffSearch.Size = New System.Drawing.Size(140, 21)
        Me.grpSearchGroup.Controls.Add(Me.txtTariffSearch)
        Me.lblTariff.AutoSize = True
        Me.lblTariff.Location = New System.Drawing.Point(573, 9)
        Me.grpSearchGroup.Controls.Add(Me.lblTariff)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(633, 9)
        Me.grpSearchGroup.Controls.Add(Me.lblStatus)
        Me.cboNetwirkStatus.Location = New System.Drawing.Point(693, 6)
        Me.cboNetwirkStatus.Size = New System.Drawing.Size(140, 21)
        Me.grpSearchGroup.Controls.Add(Me.cboNetwirkStatus)
        Me.grpSearchGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpSearchGroup.Height = 35
        Me.pnlInnerTop.Controls.Add(Me.grpSearchGroup)
        Me.btnSetEquipment.Location = New System.Drawing.Point(6, 6)
        Me.btnSetEquipment.Size = New System.Drawing.Size(118, 34)
        Me.pnlSetEquipment.Controls.Add(Me.btnSetEquipment)
        Me.pnlSetEquipment.Tag = CInt(CompanyDepartmentFunction.Equipment_Pending)
        Me.pnlSetEquipment.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSetEquipment)
        Me.btn_QueryStatus.Location = New System.Drawing.Point(6, 6)
        Me.btn_QueryStatus.Size = New System.Drawing.Size(118, 34)
        Me.pnlQueryStatus.Controls.Add(Me.btn_QueryStatus)
        Me.pnlQueryStatus.Tag = 0
        Me.pnlQueryStatus.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlQueryStatus)
        Me.dtpActivationDate.Location = New System.Drawing.Point(6, 6)
        Me.dtpActivationDate.Size = New System.Drawing.Size(110, 21)
        Me.Panel3.Controls.Add(Me.dtpActivationDate)
        Me.lblActivationDate.AutoSize = True
        Me.lblActivationDate.Location = New System.Drawing.Point(122, 9)
        Me.Panel3.Controls.Add(Me.lblActivationDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Height = 35
        Me.pnlInnerTop.Controls.Add(Me.Panel3)
        Me.DTPTo.Location = New System.Drawing.Point(6, 6)
        Me.DTPTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.DTPTo)
        Me.DTPFrom.Location = New System.Drawing.Point(122, 6)
        Me.DTPFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.DTPFrom)
        Me.ButtonSearch26.Location = New System.Drawing.Point(238, 6)
        Me.ButtonSearch26.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.ButtonSearch26)
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(362, 9)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.Label131)
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(492, 9)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.Label135)
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(622, 9)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.Label134)
        Me.cmbAccountManager.Location = New System.Drawing.Point(752, 6)
        Me.cmbAccountManager.Size = New System.Drawing.Size(140, 21)
        Me.pnlDealerApprovalSearch.Controls.Add(Me.cmbAccountManager)
        Me.pnlDealerApprovalSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerApprovalSearch.Height = 48
        Me.pnlInnerTop.Controls.Add(Me.pnlDealerApprovalSearch)
        Me.ButtonDealer1.Location = New System.Drawing.Point(6, 6)
        Me.ButtonDealer1.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerApprovalButton.Controls.Add(Me.ButtonDealer1)
        Me.ButtonDealer2.Location = New System.Drawing.Point(130, 6)
        Me.ButtonDealer2.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerApprovalButton.Controls.Add(Me.ButtonDealer2)
        Me.ButtonDealer3.Location = New System.Drawing.Point(254, 6)
        Me.ButtonDealer3.Size = New System.Drawing.Size(118, 34)
        Me.pnlDealerApprovalButton.Controls.Add(Me.ButtonDealer3)
        Me.lblDealerCategory.AutoSize = True
        Me.lblDealerCategory.Location = New System.Drawing.Point(378, 9)
        Me.pnlDealerApprovalButton.Controls.Add(Me.lblDealerCategory)
        Me.cmbDealerCategory.Location = New System.Drawing.Point(501, 6)
        Me.cmbDealerCategory.Size = New System.Drawing.Size(140, 21)
        Me.pnlDealerApprovalButton.Controls.Add(Me.cmbDealerCategory)
        Me.lblDealerCategory2.AutoSize = True
        Me.lblDealerCategory2.Location = New System.Drawing.Point(647, 9)
        Me.pnlDealerApprovalButton.Controls.Add(Me.lblDealerCategory2)
        Me.cmbDealerCategory2.Location = New System.Drawing.Point(770, 6)
        Me.cmbDealerCategory2.Size = New System.Drawing.Size(140, 21)
        Me.pnlDealerApprovalButton.Controls.Add(Me.cmbDealerCategory2)
        Me.lblDealerCategory3.AutoSize = True
        Me.lblDealerCategory3.Location = New System.Drawing.Point(6, 49)
        Me.pnlDealerApprovalButton.Controls.Add(Me.lblDealerCategory3)
        Me.pnlDealerApprovalButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerApprovalButton.Height = 75
        Me.pnlDealerApprovalButton.Visible = False
        Me.pnlInnerTop.Controls.Add(Me.pnlDealerApprovalButton)
        Me.btnWarehouse_PickListPending_UndoAllocate.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_PickListPending_UndoAllocate.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePickListPending.Controls.Add(Me.btnWarehouse_PickListPending_UndoAllocate)
        Me.btnWarehouse_PickListPending_PrintPickLists.Location = New System.Drawing.Point(130, 6)
        Me.btnWarehouse_PickListPending_PrintPickLists.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePickListPending.Controls.Add(Me.btnWarehouse_PickListPending_PrintPickLists)
        Me.btnWarehouse_PickListPending_UndoAllocatePickList.Location = New System.Drawing.Point(254, 6)
        Me.btnWarehouse_PickListPending_UndoAllocatePickList.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePickListPending.Controls.Add(Me.btnWarehouse_PickListPending_UndoAllocatePickList)
        Me.btnSiteAllocatePick.Location = New System.Drawing.Point(378, 6)
        Me.btnSiteAllocatePick.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehousePickListPending.Controls.Add(Me.btnSiteAllocatePick)
        Me.pnlWarehousePickListPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_PickListPending)
        Me.pnlWarehousePickListPending.Size = New System.Drawing.Size(502, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehousePickListPending)
        Me.btnWarehouse_DespatchPending_UndoPickLists.Location = New System.Drawing.Point(6, 6)
        Me.btnWarehouse_DespatchPending_UndoPickLists.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPending.Controls.Add(Me.btnWarehouse_DespatchPending_UndoPickLists)
        Me.btnWarehouse_DespatchPending_ReprintPickLists.Location = New System.Drawing.Point(130, 6)
        Me.btnWarehouse_DespatchPending_ReprintPickLists.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPending.Controls.Add(Me.btnWarehouse_DespatchPending_ReprintPickLists)
        Me.btnWarehouse_DespatchPending_Despatch.Location = New System.Drawing.Point(254, 6)
        Me.btnWarehouse_DespatchPending_Despatch.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPending.Controls.Add(Me.btnWarehouse_DespatchPending_Despatch)
        Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Location = New System.Drawing.Point(378, 6)
        Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPending.Controls.Add(Me.btnWarehouse_DespatchPending_UndoAllocatePickLists)
        Me.btnSiteAllocateDespatch.Location = New System.Drawing.Point(502, 6)
        Me.btnSiteAllocateDespatch.Size = New System.Drawing.Size(118, 34)
        Me.pnlWarehouseDespatchPending.Controls.Add(Me.btnSiteAllocateDespatch)
        Me.pnlWarehouseDespatchPending.Tag = CInt(CompanyDepartmentFunction.Warehouse_DespatchPending)
        Me.pnlWarehouseDespatchPending.Size = New System.Drawing.Size(626, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlWarehouseDespatchPending)
        Me.btnAccounts_FulfilmentInvPending_Raise.Location = New System.Drawing.Point(6, 6)
        Me.btnAccounts_FulfilmentInvPending_Raise.Size = New System.Drawing.Size(118, 34)
        Me.pnlAccountsFulfilmentInvoicePending.Controls.Add(Me.btnAccounts_FulfilmentInvPending_Raise)
        Me.pnlAccountsFulfilmentInvoicePending.Tag = CInt(CompanyDepartmentFunction.Accounts_FulfilmentInvoicePending)
        Me.pnlAccountsFulfilmentInvoicePending.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAccountsFulfilmentInvoicePending)
        Me.dtp18To.Location = New System.Drawing.Point(6, 6)
        Me.dtp18To.Size = New System.Drawing.Size(110, 21)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.dtp18To)
        Me.dtp18From.Location = New System.Drawing.Point(122, 6)
        Me.dtp18From.Size = New System.Drawing.Size(110, 21)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.dtp18From)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(238, 9)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.Label30)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(319, 9)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.Label32)
        Me.cmb18Supplier.Location = New System.Drawing.Point(400, 6)
        Me.cmb18Supplier.Size = New System.Drawing.Size(140, 21)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.cmb18Supplier)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(546, 9)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.Label28)
        Me.cmb18Status.Location = New System.Drawing.Point(613, 6)
        Me.cmb18Status.Size = New System.Drawing.Size(140, 21)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.cmb18Status)
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(759, 9)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.Label29)
        Me.txt18PORef.Location = New System.Drawing.Point(819, 6)
        Me.txt18PORef.Size = New System.Drawing.Size(120, 21)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.txt18PORef)
        Me.btn18Search.Location = New System.Drawing.Point(6, 33)
        Me.btn18Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.btn18Search)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(130, 36)
        Me.pnlPOAuthorisationPending.Controls.Add(Me.Label31)
        Me.pnlPOAuthorisationPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPOAuthorisationPending.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlPOAuthorisationPending)
        Me.dtp19From.Location = New System.Drawing.Point(6, 6)
        Me.dtp19From.Size = New System.Drawing.Size(110, 21)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.dtp19From)
        Me.dtp19To.Location = New System.Drawing.Point(122, 6)
        Me.dtp19To.Size = New System.Drawing.Size(110, 21)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.dtp19To)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(238, 9)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.Label33)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(319, 9)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.Label34)
        Me.cmb19Supplier.Location = New System.Drawing.Point(400, 6)
        Me.cmb19Supplier.Size = New System.Drawing.Size(140, 21)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.cmb19Supplier)
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(546, 9)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.Label35)
        Me.cmb19Status.Location = New System.Drawing.Point(613, 6)
        Me.cmb19Status.Size = New System.Drawing.Size(140, 21)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.cmb19Status)
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(759, 9)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.Label36)
        Me.txt19PORef.Location = New System.Drawing.Point(819, 6)
        Me.txt19PORef.Size = New System.Drawing.Size(120, 21)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.txt19PORef)
        Me.btn19Search.Location = New System.Drawing.Point(6, 33)
        Me.btn19Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlSupplierDeliveryPending.Controls.Add(Me.btn19Search)
        Me.pnlSupplierDeliveryPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSupplierDeliveryPending.Height = 75
        Me.pnlInnerTop.Controls.Add(Me.pnlSupplierDeliveryPending)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 9)
        Me.pnlProofReviewPending.Controls.Add(Me.Label50)
        Me.dtpProofReviewSaleTo.Location = New System.Drawing.Point(171, 6)
        Me.dtpProofReviewSaleTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlProofReviewPending.Controls.Add(Me.dtpProofReviewSaleTo)
        Me.dtpProofReviewSaleFrom.Location = New System.Drawing.Point(287, 6)
        Me.dtpProofReviewSaleFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlProofReviewPending.Controls.Add(Me.dtpProofReviewSaleFrom)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(403, 9)
        Me.pnlProofReviewPending.Controls.Add(Me.Label48)
        Me.cmbProoReviewStatus.Location = New System.Drawing.Point(554, 6)
        Me.cmbProoReviewStatus.Size = New System.Drawing.Size(140, 21)
        Me.pnlProofReviewPending.Controls.Add(Me.cmbProoReviewStatus)
        Me.cmbProofReviewQuality.Location = New System.Drawing.Point(700, 6)
        Me.cmbProofReviewQuality.Size = New System.Drawing.Size(140, 21)
        Me.pnlProofReviewPending.Controls.Add(Me.cmbProofReviewQuality)
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(6, 36)
        Me.pnlProofReviewPending.Controls.Add(Me.Label91)
        Me.lnkProofReviewAdvance.AutoSize = True
        Me.lnkProofReviewAdvance.Location = New System.Drawing.Point(171, 36)
        Me.pnlProofReviewPending.Controls.Add(Me.lnkProofReviewAdvance)
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(357, 36)
        Me.pnlProofReviewPending.Controls.Add(Me.Label47)
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(522, 36)
        Me.pnlProofReviewPending.Controls.Add(Me.Label46)
        Me.pnlProofReviewPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProofReviewPending.Height = 62
        Me.pnlInnerTop.Controls.Add(Me.pnlProofReviewPending)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label21)
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(101, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label102)
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(196, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label98)
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(291, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label101)
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(386, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label100)
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(481, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label97)
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(576, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label99)
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(671, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label96)
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(766, 9)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.Label95)
        Me.txtDefectRef.Location = New System.Drawing.Point(6, 33)
        Me.txtDefectRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtDefectRef)
        Me.btnUser21.Location = New System.Drawing.Point(132, 33)
        Me.btnUser21.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.btnUser21)
        Me.txtUser.Location = New System.Drawing.Point(256, 33)
        Me.txtUser.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtUser)
        Me.txtTrackableNumber.Location = New System.Drawing.Point(382, 33)
        Me.txtTrackableNumber.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtTrackableNumber)
        Me.txtProduct.Location = New System.Drawing.Point(508, 33)
        Me.txtProduct.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtProduct)
        Me.txtPhoneNo21.Location = New System.Drawing.Point(634, 33)
        Me.txtPhoneNo21.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtPhoneNo21)
        Me.txtCustomer21.Location = New System.Drawing.Point(760, 33)
        Me.txtCustomer21.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.txtCustomer21)
        Me.btnSearch21.Location = New System.Drawing.Point(6, 73)
        Me.btnSearch21.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.btnSearch21)
        Me.dtpDateTo.Location = New System.Drawing.Point(130, 73)
        Me.dtpDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.dtpDateTo)
        Me.dtpDateFrom.Location = New System.Drawing.Point(246, 73)
        Me.dtpDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlDefectItemReceivePending.Controls.Add(Me.dtpDateFrom)
        Me.pnlDefectItemReceivePending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDefectItemReceivePending.Height = 115
        Me.pnlInnerTop.Controls.Add(Me.pnlDefectItemReceivePending)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 9)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label22)
        Me.dtpDateTo22.Location = New System.Drawing.Point(80, 6)
        Me.dtpDateTo22.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.dtpDateTo22)
        Me.dtpDateFrom22.Location = New System.Drawing.Point(196, 6)
        Me.dtpDateFrom22.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.dtpDateFrom22)
        Me.btnSearch22.Location = New System.Drawing.Point(312, 6)
        Me.btnSearch22.Size = New System.Drawing.Size(118, 34)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.btnSearch22)
        Me.btnUser22.Location = New System.Drawing.Point(436, 6)
        Me.btnUser22.Size = New System.Drawing.Size(118, 34)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.btnUser22)
        Me.txtUser22.Location = New System.Drawing.Point(560, 6)
        Me.txtUser22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtUser22)
        Me.txtTrackableNo22.Location = New System.Drawing.Point(686, 6)
        Me.txtTrackableNo22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtTrackableNo22)
        Me.txtProduct22.Location = New System.Drawing.Point(812, 6)
        Me.txtProduct22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtProduct22)
        Me.txtPhoneNo22.Location = New System.Drawing.Point(6, 46)
        Me.txtPhoneNo22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtPhoneNo22)
        Me.txtCustomer22.Location = New System.Drawing.Point(132, 46)
        Me.txtCustomer22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtCustomer22)
        Me.txtDefectRef22.Location = New System.Drawing.Point(258, 46)
        Me.txtDefectRef22.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.txtDefectRef22)
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(384, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label103)
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(479, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label104)
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(574, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label105)
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(669, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label106)
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(764, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label107)
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(859, 49)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label108)
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(6, 76)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label109)
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(101, 76)
        Me.pnlRepairItemInspectionPending.Controls.Add(Me.Label110)
        Me.pnlRepairItemInspectionPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepairItemInspectionPending.Height = 102
        Me.pnlInnerTop.Controls.Add(Me.pnlRepairItemInspectionPending)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 9)
        Me.pnlRepairInProgress.Controls.Add(Me.Label23)
        Me.rbInternal.Location = New System.Drawing.Point(59, 6)
        Me.rbInternal.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.rbInternal)
        Me.rbAll.Location = New System.Drawing.Point(175, 6)
        Me.rbAll.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.rbAll)
        Me.btnSearch23.Location = New System.Drawing.Point(291, 6)
        Me.btnSearch23.Size = New System.Drawing.Size(118, 34)
        Me.pnlRepairInProgress.Controls.Add(Me.btnSearch23)
        Me.btnUser23.Location = New System.Drawing.Point(415, 6)
        Me.btnUser23.Size = New System.Drawing.Size(118, 34)
        Me.pnlRepairInProgress.Controls.Add(Me.btnUser23)
        Me.txtUser23.Location = New System.Drawing.Point(539, 6)
        Me.txtUser23.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.txtUser23)
        Me.txtPhone23.Location = New System.Drawing.Point(665, 6)
        Me.txtPhone23.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.txtPhone23)
        Me.txtCustomer23.Location = New System.Drawing.Point(791, 6)
        Me.txtCustomer23.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.txtCustomer23)
        Me.txtDefectRef23.Location = New System.Drawing.Point(6, 46)
        Me.txtDefectRef23.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.txtDefectRef23)
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(132, 49)
        Me.pnlRepairInProgress.Controls.Add(Me.Label111)
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(213, 49)
        Me.pnlRepairInProgress.Controls.Add(Me.Label112)
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(294, 49)
        Me.pnlRepairInProgress.Controls.Add(Me.Label113)
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(375, 49)
        Me.pnlRepairInProgress.Controls.Add(Me.Label114)
        Me.rbSupplier.Location = New System.Drawing.Point(456, 46)
        Me.rbSupplier.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.rbSupplier)
        Me.cmbSupplier.Location = New System.Drawing.Point(572, 46)
        Me.cmbSupplier.Size = New System.Drawing.Size(140, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.cmbSupplier)
        Me.cmbInternal.Location = New System.Drawing.Point(718, 46)
        Me.cmbInternal.Size = New System.Drawing.Size(140, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.cmbInternal)
        Me.dtpToDate23.Location = New System.Drawing.Point(864, 46)
        Me.dtpToDate23.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.dtpToDate23)
        Me.dtpFromDate23.Location = New System.Drawing.Point(6, 73)
        Me.dtpFromDate23.Size = New System.Drawing.Size(110, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.dtpFromDate23)
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(122, 76)
        Me.pnlRepairInProgress.Controls.Add(Me.Label116)
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(357, 76)
        Me.pnlRepairInProgress.Controls.Add(Me.Label115)
        Me.txtTrackableNoRepairInprogress.Location = New System.Drawing.Point(592, 73)
        Me.txtTrackableNoRepairInprogress.Size = New System.Drawing.Size(120, 21)
        Me.pnlRepairInProgress.Controls.Add(Me.txtTrackableNoRepairInprogress)
        Me.lblNoRepairInprogress.AutoSize = True
        Me.lblNoRepairInprogress.Location = New System.Drawing.Point(718, 76)
        Me.pnlRepairInProgress.Controls.Add(Me.lblNoRepairInprogress)
        Me.pnlRepairInProgress.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepairInProgress.Height = 102
        Me.pnlInnerTop.Controls.Add(Me.pnlRepairInProgress)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 9)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label24)
        Me.dtpToDate24.Location = New System.Drawing.Point(80, 6)
        Me.dtpToDate24.Size = New System.Drawing.Size(110, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.dtpToDate24)
        Me.dtpFromDate24.Location = New System.Drawing.Point(196, 6)
        Me.dtpFromDate24.Size = New System.Drawing.Size(110, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.dtpFromDate24)
        Me.btnUser24.Location = New System.Drawing.Point(312, 6)
        Me.btnUser24.Size = New System.Drawing.Size(118, 34)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.btnUser24)
        Me.txtUser24.Location = New System.Drawing.Point(436, 6)
        Me.txtUser24.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtUser24)
        Me.txtLoanPhoneProduct24.Location = New System.Drawing.Point(562, 6)
        Me.txtLoanPhoneProduct24.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtLoanPhoneProduct24)
        Me.txtPhoneNo24.Location = New System.Drawing.Point(688, 6)
        Me.txtPhoneNo24.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtPhoneNo24)
        Me.txtCustomer24.Location = New System.Drawing.Point(814, 6)
        Me.txtCustomer24.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtCustomer24)
        Me.txtDefectRef24.Location = New System.Drawing.Point(6, 46)
        Me.txtDefectRef24.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtDefectRef24)
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(132, 49)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label118)
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(318, 49)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label119)
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(504, 49)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label120)
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(690, 49)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label121)
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(6, 76)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label122)
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(192, 76)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label123)
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(378, 76)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label124)
        Me.btnSearch24.Location = New System.Drawing.Point(564, 73)
        Me.btnSearch24.Size = New System.Drawing.Size(118, 34)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.btnSearch24)
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(688, 76)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.Label117)
        Me.txtTrackableNoLoanPhone.Location = New System.Drawing.Point(6, 113)
        Me.txtTrackableNoLoanPhone.Size = New System.Drawing.Size(120, 21)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.txtTrackableNoLoanPhone)
        Me.lblTrackableNoLoanPhone.AutoSize = True
        Me.lblTrackableNoLoanPhone.Location = New System.Drawing.Point(132, 116)
        Me.pnlLoanPhoneReturnPending.Controls.Add(Me.lblTrackableNoLoanPhone)
        Me.pnlLoanPhoneReturnPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLoanPhoneReturnPending.Height = 142
        Me.pnlInnerTop.Controls.Add(Me.pnlLoanPhoneReturnPending)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 9)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label25)
        Me.btnSearch25.Location = New System.Drawing.Point(80, 6)
        Me.btnSearch25.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemCheckout.Controls.Add(Me.btnSearch25)
        Me.dtpDateTo25.Location = New System.Drawing.Point(204, 6)
        Me.dtpDateTo25.Size = New System.Drawing.Size(110, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.dtpDateTo25)
        Me.dtpDateFrom25.Location = New System.Drawing.Point(320, 6)
        Me.dtpDateFrom25.Size = New System.Drawing.Size(110, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.dtpDateFrom25)
        Me.btnUser25.Location = New System.Drawing.Point(436, 6)
        Me.btnUser25.Size = New System.Drawing.Size(118, 34)
        Me.pnlDefectItemCheckout.Controls.Add(Me.btnUser25)
        Me.txtUser25.Location = New System.Drawing.Point(560, 6)
        Me.txtUser25.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.txtUser25)
        Me.txtPhone25.Location = New System.Drawing.Point(686, 6)
        Me.txtPhone25.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.txtPhone25)
        Me.txtCustomer25.Location = New System.Drawing.Point(812, 6)
        Me.txtCustomer25.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.txtCustomer25)
        Me.txtDefectRef25.Location = New System.Drawing.Point(6, 46)
        Me.txtDefectRef25.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.txtDefectRef25)
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(132, 49)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label125)
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(339, 49)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label126)
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(546, 49)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label127)
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(753, 49)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label128)
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(6, 76)
        Me.pnlDefectItemCheckout.Controls.Add(Me.Label129)
        Me.txtTrackableNoDefCheckOut.Location = New System.Drawing.Point(213, 73)
        Me.txtTrackableNoDefCheckOut.Size = New System.Drawing.Size(120, 21)
        Me.pnlDefectItemCheckout.Controls.Add(Me.txtTrackableNoDefCheckOut)
        Me.lblTrackableNoDefCheckOut.AutoSize = True
        Me.lblTrackableNoDefCheckOut.Location = New System.Drawing.Point(339, 76)
        Me.pnlDefectItemCheckout.Controls.Add(Me.lblTrackableNoDefCheckOut)
        Me.pnlDefectItemCheckout.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDefectItemCheckout.Height = 102
        Me.pnlInnerTop.Controls.Add(Me.pnlDefectItemCheckout)
        Me.lnkProofReviewHideAdvance.AutoSize = True
        Me.lnkProofReviewHideAdvance.Location = New System.Drawing.Point(6, 9)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.lnkProofReviewHideAdvance)
        Me.chkProofReviewShowInadequateProof.Location = New System.Drawing.Point(227, 6)
        Me.chkProofReviewShowInadequateProof.Size = New System.Drawing.Size(150, 21)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.chkProofReviewShowInadequateProof)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(383, 9)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.Label49)
        Me.cmbProofReviewSaleChannel.Location = New System.Drawing.Point(583, 6)
        Me.cmbProofReviewSaleChannel.Size = New System.Drawing.Size(140, 21)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.cmbProofReviewSaleChannel)
        Me.cmbProofReviewSalePerson.Location = New System.Drawing.Point(729, 6)
        Me.cmbProofReviewSalePerson.Size = New System.Drawing.Size(140, 21)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.cmbProofReviewSalePerson)
        Me.cmbProofReviewSite.Location = New System.Drawing.Point(6, 33)
        Me.cmbProofReviewSite.Size = New System.Drawing.Size(140, 21)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.cmbProofReviewSite)
        Me.btn20Search.Location = New System.Drawing.Point(152, 33)
        Me.btn20Search.Size = New System.Drawing.Size(118, 34)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.btn20Search)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(276, 36)
        Me.pnlProofReviewPendingAdvance.Controls.Add(Me.Label51)
        Me.pnlProofReviewPendingAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProofReviewPendingAdvance.Height = 75
        Me.pnlProofReviewPendingAdvance.Visible = False
        Me.pnlInnerTop.Controls.Add(Me.pnlProofReviewPendingAdvance)
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 9)
        Me.pnlCreditControlPending.Controls.Add(Me.Label60)
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(157, 9)
        Me.pnlCreditControlPending.Controls.Add(Me.Label63)
        Me.txtCCPSalesOrderRef.Location = New System.Drawing.Point(308, 6)
        Me.txtCCPSalesOrderRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlCreditControlPending.Controls.Add(Me.txtCCPSalesOrderRef)
        Me.btnSearchCCP.Location = New System.Drawing.Point(434, 6)
        Me.btnSearchCCP.Size = New System.Drawing.Size(118, 34)
        Me.pnlCreditControlPending.Controls.Add(Me.btnSearchCCP)
        Me.cmbCCPChannel.Location = New System.Drawing.Point(558, 6)
        Me.cmbCCPChannel.Size = New System.Drawing.Size(140, 21)
        Me.pnlCreditControlPending.Controls.Add(Me.cmbCCPChannel)
        Me.txtCCPCustomer.Location = New System.Drawing.Point(704, 6)
        Me.txtCCPCustomer.Size = New System.Drawing.Size(120, 21)
        Me.pnlCreditControlPending.Controls.Add(Me.txtCCPCustomer)
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(830, 9)
        Me.pnlCreditControlPending.Controls.Add(Me.Label65)
        Me.pnlCreditControlPending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCreditControlPending.Height = 48
        Me.pnlInnerTop.Controls.Add(Me.pnlCreditControlPending)
        Me.btnSaleOrderCCP.Location = New System.Drawing.Point(6, 6)
        Me.btnSaleOrderCCP.Size = New System.Drawing.Size(118, 34)
        Me.pnlCreditControlPending_bottom.Controls.Add(Me.btnSaleOrderCCP)
        Me.btnRejectCCP.Location = New System.Drawing.Point(130, 6)
        Me.btnRejectCCP.Size = New System.Drawing.Size(118, 34)
        Me.pnlCreditControlPending_bottom.Controls.Add(Me.btnRejectCCP)
        Me.btnCreditControlApprovedCCP.Location = New System.Drawing.Point(254, 6)
        Me.btnCreditControlApprovedCCP.Size = New System.Drawing.Size(118, 34)
        Me.pnlCreditControlPending_bottom.Controls.Add(Me.btnCreditControlApprovedCCP)
        Me.pnlCreditControlPending_bottom.Tag = CInt(CompanyDepartmentFunction.Sale_CreditControlPending)
        Me.pnlCreditControlPending_bottom.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCreditControlPending_bottom)
        Me.btnDIPInvoice.Location = New System.Drawing.Point(6, 6)
        Me.btnDIPInvoice.Size = New System.Drawing.Size(118, 34)
        Me.pnlDistributionInvoicePendingBottom.Controls.Add(Me.btnDIPInvoice)
        Me.pnlDistributionInvoicePendingBottom.Tag = CInt(CompanyDepartmentFunction.Accounts_DistributionInvoicePending)
        Me.pnlDistributionInvoicePendingBottom.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDistributionInvoicePendingBottom)
        Me.lblDealerDIstributionInvoice.AutoSize = True
        Me.lblDealerDIstributionInvoice.Location = New System.Drawing.Point(6, 9)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.lblDealerDIstributionInvoice)
        Me.lblCustOrDealer.AutoSize = True
        Me.lblCustOrDealer.Location = New System.Drawing.Point(213, 9)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.lblCustOrDealer)
        Me.btnDealerSearch.Location = New System.Drawing.Point(329, 6)
        Me.btnDealerSearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.btnDealerSearch)
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(453, 9)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.Label61)
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(492, 9)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.Label64)
        Me.dtp33To.Location = New System.Drawing.Point(531, 6)
        Me.dtp33To.Size = New System.Drawing.Size(110, 21)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.dtp33To)
        Me.dtp33From.Location = New System.Drawing.Point(647, 6)
        Me.dtp33From.Size = New System.Drawing.Size(110, 21)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.dtp33From)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(763, 9)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.Label66)
        Me.txtDespatchRef.Location = New System.Drawing.Point(6, 46)
        Me.txtDespatchRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.txtDespatchRef)
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(132, 49)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.Label67)
        Me.txtSaleRef.Location = New System.Drawing.Point(213, 46)
        Me.txtSaleRef.Size = New System.Drawing.Size(120, 21)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.txtSaleRef)
        Me.btnSearchDIP.Location = New System.Drawing.Point(339, 46)
        Me.btnSearchDIP.Size = New System.Drawing.Size(118, 34)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.btnSearchDIP)
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(463, 49)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.Label62)
        Me.cmbinvoiceType.Location = New System.Drawing.Point(572, 46)
        Me.cmbinvoiceType.Size = New System.Drawing.Size(140, 21)
        Me.pnlDistributionInvoicePending.Controls.Add(Me.cmbinvoiceType)
        Me.pnlDistributionInvoicePending.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDistributionInvoicePending.Height = 88
        Me.pnlInnerTop.Controls.Add(Me.pnlDistributionInvoicePending)
        Me.btnOrderValidate.Location = New System.Drawing.Point(6, 6)
        Me.btnOrderValidate.Size = New System.Drawing.Size(118, 34)
        Me.pnlOrderValidate.Controls.Add(Me.btnOrderValidate)
        Me.btnOrderValidateFail.Location = New System.Drawing.Point(130, 6)
        Me.btnOrderValidateFail.Size = New System.Drawing.Size(118, 34)
        Me.pnlOrderValidate.Controls.Add(Me.btnOrderValidateFail)
        Me.btnCancelOrder.Location = New System.Drawing.Point(254, 6)
        Me.btnCancelOrder.Size = New System.Drawing.Size(118, 34)
        Me.pnlOrderValidate.Controls.Add(Me.btnCancelOrder)
        Me.pnlOrderValidate.Tag = 0
        Me.pnlOrderValidate.Size = New System.Drawing.Size(378, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlOrderValidate)
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 9)
        Me.pnlCallsWithOutAudioClips.Controls.Add(Me.Label69)
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(136, 9)
        Me.pnlCallsWithOutAudioClips.Controls.Add(Me.Label71)
        Me.dtCallDateTo.Location = New System.Drawing.Point(266, 6)
        Me.dtCallDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlCallsWithOutAudioClips.Controls.Add(Me.dtCallDateTo)
        Me.dtCallDateFrom.Location = New System.Drawing.Point(382, 6)
        Me.dtCallDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlCallsWithOutAudioClips.Controls.Add(Me.dtCallDateFrom)
        Me.btnSearchCallsWithoutAudios.Location = New System.Drawing.Point(498, 6)
        Me.btnSearchCallsWithoutAudios.Size = New System.Drawing.Size(118, 34)
        Me.pnlCallsWithOutAudioClips.Controls.Add(Me.btnSearchCallsWithoutAudios)
        Me.pnlCallsWithOutAudioClips.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCallsWithOutAudioClips.Height = 48
        Me.pnlInnerTop.Controls.Add(Me.pnlCallsWithOutAudioClips)
        Me.btnCallView.Location = New System.Drawing.Point(6, 6)
        Me.btnCallView.Size = New System.Drawing.Size(118, 34)
        Me.pnlCallView.Controls.Add(Me.btnCallView)
        Me.pnlCallView.Tag = 0
        Me.pnlCallView.Size = New System.Drawing.Size(130, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCallView)
        Me.btnIdentityCheck.Location = New System.Drawing.Point(6, 6)
        Me.btnIdentityCheck.Size = New System.Drawing.Size(118, 34)
        Me.pnlIdentityCheck.Controls.Add(Me.btnIdentityCheck)
        Me.cmbDealerCategory3.Location = New System.Drawing.Point(130, 6)
        Me.cmbDealerCategory3.Size = New System.Drawing.Size(140, 21)
        Me.pnlIdentityCheck.Controls.Add(Me.cmbDealerCategory3)
        Me.lblDealerCategory4.AutoSize = True
        Me.lblDealerCategory4.Location = New System.Drawing.Point(276, 9)
        Me.pnlIdentityCheck.Controls.Add(Me.lblDealerCategory4)
        Me.cmbDealerCategory4.Location = New System.Drawing.Point(399, 6)
        Me.cmbDealerCategory4.Size = New System.Drawing.Size(140, 21)
        Me.pnlIdentityCheck.Controls.Add(Me.cmbDealerCategory4)
        Me.pnlIdentityCheck.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIdentityCheck.Height = 48
        Me.pnlIdentityCheck.Visible = False
        Me.pnlInnerTop.Controls.Add(Me.pnlIdentityCheck)
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.Location = New System.Drawing.Point(6, 9)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblExpiry)
        Me.cmbSite.Location = New System.Drawing.Point(66, 6)
        Me.cmbSite.Size = New System.Drawing.Size(140, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.cmbSite)
        Me.tblSite.AutoSize = True
        Me.tblSite.Location = New System.Drawing.Point(212, 9)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.tblSite)
        Me.lblproduct.AutoSize = True
        Me.lblproduct.Location = New System.Drawing.Point(286, 9)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblproduct)
        Me.txtProductCode.Location = New System.Drawing.Point(353, 6)
        Me.txtProductCode.Size = New System.Drawing.Size(120, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.txtProductCode)
        Me.tblSaleDateTo.AutoSize = True
        Me.tblSaleDateTo.Location = New System.Drawing.Point(479, 9)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.tblSaleDateTo)
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(609, 9)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblDateTo)
        Me.dtpSaleDateTo.Location = New System.Drawing.Point(676, 6)
        Me.dtpSaleDateTo.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.dtpSaleDateTo)
        Me.dtpSaleDateFrom.Location = New System.Drawing.Point(792, 6)
        Me.dtpSaleDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.dtpSaleDateFrom)
        Me.lblOrderRef.AutoSize = True
        Me.lblOrderRef.Location = New System.Drawing.Point(6, 36)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblOrderRef)
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(87, 36)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblEmployee)
        Me.cmbEmployee.Location = New System.Drawing.Point(161, 33)
        Me.cmbEmployee.Size = New System.Drawing.Size(140, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.cmbEmployee)
        Me.txtSaleOrder.Location = New System.Drawing.Point(307, 33)
        Me.txtSaleOrder.Size = New System.Drawing.Size(120, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.txtSaleOrder)
        Me.btnLayawaysearch.Location = New System.Drawing.Point(433, 33)
        Me.btnLayawaysearch.Size = New System.Drawing.Size(118, 34)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.btnLayawaysearch)
        Me.txtCustomerName.Location = New System.Drawing.Point(557, 33)
        Me.txtCustomerName.Size = New System.Drawing.Size(120, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.txtCustomerName)
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(683, 36)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.lblCustomer)
        Me.dtpExpiryDate.Location = New System.Drawing.Point(757, 33)
        Me.dtpExpiryDate.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.dtpExpiryDate)
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(873, 36)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.Label130)
        Me.TxtTrackableNo.Location = New System.Drawing.Point(6, 73)
        Me.TxtTrackableNo.Size = New System.Drawing.Size(120, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.TxtTrackableNo)
        Me.rbInstore.Location = New System.Drawing.Point(132, 73)
        Me.rbInstore.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.rbInstore)
        Me.rbWithCustomer.Location = New System.Drawing.Point(248, 73)
        Me.rbWithCustomer.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.rbWithCustomer)
        Me.rbAllLoc.Location = New System.Drawing.Point(364, 73)
        Me.rbAllLoc.Size = New System.Drawing.Size(110, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.rbAllLoc)
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(480, 76)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.Label132)
        Me.cmbContract.Location = New System.Drawing.Point(561, 73)
        Me.cmbContract.Size = New System.Drawing.Size(140, 21)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.cmbContract)
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(707, 76)
        Me.pnlSaleOrderLayaway.Controls.Add(Me.Label133)
        Me.pnlSaleOrderLayaway.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSaleOrderLayaway.Height = 102
        Me.pnlInnerTop.Controls.Add(Me.pnlSaleOrderLayaway)
        Me.btnRetriveLayaway.Location = New System.Drawing.Point(6, 6)
        Me.btnRetriveLayaway.Size = New System.Drawing.Size(118, 34)
        Me.pnlLayawaySaleButton.Controls.Add(Me.btnRetriveLayaway)
        Me.btnCancelLayaway.Location = New System.Drawing.Point(130, 6)
        Me.btnCancelLayaway.Size = New System.Drawing.Size(118, 34)
        Me.pnlLayawaySaleButton.Controls.Add(Me.btnCancelLayaway)
        Me.pnlLayawaySaleButton.Tag = CInt(CompanyDepartmentFunction.LayAway_Sales)
        Me.pnlLayawaySaleButton.Size = New System.Drawing.Size(254, 48)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlLayawaySaleButton)
        Me.btnShowFilter.Size = New System.Drawing.Size(60, 24)
        Me.btnShowFilter.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlInnerTop.Controls.Add(Me.btnShowFilter)
        Me.btnHideFilter.Size = New System.Drawing.Size(60, 24)
        Me.btnHideFilter.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlInnerTop.Controls.Add(Me.btnHideFilter)
        Me.pnlInnerCenter.Controls.Add(Me.dgvDetails)
        Me.pnlInnerBottom.Controls.Add(Me.chkSelectAll)
        Me.pnlBottom.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlLeft.Controls.Add(Me.GroupBox2)
        Me.pnlLeft.Controls.Add(Me.lvwState)
        Me.pnlTop.Controls.Add(Me.tsSaleOrder)
        Me.pnlTop.Controls.Add(Me.tsSales)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.ComboBox1)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.ComboBox2)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlInnerCenter.Controls.Add(Me.dgvDetails)
        Me.pnlBottom.Controls.Add(Me.FlowLayoutPanel1)
        ' The state's action buttons sit in the bottom bar beside Close: CreateGridColumn hides
        ' pnlInnerBottom for lists whose actions are among them.
        Me.FlowLayoutPanel1.BringToFront()
        Me.pnlInnerBottom.Controls.Add(Me.chkSelectAll)
        Me.pnlLeft.Controls.Add(Me.lvwState)
        Me.pnlLeft.Controls.Add(Me.GroupBox2)
        Me.pnlCenter.Controls.Add(Me.pnlInnerCenter)
        Me.pnlCenter.Controls.Add(Me.pnlInnerBottom)
        Me.pnlCenter.Controls.Add(Me.pnlInnerTop)
        Me.pnlTop.Controls.Add(Me.tsSales)
        Me.pnlTop.Controls.Add(Me.tsSaleOrder)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlAccountsSupplierCreditNotePending.Name = "pnlAccountsSupplierCreditNotePending"
        Me.btnAccounts_SupplierCreditNotePending_CreditNote.Name = "btnAccounts_SupplierCreditNotePending_CreditNote"
        Me.btnAccounts_SupplierCreditNotePending_CreditNote.Text = "Credit note"
        Me.pnlSaleOrder.Name = "pnlSaleOrder"
        Me.btnSaleOrder.Name = "btnSaleOrder"
        Me.btnSaleOrder.Text = "Sale order"
        Me.pnlConnectionWizard.Name = "pnlConnectionWizard"
        Me.btnConnectionWizard.Name = "btnConnectionWizard"
        Me.btnConnectionWizard.Text = "Connection wizard"
        Me.pnlConnect.Name = "pnlConnect"
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Text = "Connect"
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Channel:"
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Channel:"
        Me.cboChannel.Name = "cboChannel"
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Text = "Search"
        Me.cboSite.Name = "cboSite"
        Me.txtContactref.Name = "txtContactref"
        Me.lblconnectionRef.Name = "lblconnectionRef"
        Me.lblconnectionRef.Text = "Connection ref"
        Me.txtPhone.Name = "txtPhone"
        Me.LblPhoneNo.Name = "LblPhoneNo"
        Me.LblPhoneNo.Text = "Phone no"
        Me.txtSalesOrderRef.Name = "txtSalesOrderRef"
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Customer:"
        Me.txtCustomer.Name = "txtCustomer"
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Customer:"
        Me.btnShowFilter.Name = "btnShowFilter"
        Me.btnShowFilter.Text = "Show"
        Me.btnHideFilter.Name = "btnHideFilter"
        Me.btnHideFilter.Text = "Hide"
        Me.Panel1.Name = "Panel1"
        Me.Panel2.Name = "Panel2"
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = ""
        Me.pnlListConnections.Name = "pnlListConnections"
        Me.pnlListSaleOrders.Name = "pnlListSaleOrders"
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Site:"
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Site:"
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Site:"
        Me.cbo2Site.Name = "cbo2Site"
        Me.txt2SaleOrderRef.Name = "txt2SaleOrderRef"
        Me.btn2Search.Name = "btn2Search"
        Me.btn2Search.Text = "Search"
        Me.cbo2Channel.Name = "cbo2Channel"
        Me.txt2Customer.Name = "txt2Customer"
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Sale order to:"
        Me.pnlListPendingFulfilmentInvoice.Name = "pnlListPendingFulfilmentInvoice"
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Fulfilment ref:"
        Me.txtFulfilmentRef.Name = "txtFulfilmentRef"
        Me.btn4Search.Name = "btn4Search"
        Me.btn4Search.Text = "Search"
        Me.pnlListPendingSupplierInvoicePayment.Name = "pnlListPendingSupplierInvoicePayment"
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Status:"
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Status:"
        Me.cbo5Status.Name = "cbo5Status"
        Me.txt5GrnRef.Name = "txt5GrnRef"
        Me.btn5Search.Name = "btn5Search"
        Me.btn5Search.Text = "Search"
        Me.txt5PurchaseRef.Name = "txt5PurchaseRef"
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Delivery ref:"
        Me.pnlListPendingSupplierCreditNote.Name = "pnlListPendingSupplierCreditNote"
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Supplier return ref:"
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Supplier return ref:"
        Me.txtSupplierReturnRef.Name = "txtSupplierReturnRef"
        Me.btn6Search.Name = "btn6Search"
        Me.btn6Search.Text = "Search"
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Dispatch ref:"
        Me.txtDispatchRef.Name = "txtDispatchRef"
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Date to:"
        Me.CboStatus.Name = "CboStatus"
        Me.pnlWarehouseDespatchCollectionPending.Name = "pnlWarehouseDespatchCollectionPending"
        Me.btnWarehouse_DespatchCollect.Name = "btnWarehouse_DespatchCollect"
        Me.btnWarehouse_DespatchCollect.Text = "Despatch collect"
        Me.pnlWarehouseDespatchDeliveryPending.Name = "pnlWarehouseDespatchDeliveryPending"
        Me.btnWarehouse_DespatchDeliver.Name = "btnWarehouse_DespatchDeliver"
        Me.btnWarehouse_DespatchDeliver.Text = "Despatch deliver"
        Me.tsSaleOrder.Name = "tsSaleOrder"
        Me.pnlWarehouseOpenGrnInvoicePayment.Name = "pnlWarehouseOpenGrnInvoicePayment"
        Me.btnWarehouse_SupplierInvoicePending_OpenGRN.Name = "btnWarehouse_SupplierInvoicePending_OpenGRN"
        Me.btnWarehouse_SupplierInvoicePending_OpenGRN.Text = "Open grn"
        Me.pnlDespatchCollectionPending.Name = "pnlDespatchCollectionPending"
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Text = "Ref"
        Me.lblchanel.Name = "lblchanel"
        Me.lblchanel.Text = "Chanel"
        Me.cboChannel8.Name = "cboChannel8"
        Me.txtRef8.Name = "txtRef8"
        Me.btn8Search.Name = "btn8Search"
        Me.btn8Search.Text = "Search"
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Date to:"
        Me.lbltrackno.Name = "lbltrackno"
        Me.lbltrackno.Text = "Trackno"
        Me.txtTreckingNo.Name = "txtTreckingNo"
        Me.cbocourier.Name = "cbocourier"
        Me.pnlWarehousePOPending.Name = "pnlWarehousePOPending"
        Me.btnWarehouse_PO.Name = "btnWarehouse_PO"
        Me.btnWarehouse_PO.Text = "PO"
        Me.BtnCollectSelected.Name = "BtnCollectSelected"
        Me.BtnCollectSelected.Text = "Collect selected"
        Me.tsSales.Name = "tsSales"
        Me.pnlInvoicePendding.Name = "pnlInvoicePendding"
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "User:"
        Me.txtinvoicereference.Name = "txtinvoicereference"
        Me.btn9Search.Name = "btn9Search"
        Me.btn9Search.Text = "Search"
        Me.pnlRaisePendingInvoice.Name = "pnlRaisePendingInvoice"
        Me.btnRaiseInvoicePending.Name = "btnRaiseInvoicePending"
        Me.btnRaiseInvoicePending.Text = "Raise invoice pending"
        Me.btnWarehouse_DespatchPending_UndoPickLists.Name = "btnWarehouse_DespatchPending_UndoPickLists"
        Me.btnWarehouse_DespatchPending_UndoPickLists.Text = "Undo pick lists"
        Me.btnWarehouse_PickListPending_UndoAllocate.Name = "btnWarehouse_PickListPending_UndoAllocate"
        Me.btnWarehouse_PickListPending_UndoAllocate.Text = "Undo allocate"
        Me.pnlIncompleteReturn.Name = "pnlIncompleteReturn"
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "To date:"
        Me.txtSaleOrderReference.Name = "txtSaleOrderReference"
        Me.btn10Search.Name = "btn10Search"
        Me.btn10Search.Text = "Search"
        Me.pnlConsumerIncomplteReturns.Name = "pnlConsumerIncomplteReturns"
        Me.btnCunsumer_IncomplteReturns_Raise.Name = "btnCunsumer_IncomplteReturns_Raise"
        Me.btnCunsumer_IncomplteReturns_Raise.Text = "Raise"
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "Proof review sale to:"
        Me.dtpProofReviewSaleTo.Name = "dtpProofReviewSaleTo"
        Me.dtpProofReviewSaleFrom.Name = "dtpProofReviewSaleFrom"
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Proo review status:"
        Me.cmbProoReviewStatus.Name = "cmbProoReviewStatus"
        Me.pnlProofReviewOpen.Name = "pnlProofReviewOpen"
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Search"
        Me.btnProofsReview.Name = "btnProofsReview"
        Me.btnProofsReview.Text = "Proofs review"
        Me.btnMarkAsReview.Name = "btnMarkAsReview"
        Me.btnMarkAsReview.Text = "Mark as review"
        Me.pnlWarehouseBackOrder.Name = "pnlWarehouseBackOrder"
        Me.btnWarehouse_BackOrder_UndoAllocate.Name = "btnWarehouse_BackOrder_UndoAllocate"
        Me.btnWarehouse_BackOrder_UndoAllocate.Text = "Undo allocate"
        Me.btnWarehouse_BackOrder_Allocate.Name = "btnWarehouse_BackOrder_Allocate"
        Me.btnWarehouse_BackOrder_Allocate.Text = "Allocate"
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "Sale order to:"
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Sale order to:"
        Me.dtpSaleOrderTo.Name = "dtpSaleOrderTo"
        Me.dtpSaleOrderFrom.Name = "dtpSaleOrderFrom"
        Me.pnlWarehouseDespatchPendingReservedPO.Name = "pnlWarehouseDespatchPendingReservedPO"
        Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll.Name = "btnWarehouse_DespatchPendingReservedPO_ReverseAll"
        Me.btnWarehouse_DespatchPendingReservedPO_ReverseAll.Text = "Reverse all"
        Me.pnlReturnRejectConform.Name = "pnlReturnRejectConform"
        Me.btnRejectConfirm.Name = "btnRejectConfirm"
        Me.btnRejectConfirm.Text = "Reject confirm"
        Me.btnRejectundo.Name = "btnRejectundo"
        Me.btnRejectundo.Text = "Undo reject"
        Me.btnWarehouse_Rejected.Name = "btnWarehouse_Rejected"
        Me.btnWarehouse_Rejected.Text = "Rejected"
        Me.btnWarehouse_Authorized.Name = "btnWarehouse_Authorized"
        Me.btnWarehouse_Authorized.Text = "Authorized"
        Me.pnlWarehouse_RejectedPO.Name = "pnlWarehouse_RejectedPO"
        Me.btnWarehouse_RejectedPOCancel.Name = "btnWarehouse_RejectedPOCancel"
        Me.btnWarehouse_RejectedPOCancel.Text = "Cancel"
        Me.btnWarehouse_RejectedPOAuthorized.Name = "btnWarehouse_RejectedPOAuthorized"
        Me.btnWarehouse_RejectedPOAuthorized.Text = "Authorise"
        Me.btnWarehouse_RejectedPOOpen.Name = "btnWarehouse_RejectedPOOpen"
        Me.btnWarehouse_RejectedPOOpen.Text = "Open"
        Me.pnlListPendingPickLists.Name = "pnlListPendingPickLists"
        Me.txtProductBarCode.Name = "txtProductBarCode"
        Me.lblProductBarCode.Name = "lblProductBarCode"
        Me.lblProductBarCode.Text = "Product bar code"
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Pickup to:"
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Pickup to:"
        Me.dtpPickupTo.Name = "dtpPickupTo"
        Me.dtpPickupfrom.Name = "dtpPickupfrom"
        Me.lbl3Status.Name = "lbl3Status"
        Me.lbl3Status.Text = "Status"
        Me.Cbo3Status.Name = "Cbo3Status"
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Sale order ref:"
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Sale order ref:"
        Me.txt3SaleOrderRef.Name = "txt3SaleOrderRef"
        Me.btn3Search.Name = "btn3Search"
        Me.btn3Search.Text = "Search"
        Me.cbo3Channel.Name = "cbo3Channel"
        Me.txt3Customer.Name = "txt3Customer"
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Customer:"
        Me.btnAccounts_SupplierCreditNotePending_Export.Name = "btnAccounts_SupplierCreditNotePending_Export"
        Me.btnAccounts_SupplierCreditNotePending_Export.Text = "Export"
        Me.btnAccounts_SupplierCreditNotePending_Import.Name = "btnAccounts_SupplierCreditNotePending_Import"
        Me.btnAccounts_SupplierCreditNotePending_Import.Text = "Import"
        Me.pnlSale_AuthorisationPending.Name = "pnlSale_AuthorisationPending"
        Me.btnSale_Rejected.Name = "btnSale_Rejected"
        Me.btnSale_Rejected.Text = "Rejected"
        Me.btnSale_Authorized.Name = "btnSale_Authorized"
        Me.btnSale_Authorized.Text = "Authorized"
        Me.pnlSale_RejectedOrders.Name = "pnlSale_RejectedOrders"
        Me.btnSale_Rejected_Authorized.Name = "btnSale_Rejected_Authorized"
        Me.btnSale_Rejected_Authorized.Text = "Authorized"
        Me.btnCompleteInvoices.Name = "btnCompleteInvoices"
        Me.btnCompleteInvoices.Text = "Complete invoices"
        Me.pnlDealerConnections.Name = "pnlDealerConnections"
        Me.dtp29From.Name = "dtp29From"
        Me.dtp29To.Name = "dtp29To"
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "Networks:"
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Networks:"
        Me.cmbNetworks.Name = "cmbNetworks"
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "Networks:"
        Me.pnlDealerConnections_bottom.Name = "pnlDealerConnections_bottom"
        Me.pnlDefectItemReceivePendingButtons.Name = "pnlDefectItemReceivePendingButtons"
        Me.plnRepairItemInspectionPendingButton.Name = "plnRepairItemInspectionPendingButton"
        Me.pnlRepairInprogresButton.Name = "pnlRepairInprogresButton"
        Me.pnlLoanPhonereturnpendingButton.Name = "pnlLoanPhonereturnpendingButton"
        Me.pnlDefectItemcheckoutButton.Name = "pnlDefectItemcheckoutButton"
        Me.btnDealerConnectionsSelect.Name = "btnDealerConnectionsSelect"
        Me.btnDealerConnectionsSelect.Text = "Dealer connections select"
        Me.pnlRequirementPendingRaiseInvoices.Name = "pnlRequirementPendingRaiseInvoices"
        Me.btnRequirementPending_RaiseInvoices.Name = "btnRequirementPending_RaiseInvoices"
        Me.btnRequirementPending_RaiseInvoices.Text = "Raise invoices"
        Me.txtProCode.Name = "txtProCode"
        Me.Label58.Name = "Label58"
        Me.Label58.Text = "Pro code:"
        Me.PnlWarehouseCustomerReceivePending.Name = "PnlWarehouseCustomerReceivePending"
        Me.btnUpdateReceivedDate.Name = "btnUpdateReceivedDate"
        Me.btnUpdateReceivedDate.Text = "Update received date"
        Me.btn_warehouseCustomerReceivePendig_DespatchNote.Name = "btn_warehouseCustomerReceivePendig_DespatchNote"
        Me.btn_warehouseCustomerReceivePendig_DespatchNote.Text = "Despatch note"
        Me.pnlCopyToClipBoard.Name = "pnlCopyToClipBoard"
        Me.btnCopyToClipBoard.Name = "btnCopyToClipBoard"
        Me.btnCopyToClipBoard.Text = "Copy to clip board"
        Me.btncancelAtho.Name = "btncancelAtho"
        Me.btncancelAtho.Text = "Cancel order"
        Me.btnSiteAllocateDespatch.Name = "btnSiteAllocateDespatch"
        Me.btnSiteAllocateDespatch.Text = "Site allocate despatch"
        Me.btnSiteAllocatePick.Name = "btnSiteAllocatePick"
        Me.btnSiteAllocatePick.Text = "Site allocate pick"
        Me.btnSiteAllocateBackOrder.Name = "btnSiteAllocateBackOrder"
        Me.btnSiteAllocateBackOrder.Text = "Site allocate back order"
        Me.chkByDispatchDate.Name = "chkByDispatchDate"
        Me.chkByDispatchDate.Text = "By dispatch date"
        Me.pnlDocumentPrint.Name = "pnlDocumentPrint"
        Me.btnDocumentPrint.Name = "btnDocumentPrint"
        Me.btnDocumentPrint.Text = "Document print"
        Me.pnlInvoiceCreditNotePrintPending.Name = "pnlInvoiceCreditNotePrintPending"
        Me.cmbICPPInvoiceType.Name = "cmbICPPInvoiceType"
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Icppdate to:"
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "Icppdate to:"
        Me.Label72.Name = "Label72"
        Me.Label72.Text = "Icppdate to:"
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "Icppdate to:"
        Me.dtpICPPDateTo.Name = "dtpICPPDateTo"
        Me.dtpICPPDateFrom.Name = "dtpICPPDateFrom"
        Me.txtICPPCustomerDealer.Name = "txtICPPCustomerDealer"
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "Icpporder referene:"
        Me.txtICPPOrderReferene.Name = "txtICPPOrderReferene"
        Me.Label75.Name = "Label75"
        Me.Label75.Text = "Icppinvoice reference:"
        Me.txtICPPInvoiceReference.Name = "txtICPPInvoiceReference"
        Me.btnInvoiceCreditNotePrintPendingSearch.Name = "btnInvoiceCreditNotePrintPendingSearch"
        Me.btnInvoiceCreditNotePrintPendingSearch.Text = "Invoice credit note print pending search"
        Me.pnlInvoiceCreditNotePrintPendingButtons.Name = "pnlInvoiceCreditNotePrintPendingButtons"
        Me.btnPrintICPP.Name = "btnPrintICPP"
        Me.btnPrintICPP.Text = "Print"
        Me.btnInvoiceICPP.Name = "btnInvoiceICPP"
        Me.btnInvoiceICPP.Text = "Invoice"
        Me.dtpDeliveryDateFrom.Name = "dtpDeliveryDateFrom"
        Me.dtpDeliveryDateTo.Name = "dtpDeliveryDateTo"
        Me.Label76.Name = "Label76"
        Me.Label76.Text = "Delivery date to:"
        Me.Label77.Name = "Label77"
        Me.Label77.Text = "Delivery date to:"
        Me.btnDocumentPrint_DespatchCollect.Name = "btnDocumentPrint_DespatchCollect"
        Me.btnDocumentPrint_DespatchCollect.Text = "Despatch collect"
        Me.pnlAllocate.Name = "pnlAllocate"
        Me.btnUnAllocate.Name = "btnUnAllocate"
        Me.btnUnAllocate.Text = "Un allocate"
        Me.btnAllocate.Name = "btnAllocate"
        Me.btnAllocate.Text = "Allocate"
        Me.lblFullfilment.Name = "lblFullfilment"
        Me.lblFullfilment.Text = "Fullfilment"
        Me.cmbFulfillment.Name = "cmbFulfillment"
        Me.pnlFulfillmentDespatchPending.Name = "pnlFulfillmentDespatchPending"
        Me.btnSaleOrderFulfilment.Name = "btnSaleOrderFulfilment"
        Me.btnSaleOrderFulfilment.Text = "Sale order fulfilment"
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Text = "Suspend"
        Me.btnMarkAsNotSent.Name = "btnMarkAsNotSent"
        Me.btnMarkAsNotSent.Text = "Mark as not sent"
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.btnAssignedToSite.Name = "btnAssignedToSite"
        Me.btnAssignedToSite.Text = "Assigned to site"
        Me.btnSendToCrControl.Name = "btnSendToCrControl"
        Me.btnSendToCrControl.Text = "Send to credit control"
        Me.pnlDealerRetrunRecivePending.Name = "pnlDealerRetrunRecivePending"
        Me.btnSearchDealerReturnReceivePending.Name = "btnSearchDealerReturnReceivePending"
        Me.btnSearchDealerReturnReceivePending.Text = "Search dealer return receive pending"
        Me.txtTrackableNumberDRR.Name = "txtTrackableNumberDRR"
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Defect ref:"
        Me.txtRANumberDRR.Name = "txtRANumberDRR"
        Me.Label78.Name = "Label78"
        Me.Label78.Text = "Reference drr:"
        Me.Label79.Name = "Label79"
        Me.Label79.Text = "Reference drr:"
        Me.txtReferenceDRR.Name = "txtReferenceDRR"
        Me.Label80.Name = "Label80"
        Me.Label80.Text = "Dealer drr:"
        Me.pnlDealerReturnReceiveButton.Name = "pnlDealerReturnReceiveButton"
        Me.btnDealerReturnReceive.Name = "btnDealerReturnReceive"
        Me.btnDealerReturnReceive.Text = "Dealer return receive"
        Me.pnlDealerReturn.Name = "pnlDealerReturn"
        Me.Label86.Name = "Label86"
        Me.Label86.Text = "Drdealer:"
        Me.Label85.Name = "Label85"
        Me.Label85.Text = "Drdealer:"
        Me.txtDRDealer.Name = "txtDRDealer"
        Me.dtpDRDateTo.Name = "dtpDRDateTo"
        Me.dtpDRDateFrom.Name = "dtpDRDateFrom"
        Me.txtDRTrackableNumber.Name = "txtDRTrackableNumber"
        Me.Label81.Name = "Label81"
        Me.Label81.Text = "Drranumber:"
        Me.txtDRRANumber.Name = "txtDRRANumber"
        Me.Label82.Name = "Label82"
        Me.Label82.Text = "Drproduct:"
        Me.Label83.Name = "Label83"
        Me.Label83.Text = "Drproduct:"
        Me.txtDRProduct.Name = "txtDRProduct"
        Me.Label84.Name = "Label84"
        Me.Label84.Text = "Drproduct:"
        Me.btnDRSearch.Name = "btnDRSearch"
        Me.btnDRSearch.Text = "Search"
        Me.pnlIncompleteDealerReturn.Name = "pnlIncompleteDealerReturn"
        Me.btnpnlIncompleteDRComplete.Name = "btnpnlIncompleteDRComplete"
        Me.btnpnlIncompleteDRComplete.Text = "Complete"
        Me.btnpnlIncompleteDROpen.Name = "btnpnlIncompleteDROpen"
        Me.btnpnlIncompleteDROpen.Text = "Open"
        Me.pnlDealerReturnAuthorisePending.Name = "pnlDealerReturnAuthorisePending"
        Me.btnDRAuthorisePendingReject.Name = "btnDRAuthorisePendingReject"
        Me.btnDRAuthorisePendingReject.Text = "Reject"
        Me.btnDRAuthorisePendingAuthorise.Name = "btnDRAuthorisePendingAuthorise"
        Me.btnDRAuthorisePendingAuthorise.Text = "Authorise"
        Me.btnDRAuthorisePendingOpen.Name = "btnDRAuthorisePendingOpen"
        Me.btnDRAuthorisePendingOpen.Text = "Open"
        Me.pnlDealerReturnsRejected.Name = "pnlDealerReturnsRejected"
        Me.btnRejectedDRCancel.Name = "btnRejectedDRCancel"
        Me.btnRejectedDRCancel.Text = "Cancel"
        Me.btnRejectedDROpen.Name = "btnRejectedDROpen"
        Me.btnRejectedDROpen.Text = "Open"
        Me.txtDealerDRR.Name = "txtDealerDRR"
        Me.Label87.Name = "Label87"
        Me.Label87.Text = "Date to drr:"
        Me.Label88.Name = "Label88"
        Me.Label88.Text = "Date to drr:"
        Me.dtpDateToDRR.Name = "dtpDateToDRR"
        Me.dtpDateFromDRR.Name = "dtpDateFromDRR"
        Me.btnRejectDRAuthorize.Name = "btnRejectDRAuthorize"
        Me.btnRejectDRAuthorize.Text = "Authorise"
        Me.pnlSuspendedConnecions.Name = "pnlSuspendedConnecions"
        Me.txtSuspendConnectionRef.Name = "txtSuspendConnectionRef"
        Me.Label89.Name = "Label89"
        Me.Label89.Text = "Suspend connection phone no:"
        Me.Label90.Name = "Label90"
        Me.Label90.Text = "Suspend connection phone no:"
        Me.txtSuspendConnectionPhoneNo.Name = "txtSuspendConnectionPhoneNo"
        Me.Label92.Name = "Label92"
        Me.Label92.Text = "Suspend connection channel:"
        Me.Label93.Name = "Label93"
        Me.Label93.Text = "Suspend connection channel:"
        Me.cmbSuspendConnectionChannel.Name = "cmbSuspendConnectionChannel"
        Me.txtSuspendConnectionSORef.Name = "txtSuspendConnectionSORef"
        Me.btnSuspendConnectionSearch.Name = "btnSuspendConnectionSearch"
        Me.btnSuspendConnectionSearch.Text = "Suspend connection search"
        Me.txtSuspendConnectionCustomer.Name = "txtSuspendConnectionCustomer"
        Me.Label94.Name = "Label94"
        Me.Label94.Text = "Suspend connection customer:"
        Me.pnlExport.Name = "pnlExport"
        Me.btnExportBackorderProducts.Name = "btnExportBackorderProducts"
        Me.btnExportBackorderProducts.Text = "Export backorder products"
        Me.rbnAll.Name = "rbnAll"
        Me.rbnAll.Text = "All"
        Me.grpSearchGroup.Name = "grpSearchGroup"
        Me.grpSearchGroup.Text = "Search"
        Me.txtDisplayRecords.Name = "txtDisplayRecords"
        Me.lblDisplayRecords.Name = "lblDisplayRecords"
        Me.lblDisplayRecords.Text = "Display records"
        Me.rbnOnlyAccessory.Name = "rbnOnlyAccessory"
        Me.rbnOnlyAccessory.Text = "Only accessory"
        Me.rbnOther.Name = "rbnOther"
        Me.rbnOther.Text = "Other"
        Me.txtTariffSearch.Name = "txtTariffSearch"
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Text = "Tariff"
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Status"
        Me.cboNetwirkStatus.Name = "cboNetwirkStatus"
        Me.pnlSetEquipment.Name = "pnlSetEquipment"
        Me.btnSetEquipment.Name = "btnSetEquipment"
        Me.btnSetEquipment.Text = "Set equipment"
        Me.pnlQueryStatus.Name = "pnlQueryStatus"
        Me.btn_QueryStatus.Name = "btn_QueryStatus"
        Me.btn_QueryStatus.Text = "Query status"
        Me.btnCollectWithoutEmail.Name = "btnCollectWithoutEmail"
        Me.btnCollectWithoutEmail.Text = "Collect without email"
        Me.cmbProofReviewQuality.Name = "cmbProofReviewQuality"
        Me.Label91.Name = "Label91"
        Me.Label91.Text = "Proof review quality:"
        Me.Label102.Name = "Label102"
        Me.Label102.Text = "Defect ref:"
        Me.Label98.Name = "Label98"
        Me.Label98.Text = "Defect ref:"
        Me.Label101.Name = "Label101"
        Me.Label101.Text = "Defect ref:"
        Me.Label100.Name = "Label100"
        Me.Label100.Text = "Defect ref:"
        Me.Label97.Name = "Label97"
        Me.Label97.Text = "Defect ref:"
        Me.Label99.Name = "Label99"
        Me.Label99.Text = "Defect ref:"
        Me.Label96.Name = "Label96"
        Me.Label96.Text = "Defect ref:"
        Me.Label95.Name = "Label95"
        Me.Label95.Text = "Defect ref:"
        Me.txtDefectRef.Name = "txtDefectRef"
        Me.btnUser21.Name = "btnUser21"
        Me.btnUser21.Text = "User"
        Me.txtUser.Name = "txtUser"
        Me.txtTrackableNumber.Name = "txtTrackableNumber"
        Me.txtProduct.Name = "txtProduct"
        Me.txtPhoneNo21.Name = "txtPhoneNo21"
        Me.txtCustomer21.Name = "txtCustomer21"
        Me.btnSearch21.Name = "btnSearch21"
        Me.btnSearch21.Text = "Search"
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateTo22.Name = "dtpDateTo22"
        Me.dtpDateFrom22.Name = "dtpDateFrom22"
        Me.btnSearch22.Name = "btnSearch22"
        Me.btnSearch22.Text = "Search"
        Me.btnUser22.Name = "btnUser22"
        Me.btnUser22.Text = "User"
        Me.txtUser22.Name = "txtUser22"
        Me.txtTrackableNo22.Name = "txtTrackableNo22"
        Me.txtProduct22.Name = "txtProduct22"
        Me.txtPhoneNo22.Name = "txtPhoneNo22"
        Me.txtCustomer22.Name = "txtCustomer22"
        Me.txtDefectRef22.Name = "txtDefectRef22"
        Me.Label103.Name = "Label103"
        Me.Label103.Text = "Defect ref:"
        Me.Label104.Name = "Label104"
        Me.Label104.Text = "Defect ref:"
        Me.Label105.Name = "Label105"
        Me.Label105.Text = "Defect ref:"
        Me.Label106.Name = "Label106"
        Me.Label106.Text = "Defect ref:"
        Me.Label107.Name = "Label107"
        Me.Label107.Text = "Defect ref:"
        Me.Label108.Name = "Label108"
        Me.Label108.Text = "Defect ref:"
        Me.Label109.Name = "Label109"
        Me.Label109.Text = "Defect ref:"
        Me.Label110.Name = "Label110"
        Me.Label110.Text = "Defect ref:"
        Me.rbInternal.Name = "rbInternal"
        Me.rbInternal.Text = "Internal"
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Text = "All"
        Me.btnSearch23.Name = "btnSearch23"
        Me.btnSearch23.Text = "Search"
        Me.btnUser23.Name = "btnUser23"
        Me.btnUser23.Text = "User"
        Me.txtUser23.Name = "txtUser23"
        Me.txtPhone23.Name = "txtPhone23"
        Me.txtCustomer23.Name = "txtCustomer23"
        Me.txtDefectRef23.Name = "txtDefectRef23"
        Me.Label111.Name = "Label111"
        Me.Label111.Text = "Supplier:"
        Me.Label112.Name = "Label112"
        Me.Label112.Text = "Supplier:"
        Me.Label113.Name = "Label113"
        Me.Label113.Text = "Supplier:"
        Me.Label114.Name = "Label114"
        Me.Label114.Text = "Supplier:"
        Me.rbSupplier.Name = "rbSupplier"
        Me.rbSupplier.Text = "Supplier"
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbInternal.Name = "cmbInternal"
        Me.dtpToDate23.Name = "dtpToDate23"
        Me.dtpFromDate23.Name = "dtpFromDate23"
        Me.Label116.Name = "Label116"
        Me.Label116.Text = "Trackable no repair inprogress:"
        Me.Label115.Name = "Label115"
        Me.Label115.Text = "Trackable no repair inprogress:"
        Me.dtpToDate24.Name = "dtpToDate24"
        Me.dtpFromDate24.Name = "dtpFromDate24"
        Me.btnUser24.Name = "btnUser24"
        Me.btnUser24.Text = "User"
        Me.txtUser24.Name = "txtUser24"
        Me.txtLoanPhoneProduct24.Name = "txtLoanPhoneProduct24"
        Me.txtPhoneNo24.Name = "txtPhoneNo24"
        Me.txtCustomer24.Name = "txtCustomer24"
        Me.txtDefectRef24.Name = "txtDefectRef24"
        Me.Label118.Name = "Label118"
        Me.Label118.Text = "Trackable no loan phone:"
        Me.Label119.Name = "Label119"
        Me.Label119.Text = "Trackable no loan phone:"
        Me.Label120.Name = "Label120"
        Me.Label120.Text = "Trackable no loan phone:"
        Me.Label121.Name = "Label121"
        Me.Label121.Text = "Trackable no loan phone:"
        Me.Label122.Name = "Label122"
        Me.Label122.Text = "Trackable no loan phone:"
        Me.Label123.Name = "Label123"
        Me.Label123.Text = "Trackable no loan phone:"
        Me.Label124.Name = "Label124"
        Me.Label124.Text = "Trackable no loan phone:"
        Me.btnSearch24.Name = "btnSearch24"
        Me.btnSearch24.Text = "Search"
        Me.btnSearch25.Name = "btnSearch25"
        Me.btnSearch25.Text = "Search"
        Me.dtpDateTo25.Name = "dtpDateTo25"
        Me.dtpDateFrom25.Name = "dtpDateFrom25"
        Me.btnUser25.Name = "btnUser25"
        Me.btnUser25.Text = "User"
        Me.txtUser25.Name = "txtUser25"
        Me.txtPhone25.Name = "txtPhone25"
        Me.txtCustomer25.Name = "txtCustomer25"
        Me.txtDefectRef25.Name = "txtDefectRef25"
        Me.Label125.Name = "Label125"
        Me.Label125.Text = "Trackable no def check out:"
        Me.Label117.Name = "Label117"
        Me.Label117.Text = "Trackable no loan phone:"
        Me.Label126.Name = "Label126"
        Me.Label126.Text = "Trackable no def check out:"
        Me.Label127.Name = "Label127"
        Me.Label127.Text = "Trackable no def check out:"
        Me.Label128.Name = "Label128"
        Me.Label128.Text = "Trackable no def check out:"
        Me.Label129.Name = "Label129"
        Me.Label129.Text = "Trackable no def check out:"
        Me.btnDefeitemReceiPendiMarkasReceived.Name = "btnDefeitemReceiPendiMarkasReceived"
        Me.btnDefeitemReceiPendiMarkasReceived.Text = "Mark as received"
        Me.btnDefeitemReceiPendiMarkasNotReceived.Name = "btnDefeitemReceiPendiMarkasNotReceived"
        Me.btnDefeitemReceiPendiMarkasNotReceived.Text = "Mark as not expected"
        Me.btnRepairItemInspectionPendingOpenDefectOrder.Name = "btnRepairItemInspectionPendingOpenDefectOrder"
        Me.btnRepairItemInspectionPendingOpenDefectOrder.Text = "Open defect order"
        Me.btnRepairInprogressOpenDefectOrder.Name = "btnRepairInprogressOpenDefectOrder"
        Me.btnRepairInprogressOpenDefectOrder.Text = "Open defect order"
        Me.btnLoanphonereturnpendingNotexpected.Name = "btnLoanphonereturnpendingNotexpected"
        Me.btnLoanphonereturnpendingNotexpected.Text = "Mark as not expected"
        Me.btnLoanphonereceivependingOpenDefectOrder.Name = "btnLoanphonereceivependingOpenDefectOrder"
        Me.btnLoanphonereceivependingOpenDefectOrder.Text = "Open defect order"
        Me.btnDefectItemcheckoutcheckout.Name = "btnDefectItemcheckoutcheckout"
        Me.btnDefectItemcheckoutcheckout.Text = "User"
        Me.btnDefectItemcheckoutOpenDefectorder.Name = "btnDefectItemcheckoutOpenDefectorder"
        Me.btnDefectItemcheckoutOpenDefectorder.Text = "Open defect order"
        Me.Panel3.Name = "Panel3"
        Me.dtpActivationDate.Name = "dtpActivationDate"
        Me.lblActivationDate.Name = "lblActivationDate"
        Me.lblActivationDate.Text = "Activation date"
        Me.btnReceivePendingOpenDefectOrder.Name = "btnReceivePendingOpenDefectOrder"
        Me.btnReceivePendingOpenDefectOrder.Text = "Open defect order"
        Me.pnlDealerApprovalSearch.Name = "pnlDealerApprovalSearch"
        Me.DTPTo.Name = "DTPTo"
        Me.DTPFrom.Name = "DTPFrom"
        Me.ButtonSearch26.Name = "ButtonSearch26"
        Me.ButtonSearch26.Text = "Search"
        Me.Label131.Name = "Label131"
        Me.Label131.Text = "Account manager:"
        Me.Label135.Name = "Label135"
        Me.Label135.Text = "Account manager:"
        Me.Label134.Name = "Label134"
        Me.Label134.Text = "Account manager:"
        Me.cmbAccountManager.Name = "cmbAccountManager"
        Me.pnlDealerApprovalButton.Name = "pnlDealerApprovalButton"
        Me.ButtonDealer1.Name = "ButtonDealer1"
        Me.ButtonDealer1.Text = "Open"
        Me.ButtonDealer2.Name = "ButtonDealer2"
        Me.ButtonDealer2.Text = "Approve"
        Me.ButtonDealer3.Name = "ButtonDealer3"
        Me.ButtonDealer3.Text = "Reject"
        Me.txtTrackableNoDefCheckOut.Name = "txtTrackableNoDefCheckOut"
        Me.lblTrackableNoDefCheckOut.Name = "lblTrackableNoDefCheckOut"
        Me.lblTrackableNoDefCheckOut.Text = "Trackable no def check out"
        Me.txtTrackableNoLoanPhone.Name = "txtTrackableNoLoanPhone"
        Me.lblTrackableNoLoanPhone.Name = "lblTrackableNoLoanPhone"
        Me.lblTrackableNoLoanPhone.Text = "Trackable no loan phone"
        Me.txtTrackableNoRepairInprogress.Name = "txtTrackableNoRepairInprogress"
        Me.lblNoRepairInprogress.Name = "lblNoRepairInprogress"
        Me.lblNoRepairInprogress.Text = "No repair inprogress"
        Me.lblDealerCategory.Name = "lblDealerCategory"
        Me.lblDealerCategory.Text = "Dealer category"
        Me.cmbDealerCategory.Name = "cmbDealerCategory"
        Me.lblDealerCategory2.Name = "lblDealerCategory2"
        Me.lblDealerCategory2.Text = "Dealer category"
        Me.cmbDealerCategory2.Name = "cmbDealerCategory2"
        Me.lblDealerCategory3.Name = "lblDealerCategory3"
        Me.lblDealerCategory3.Text = "Dealer category"
        Me.pnlInnerCenter.Name = "pnlInnerCenter"
        Me.dgvDetails.Name = "dgvDetails"
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlInnerBottom.Name = "pnlInnerBottom"
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Text = "Select all"
        Me.pnlInnerTop.Name = "pnlInnerTop"
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Combo box:"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Combo box:"
        Me.pnlTop.Name = "pnlTop"
        Me.ComboBox2.Name = "ComboBox2"
        Me.pnlLeft.Name = "pnlLeft"
        Me.GroupBox2.Name = "GroupBox2"
        Me.pnlBottom.Name = "pnlBottom"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.lvwState.Name = "lvwState"
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.pnlWarehousePickListPending.Name = "pnlWarehousePickListPending"
        Me.btnWarehouse_PickListPending_PrintPickLists.Name = "btnWarehouse_PickListPending_PrintPickLists"
        Me.btnWarehouse_PickListPending_PrintPickLists.Text = "Print pick lists"
        Me.pnlWarehouseDespatchPending.Name = "pnlWarehouseDespatchPending"
        Me.btnWarehouse_DespatchPending_ReprintPickLists.Name = "btnWarehouse_DespatchPending_ReprintPickLists"
        Me.btnWarehouse_DespatchPending_ReprintPickLists.Text = "Reprint pick lists"
        Me.btnWarehouse_DespatchPending_Despatch.Name = "btnWarehouse_DespatchPending_Despatch"
        Me.btnWarehouse_DespatchPending_Despatch.Text = "Despatch"
        Me.pnlAccountsFulfilmentInvoicePending.Name = "pnlAccountsFulfilmentInvoicePending"
        Me.btnAccounts_FulfilmentInvPending_Raise.Name = "btnAccounts_FulfilmentInvPending_Raise"
        Me.btnAccounts_FulfilmentInvPending_Raise.Text = "Raise"
        Me.btnWarehouse_PickListPending_UndoAllocatePickList.Name = "btnWarehouse_PickListPending_UndoAllocatePickList"
        Me.btnWarehouse_PickListPending_UndoAllocatePickList.Text = "Undo allocate pick list"
        Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Name = "btnWarehouse_DespatchPending_UndoAllocatePickLists"
        Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Text = "Undo allocate/pick list"
        Me.txtDeliveryRef.Name = "txtDeliveryRef"
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Supplier:"
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Supplier:"
        Me.cboSupplier.Name = "cboSupplier"
        Me.pnlPOAuthorisationPending.Name = "pnlPOAuthorisationPending"
        Me.dtp18To.Name = "dtp18To"
        Me.dtp18From.Name = "dtp18From"
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Supplier:"
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Supplier:"
        Me.cmb18Supplier.Name = "cmb18Supplier"
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Status:"
        Me.cmb18Status.Name = "cmb18Status"
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Poref:"
        Me.txt18PORef.Name = "txt18PORef"
        Me.btn18Search.Name = "btn18Search"
        Me.btn18Search.Text = "Search"
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Poref:"
        Me.pnlSupplierDeliveryPending.Name = "pnlSupplierDeliveryPending"
        Me.dtp19From.Name = "dtp19From"
        Me.dtp19To.Name = "dtp19To"
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Supplier:"
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Supplier:"
        Me.cmb19Supplier.Name = "cmb19Supplier"
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Status:"
        Me.cmb19Status.Name = "cmb19Status"
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Poref:"
        Me.txt19PORef.Name = "txt19PORef"
        Me.btn19Search.Name = "btn19Search"
        Me.btn19Search.Text = "Search"
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "From:"
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "From:"
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "From:"
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "From:"
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "From:"
        Me.dtp21From.Name = "dtp21From"
        Me.dtp21To.Name = "dtp21To"
        Me.cmb21Channel.Name = "cmb21Channel"
        Me.txt21Customer.Name = "txt21Customer"
        Me.cmb14Supplier.Name = "cmb14Supplier"
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "To:"
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "To:"
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "To:"
        Me.dtp20To.Name = "dtp20To"
        Me.dtp20From.Name = "dtp20From"
        Me.txt20Customer.Name = "txt20Customer"
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Soref:"
        Me.txt20SORef.Name = "txt20SORef"
        Me.pnlProofReviewPending.Name = "pnlProofReviewPending"
        Me.pnlDefectItemReceivePending.Name = "pnlDefectItemReceivePending"
        Me.pnlRepairItemInspectionPending.Name = "pnlRepairItemInspectionPending"
        Me.pnlRepairInProgress.Name = "pnlRepairInProgress"
        Me.pnlLoanPhoneReturnPending.Name = "pnlLoanPhoneReturnPending"
        Me.pnlDefectItemCheckout.Name = "pnlDefectItemCheckout"
        Me.lnkProofReviewAdvance.Name = "lnkProofReviewAdvance"
        Me.lnkProofReviewAdvance.Text = "Advanced"
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "Proof review quality:"
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "Proof review quality:"
        Me.pnlProofReviewPendingAdvance.Name = "pnlProofReviewPendingAdvance"
        Me.lnkProofReviewHideAdvance.Name = "lnkProofReviewHideAdvance"
        Me.lnkProofReviewHideAdvance.Text = "Hide advanced"
        Me.chkProofReviewShowInadequateProof.Name = "chkProofReviewShowInadequateProof"
        Me.chkProofReviewShowInadequateProof.Text = "Proof review show inadequate proof"
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "Proof review sale channel:"
        Me.cmbProofReviewSaleChannel.Name = "cmbProofReviewSaleChannel"
        Me.cmbProofReviewSalePerson.Name = "cmbProofReviewSalePerson"
        Me.cmbProofReviewSite.Name = "cmbProofReviewSite"
        Me.btn20Search.Name = "btn20Search"
        Me.btn20Search.Text = "Search"
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Proof review site:"
        Me.pnlCreditControlPending.Name = "pnlCreditControlPending"
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "Ccpsales order ref:"
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "Ccpsales order ref:"
        Me.txtCCPSalesOrderRef.Name = "txtCCPSalesOrderRef"
        Me.btnSearchCCP.Name = "btnSearchCCP"
        Me.btnSearchCCP.Text = "Search"
        Me.cmbCCPChannel.Name = "cmbCCPChannel"
        Me.txtCCPCustomer.Name = "txtCCPCustomer"
        Me.Label65.Name = "Label65"
        Me.Label65.Text = "Ccpcustomer:"
        Me.pnlCreditControlPending_bottom.Name = "pnlCreditControlPending_bottom"
        Me.btnSaleOrderCCP.Name = "btnSaleOrderCCP"
        Me.btnSaleOrderCCP.Text = "Sale order"
        Me.btnRejectCCP.Name = "btnRejectCCP"
        Me.btnRejectCCP.Text = "Reject"
        Me.btnCreditControlApprovedCCP.Name = "btnCreditControlApprovedCCP"
        Me.btnCreditControlApprovedCCP.Text = "Approve"
        Me.btnCompletePrintInvoices.Name = "btnCompletePrintInvoices"
        Me.btnCompletePrintInvoices.Text = "Complete print invoices"
        Me.btnRaisePrintInvoices.Name = "btnRaisePrintInvoices"
        Me.btnRaisePrintInvoices.Text = "Raise print invoices"
        Me.pnlDistributionInvoicePendingBottom.Name = "pnlDistributionInvoicePendingBottom"
        Me.btnDIPInvoice.Name = "btnDIPInvoice"
        Me.btnDIPInvoice.Text = "Invoice"
        Me.pnlDistributionInvoicePending.Name = "pnlDistributionInvoicePending"
        Me.lblDealerDIstributionInvoice.Name = "lblDealerDIstributionInvoice"
        Me.lblDealerDIstributionInvoice.Text = "Dealer distribution invoice"
        Me.lblCustOrDealer.Name = "lblCustOrDealer"
        Me.lblCustOrDealer.Text = "Cust or dealer"
        Me.btnDealerSearch.Name = "btnDealerSearch"
        Me.btnDealerSearch.Text = "Dealer search"
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "To:"
        Me.Label64.Name = "Label64"
        Me.Label64.Text = "To:"
        Me.dtp33To.Name = "dtp33To"
        Me.dtp33From.Name = "dtp33From"
        Me.Label66.Name = "Label66"
        Me.Label66.Text = "Despatch ref:"
        Me.txtDespatchRef.Name = "txtDespatchRef"
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "Sale ref:"
        Me.txtSaleRef.Name = "txtSaleRef"
        Me.btnSearchDIP.Name = "btnSearchDIP"
        Me.btnSearchDIP.Text = "Search"
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "Invoice type:"
        Me.cmbinvoiceType.Name = "cmbinvoiceType"
        Me.btnWarehouse_GRN.Name = "btnWarehouse_GRN"
        Me.btnWarehouse_GRN.Text = "GRN"
        Me.btnOrderValidate.Name = "btnOrderValidate"
        Me.btnOrderValidate.Text = "Order validate"
        Me.pnlOrderValidate.Name = "pnlOrderValidate"
        Me.pnlCallsWithOutAudioClips.Name = "pnlCallsWithOutAudioClips"
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "Dt call date to:"
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Dt call date to:"
        Me.dtCallDateTo.Name = "dtCallDateTo"
        Me.dtCallDateFrom.Name = "dtCallDateFrom"
        Me.btnSearchCallsWithoutAudios.Name = "btnSearchCallsWithoutAudios"
        Me.btnSearchCallsWithoutAudios.Text = "Search calls without audios"
        Me.pnlCallView.Name = "pnlCallView"
        Me.btnCallView.Name = "btnCallView"
        Me.btnCallView.Text = "Call view"
        Me.pnlIdentityCheck.Name = "pnlIdentityCheck"
        Me.btnIdentityCheck.Name = "btnIdentityCheck"
        Me.btnIdentityCheck.Text = "Identity check"
        Me.btnOrderValidateFail.Name = "btnOrderValidateFail"
        Me.btnOrderValidateFail.Text = "Order validate fail"
        Me.btnCancelOrder.Name = "btnCancelOrder"
        Me.btnCancelOrder.Text = "Cancel order"
        Me.cmbDealerCategory3.Name = "cmbDealerCategory3"
        Me.lblDealerCategory4.Name = "lblDealerCategory4"
        Me.lblDealerCategory4.Text = "Dealer category"
        Me.cmbDealerCategory4.Name = "cmbDealerCategory4"
        Me.pnlSaleOrderLayaway.Name = "pnlSaleOrderLayaway"
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Text = "Expiry"
        Me.cmbSite.Name = "cmbSite"
        Me.tblSite.Name = "tblSite"
        Me.tblSite.Text = "Site"
        Me.lblproduct.Name = "lblproduct"
        Me.lblproduct.Text = "Product"
        Me.txtProductCode.Name = "txtProductCode"
        Me.tblSaleDateTo.Name = "tblSaleDateTo"
        Me.tblSaleDateTo.Text = "Sale date"
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Text = "Date to"
        Me.dtpSaleDateTo.Name = "dtpSaleDateTo"
        Me.dtpSaleDateFrom.Name = "dtpSaleDateFrom"
        Me.lblOrderRef.Name = "lblOrderRef"
        Me.lblOrderRef.Text = "Order ref"
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Text = "Employee"
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.txtSaleOrder.Name = "txtSaleOrder"
        Me.btnLayawaysearch.Name = "btnLayawaysearch"
        Me.btnLayawaysearch.Text = "Search"
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Text = "Customer"
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.Label130.Name = "Label130"
        Me.Label130.Text = "Trackable no:"
        Me.TxtTrackableNo.Name = "TxtTrackableNo"
        Me.rbInstore.Name = "rbInstore"
        Me.rbInstore.Text = "Instore"
        Me.rbWithCustomer.Name = "rbWithCustomer"
        Me.rbWithCustomer.Text = "With customer"
        Me.pnlLayawaySaleButton.Name = "pnlLayawaySaleButton"
        Me.btnRetriveLayaway.Name = "btnRetriveLayaway"
        Me.btnRetriveLayaway.Text = "Retrive layaway"
        Me.btnCancelLayaway.Name = "btnCancelLayaway"
        Me.btnCancelLayaway.Text = "Cancel layaway"
        Me.rbAllLoc.Name = "rbAllLoc"
        Me.rbAllLoc.Text = "All loc"
        Me.Label132.Name = "Label132"
        Me.Label132.Text = "Contract:"
        Me.cmbContract.Name = "cmbContract"
        Me.Label133.Name = "Label133"
        Me.Label133.Text = "Contract:"
        Me.FlowLayoutPanel1.BringToFront()
        Me.dgvDetails.BringToFront()
        Me.pnlInnerCenter.BringToFront()
        Me.lvwState.BringToFront()
        Me.pnlCenter.BringToFront()
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmManager"
        Me.Text = "Manager"
        Me.ResumeLayout(False)
    End Sub
End Class
