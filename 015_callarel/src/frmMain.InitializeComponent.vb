Option Compare Text
' The main window's controls and layout. The designer file of frmMain holds only the control
' declarations (frmMain.Designer.vb and its pieces); this builds them: the left navigation bar
' (NaviBarButtonLeft) with a band per area and its buttons in flow panels (grouped under NaviGroups
' in Sales, Customer Service and Setup), the right bar (NaviBarRight: alerts, tasks, messages),
' the header with the shift buttons, the key indicators and dashboard in the middle, the status bar.
' A button's SecurityFunctionID is the user right frmMain checks before showing it: the first commit
' holds no table of these IDs beyond marketing (164), defect management (323) and management (127),
' so the others are numbered here from 2001, apart from the IDs the screens use as plain numbers.
Partial Public Class frmMain
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NaviBarRight = New Guifreaks.NavigationBar.NaviBar()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClockIn = New Calritro.View.Common.CustomButton()
        Me.btnClockOut = New Calritro.View.Common.CustomButton()
        Me.btnLateAbsent = New Calritro.View.Common.CustomButton()
        Me.btnRefreshSalesData = New Calritro.View.Common.CustomButton()
        Me.btnShift = New Calritro.View.Common.CustomButton()
        Me.btnSignOut = New Calritro.View.Common.CustomButton()
        Me.btnLock = New Calritro.View.Common.CustomButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.picCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.sbMain = New System.Windows.Forms.StatusBar()
        Me.pnlSite = New System.Windows.Forms.StatusBarPanel()
        Me.pnlWorkstation = New System.Windows.Forms.StatusBarPanel()
        Me.pnlLogedInUser = New System.Windows.Forms.StatusBarPanel()
        Me.pnlTime = New System.Windows.Forms.StatusBarPanel()
        Me.pnlVersion = New System.Windows.Forms.StatusBarPanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.NaviBandAlerts = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBarButtonLeft = New Guifreaks.NavigationBar.NaviBar()
        Me.NaviBandRecent = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandTasks = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandMessages = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandSales = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandWarehouse = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandCustomerService = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandMarketing = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandAccounts = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandSetup = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandManagement = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandWeb = New Guifreaks.NavigationBar.NaviBand()
        Me.NaviBandSearch = New Guifreaks.NavigationBar.NaviBand()
        Me.flpWarehouse_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPurchase = New Calritro.View.Common.CustomButton()
        Me.btnGeneratePO = New Calritro.View.Common.CustomButton()
        Me.btnReceive = New Calritro.View.Common.CustomButton()
        Me.btnSupplierReturn = New Calritro.View.Common.CustomButton()
        Me.btnSupplierDespatch = New Calritro.View.Common.CustomButton()
        Me.btnDespatch = New Calritro.View.Common.CustomButton()
        Me.btnConsumerReturn = New Calritro.View.Common.CustomButton()
        Me.btnRetailConsumerReturn = New Calritro.View.Common.CustomButton()
        Me.btnDealerReturn = New Calritro.View.Common.CustomButton()
        Me.btnDealerReturnReceive = New Calritro.View.Common.CustomButton()
        Me.btnStockTracker = New Calritro.View.Common.CustomButton()
        Me.btnStockTransfer = New Calritro.View.Common.CustomButton()
        Me.btnDespatchOLD = New Calritro.View.Common.CustomButton()
        Me.btnHOReturn = New Calritro.View.Common.CustomButton()
        Me.btnHOReturnReceive = New Calritro.View.Common.CustomButton()
        Me.btnStockInternalTransfer = New Calritro.View.Common.CustomButton()
        Me.btnStockDiscrepancy = New Calritro.View.Common.CustomButton()
        Me.btnDiscrepancyOverview = New Calritro.View.Common.CustomButton()
        Me.btnStockTake = New Calritro.View.Common.CustomButton()
        Me.btnImportDespatchDetails = New Calritro.View.Common.CustomButton()
        Me.btnStockInventory = New Calritro.View.Common.CustomButton()
        Me.btnStockForcast = New Calritro.View.Common.CustomButton()
        Me.btnDealerReturnNew = New Calritro.View.Common.CustomButton()
        Me.btnStockMove = New Calritro.View.Common.CustomButton()
        Me.btnExportDespatchDetails = New Calritro.View.Common.CustomButton()
        Me.btnStockTakeRequest = New Calritro.View.Common.CustomButton()
        Me.btnBlindStockTake = New Calritro.View.Common.CustomButton()
        Me.btnTrackItems = New Calritro.View.Common.CustomButton()
        Me.btnImportFulfilmenDespatchOrder = New Calritro.View.Common.CustomButton()
        Me.btnBatchPOExport = New Calritro.View.Common.CustomButton()
        Me.NG_CustomerService_Customer = New Guifreaks.NavigationBar.NaviGroup()
        Me.NG_CustomerService_LeadNOthers = New Guifreaks.NavigationBar.NaviGroup()
        Me.NG_CustomerService_Connection = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpCustomerService_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpCustomerService_1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDealer = New Calritro.View.Common.CustomButton()
        Me.btnCustomer = New Calritro.View.Common.CustomButton()
        Me.btnCustomerCorporate = New Calritro.View.Common.CustomButton()
        Me.btnDealerConnectionManually = New Calritro.View.Common.CustomButton()
        Me.btnConnectionReturn = New Calritro.View.Common.CustomButton()
        Me.btnAddRemoveComponents = New Calritro.View.Common.CustomButton()
        Me.btnConnectionView = New Calritro.View.Common.CustomButton()
        Me.flpCustomerService_2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbtnLead = New Calritro.View.Common.CustomButton()
        Me.btnCusReciveCall = New Calritro.View.Common.CustomButton()
        Me.btnMakeCall = New Calritro.View.Common.CustomButton()
        Me.btnViewTasks = New Calritro.View.Common.CustomButton()
        Me.btnSuspectedDuplicateView = New Calritro.View.Common.CustomButton()
        Me.flpMarketing_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnMarketingCampaigns = New Calritro.View.Common.CustomButton()
        Me.btnProcessCampaigns = New Calritro.View.Common.CustomButton()
        Me.btnCampaignProspect = New Calritro.View.Common.CustomButton()
        Me.btnPreSalePipeLine = New Calritro.View.Common.CustomButton()
        Me.btnProspectFilter = New Calritro.View.Common.CustomButton()
        Me.btnProspectMaintenancePlan = New Calritro.View.Common.CustomButton()
        Me.btnCallPerformance = New Calritro.View.Common.CustomButton()
        Me.flpAccounts_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCustomerAccount = New Calritro.View.Common.CustomButton()
        Me.btnContra = New Calritro.View.Common.CustomButton()
        Me.btnTxtInv = New Calritro.View.Common.CustomButton()
        Me.btnSelfBill = New Calritro.View.Common.CustomButton()
        Me.btnSelfBillSettle = New Calritro.View.Common.CustomButton()
        Me.btnDealerPayment = New Calritro.View.Common.CustomButton()
        Me.btnConnectionExport = New Calritro.View.Common.CustomButton()
        Me.btnConnectionImport = New Calritro.View.Common.CustomButton()
        Me.btnCommissionReconciliation = New Calritro.View.Common.CustomButton()
        Me.btnAutomatedComReconciliation = New Calritro.View.Common.CustomButton()
        Me.btnResolveDisputes = New Calritro.View.Common.CustomButton()
        Me.btnDisputeReport = New Calritro.View.Common.CustomButton()
        Me.btnCommissionDescrepencyReport = New Calritro.View.Common.CustomButton()
        Me.btnCashBack = New Calritro.View.Common.CustomButton()
        Me.btnCashBackClaimbySaleOrder = New Calritro.View.Common.CustomButton()
        Me.btnBanking = New Calritro.View.Common.CustomButton()
        Me.btnAccStatement = New Calritro.View.Common.CustomButton()
        Me.btnSupplierCreditNote = New Calritro.View.Common.CustomButton()
        Me.btnSalePipeline = New Calritro.View.Common.CustomButton()
        Me.btnNetworkVolBonusCal = New Calritro.View.Common.CustomButton()
        Me.btnVolumeBonusCalculate = New Calritro.View.Common.CustomButton()
        Me.btnDebtorReport = New Calritro.View.Common.CustomButton()
        Me.btnPriceProtectionReport = New Calritro.View.Common.CustomButton()
        Me.btnCommissionClaim = New Calritro.View.Common.CustomButton()
        Me.btnExtensiveConnecitonReport = New Calritro.View.Common.CustomButton()
        Me.btnEmployeePerformance = New Calritro.View.Common.CustomButton()
        Me.btnCashBackExport = New Calritro.View.Common.CustomButton()
        Me.btnInsuranceReview = New Calritro.View.Common.CustomButton()
        Me.btnInvoiceReport = New Calritro.View.Common.CustomButton()
        Me.btnUpfrontSubsidyClaimReport = New Calritro.View.Common.CustomButton()
        Me.btnReportWebAddress = New Calritro.View.Common.CustomButton()
        Me.btnCustomerCashBack = New Calritro.View.Common.CustomButton()
        Me.cbtnReceivedPaymentBatch = New Calritro.View.Common.CustomButton()
        Me.btnSalesAndConnectionSummary = New Calritro.View.Common.CustomButton()
        Me.btnProductCommissionSetup = New Calritro.View.Common.CustomButton()
        Me.btTariffCommissionSetup = New Calritro.View.Common.CustomButton()
        Me.cbtnGPByTariffCategoryReport = New Calritro.View.Common.CustomButton()
        Me.btnStaffCommissionSummeryReport = New Calritro.View.Common.CustomButton()
        Me.btnStaffCommissionEmployeeDetailReport = New Calritro.View.Common.CustomButton()
        Me.btnSelfbillSearch = New Calritro.View.Common.CustomButton()
        Me.btnUsers = New Calritro.View.Common.CustomButton()
        Me.btnEmployeeCategory = New Calritro.View.Common.CustomButton()
        Me.btnUserGroup = New Calritro.View.Common.CustomButton()
        Me.btnChangePassword = New Calritro.View.Common.CustomButton()
        Me.btnProduct = New Calritro.View.Common.CustomButton()
        Me.btnDepartment = New Calritro.View.Common.CustomButton()
        Me.btnProductCategory = New Calritro.View.Common.CustomButton()
        Me.btnTariff = New Calritro.View.Common.CustomButton()
        Me.btnProductPrice = New Calritro.View.Common.CustomButton()
        Me.btnProductMatrix = New Calritro.View.Common.CustomButton()
        Me.btnProductDownload = New Calritro.View.Common.CustomButton()
        Me.btnSupplier = New Calritro.View.Common.CustomButton()
        Me.btnManufacturer = New Calritro.View.Common.CustomButton()
        Me.btnDealerSource = New Calritro.View.Common.CustomButton()
        Me.btnCustomerSource = New Calritro.View.Common.CustomButton()
        Me.btnCustomerCategory = New Calritro.View.Common.CustomButton()
        Me.btnDealerCategory = New Calritro.View.Common.CustomButton()
        Me.btnCampaign = New Calritro.View.Common.CustomButton()
        Me.btnConnectionImportConfig = New Calritro.View.Common.CustomButton()
        Me.btnImportProduct = New Calritro.View.Common.CustomButton()
        Me.btnLeadSource = New Calritro.View.Common.CustomButton()
        Me.btnCampaignCategory = New Calritro.View.Common.CustomButton()
        Me.cbtnCamGrp = New Calritro.View.Common.CustomButton()
        Me.btnCallResult = New Calritro.View.Common.CustomButton()
        Me.btnProductStockLevels = New Calritro.View.Common.CustomButton()
        Me.btnCustomerDeliveryStatus = New Calritro.View.Common.CustomButton()
        Me.btnAddressImport = New Calritro.View.Common.CustomButton()
        Me.btnExportRequests = New Calritro.View.Common.CustomButton()
        Me.btnDataExport = New Calritro.View.Common.CustomButton()
        Me.NG_Setup_UserManagement = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Setup_CustomerNLead = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Setup_Product = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Setup_ImportNExport = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpRecent_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Setup_Campaign = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Setup_Other = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSystem = New Calritro.View.Common.CustomButton()
        Me.btnDailySchedule = New Calritro.View.Common.CustomButton()
        Me.btnBinBulk = New Calritro.View.Common.CustomButton()
        Me.btnProofCategory = New Calritro.View.Common.CustomButton()
        Me.csBtnPriceProtectSetup = New Calritro.View.Common.CustomButton()
        Me.btnCompanyInformation = New Calritro.View.Common.CustomButton()
        Me.btnTarget = New Calritro.View.Common.CustomButton()
        Me.btnReplenishingFormula = New Calritro.View.Common.CustomButton()
        Me.btnDeliveryMethod = New Calritro.View.Common.CustomButton()
        Me.btnAccountcodeSetup = New Calritro.View.Common.CustomButton()
        Me.btnVolumeBonusMatrix = New Calritro.View.Common.CustomButton()
        Me.btnAccelerator = New Calritro.View.Common.CustomButton()
        Me.btnNetwork = New Calritro.View.Common.CustomButton()
        Me.btnSaleSource = New Calritro.View.Common.CustomButton()
        Me.btnActivityType = New Calritro.View.Common.CustomButton()
        Me.btnChangeNetworkPasswordRequest = New Calritro.View.Common.CustomButton()
        Me.btnChangeNetworkPassword = New Calritro.View.Common.CustomButton()
        Me.btnPaymentTerms = New Calritro.View.Common.CustomButton()
        Me.btnAdjustmentCategory = New Calritro.View.Common.CustomButton()
        Me.btnSuspendedReason = New Calritro.View.Common.CustomButton()
        Me.btnURUProfileRuleSetup = New Calritro.View.Common.CustomButton()
        Me.btnFulfilmentSaleRule = New Calritro.View.Common.CustomButton()
        Me.btnCompanyWorkflowSetup = New Calritro.View.Common.CustomButton()
        Me.btnMailMerge = New Calritro.View.Common.CustomButton()
        Me.btnExchangeRates = New Calritro.View.Common.CustomButton()
        Me.btnCurrencySetup = New Calritro.View.Common.CustomButton()
        Me.btnSite = New Calritro.View.Common.CustomButton()
        Me.btnDeal = New Calritro.View.Common.CustomButton()
        Me.pnlAlerts = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlAlertNoProof = New System.Windows.Forms.Panel()
        Me.lblNoProof = New System.Windows.Forms.Label()
        Me.picNoProof = New System.Windows.Forms.PictureBox()
        Me.pnlAlerStockAge = New System.Windows.Forms.Panel()
        Me.lblStockAge = New System.Windows.Forms.Label()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.pnlAlertCreditNote = New System.Windows.Forms.Panel()
        Me.lblPendingCN = New System.Windows.Forms.Label()
        Me.picPendingCN = New System.Windows.Forms.PictureBox()
        Me.pnlAlertPendingCalls = New System.Windows.Forms.Panel()
        Me.lblPendingCalls = New System.Windows.Forms.Label()
        Me.pctPendingCalls = New System.Windows.Forms.PictureBox()
        Me.pnlAlertSupplierReturn = New System.Windows.Forms.Panel()
        Me.lblPendingSR = New System.Windows.Forms.Label()
        Me.picPendingSR = New System.Windows.Forms.PictureBox()
        Me.pnlUnAllocated = New System.Windows.Forms.Panel()
        Me.lblUnAllocated = New System.Windows.Forms.Label()
        Me.pctUnAllocated = New System.Windows.Forms.PictureBox()
        Me.pnlStockTake = New System.Windows.Forms.Panel()
        Me.lblStockTake = New System.Windows.Forms.Label()
        Me.pctStockTake = New System.Windows.Forms.PictureBox()
        Me.tmrCheckIdleTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThreadStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBanking = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMemoryTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgMainMenu32 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgCurrentActivity = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrAutoRefreshKeyIndictor = New System.Windows.Forms.Timer(Me.components)
        Me.lblMemoryMsg = New System.Windows.Forms.Label()
        Me.pnlMessageNew_More = New System.Windows.Forms.Panel()
        Me.lnkMessage_More = New System.Windows.Forms.LinkLabel()
        Me.btnMessageNewRefresh = New Calritro.View.Common.CustomButton()
        Me.btnTaskNewRefresh = New Calritro.View.Common.CustomButton()
        Me.btnManager = New Calritro.View.Common.CustomButton()
        Me.flpSearch_Box = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpSearch_Results = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSearchControls = New System.Windows.Forms.Button()
        Me.txtSearchControls = New System.Windows.Forms.TextBox()
        Me.bgwMessageNew = New ExtendedBackgroundWorker()
        Me.BackgroundWorker1 = New ExtendedBackgroundWorker()
        Me.BackgroundWorker2 = New ExtendedBackgroundWorker()
        Me.ExtendedBackgroundWorker2 = New ExtendedBackgroundWorker()
        Me.bgwSetBusinessServiceURLs = New ExtendedBackgroundWorker()
        Me.bgwAlerts = New ExtendedBackgroundWorker()
        Me.BackgroundWorker4 = New ExtendedBackgroundWorker()
        Me.bgwCheckIdleTime = New ExtendedBackgroundWorker()
        Me.BackgroundWorker3 = New ExtendedBackgroundWorker()
        Me.flpManagement_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpWeb_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.flpTasks = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlTaskNew_more = New System.Windows.Forms.Panel()
        Me.lnkTask_More = New System.Windows.Forms.LinkLabel()
        Me.flpMessages = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnMessageFind = New Calritro.View.Common.CustomButton()
        Me.btnMessageCompose = New Calritro.View.Common.CustomButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnAlertRefresh = New Calritro.View.Common.CustomButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnCommissionStatement = New Calritro.View.Common.CustomButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCustomizableInvoiceTemplate = New Calritro.View.Common.CustomButton()
        Me.btnHandsetTariffRestriction = New Calritro.View.Common.CustomButton()
        Me.btnBoxLabelPrint = New Calritro.View.Common.CustomButton()
        Me.btnScreenConfiguration = New Calritro.View.Common.CustomButton()
        Me.NG_Sales_Retail = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnRetail = New Calritro.View.Common.CustomButton()
        Me.btnRetailDeal = New Calritro.View.Common.CustomButton()
        Me.btnRetailUpgradeEligibility = New Calritro.View.Common.CustomButton()
        Me.btnConnectionSale = New Calritro.View.Common.CustomButton()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlMiddleContainer = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.tbDashBoard = New Calritro.View.Common.CustomTabControl()
        Me.tpSite = New System.Windows.Forms.TabPage()
        Me.pnlDashBoardSite = New System.Windows.Forms.Panel()
        Me.dgvSite = New System.Windows.Forms.DataGridView()
        Me.tpEmployee = New System.Windows.Forms.TabPage()
        Me.pnlEmployee = New System.Windows.Forms.Panel()
        Me.dgvEmployee = New System.Windows.Forms.DataGridView()
        Me.pnlKeyIndicatorsContainer = New System.Windows.Forms.Panel()
        Me.btnKeyIndicatorsRefresh = New Calritro.View.Common.CustomButton()
        Me.pnlKeyIndicatorsLevel4 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLevel4Heading = New System.Windows.Forms.Label()
        Me.lnkLevel4SetupTarget = New System.Windows.Forms.LinkLabel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.lblLevel4MonthTarget = New System.Windows.Forms.Label()
        Me.lblLevel4MonthTargetGPachieved = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.lblLevel4DayTarget = New System.Windows.Forms.Label()
        Me.lblLevel4DayTargetGPachieved = New System.Windows.Forms.Label()
        Me.lblLevel4Month_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel4Month_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel4Month_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.lblLevel4Day_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel4Day_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel4Day_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.btnLevel4Month = New Calritro.View.Common.CustomButton()
        Me.btnLevel4Day = New Calritro.View.Common.CustomButton()
        Me.lblLevel4MonthTargetFixed = New System.Windows.Forms.Label()
        Me.picLevel4_Month = New System.Windows.Forms.PictureBox()
        Me.lblLevel4HeadingMonth = New System.Windows.Forms.Label()
        Me.picLevel4_Day = New System.Windows.Forms.PictureBox()
        Me.lblLevel4HeadingDay = New System.Windows.Forms.Label()
        Me.pnlKeyIndicatorsLevel1 = New System.Windows.Forms.Panel()
        Me.lnkLevel1SetupTarget = New System.Windows.Forms.LinkLabel()
        Me.pnlLevel1MonthGPTarget = New System.Windows.Forms.Panel()
        Me.lblLevel1MonthTarget = New System.Windows.Forms.Label()
        Me.lblLevel1MonthTargetGPachieved = New System.Windows.Forms.Label()
        Me.pnlLevel1DayGPTarget = New System.Windows.Forms.Panel()
        Me.lblLevel1DayTarget = New System.Windows.Forms.Label()
        Me.lblLevel1DayTargetGPachieved = New System.Windows.Forms.Label()
        Me.lblLevel1Month_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel1Month_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel1Month_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.lblLevel1Day_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel1Day_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel1Day_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnLevel1Month = New Calritro.View.Common.CustomButton()
        Me.btnLevel1Day = New Calritro.View.Common.CustomButton()
        Me.lblLevel1MonthTargetFixed = New System.Windows.Forms.Label()
        Me.picLevel1_Month = New System.Windows.Forms.PictureBox()
        Me.lblLevel1HeadingMonth = New System.Windows.Forms.Label()
        Me.picLevel1_Day = New System.Windows.Forms.PictureBox()
        Me.lblLevel1HeadingDay = New System.Windows.Forms.Label()
        Me.lblLevel1Heading = New System.Windows.Forms.Label()
        Me.pnlKeyIndicatorsLevel3 = New System.Windows.Forms.Panel()
        Me.lnkLevel3SetupTarget = New System.Windows.Forms.LinkLabel()
        Me.pnlLevel3MonthGPTarget = New System.Windows.Forms.Panel()
        Me.lblLevel3MonthTarget = New System.Windows.Forms.Label()
        Me.lblLevel3MonthTargetGPachieved = New System.Windows.Forms.Label()
        Me.pnlLevel3DayGPTarget = New System.Windows.Forms.Panel()
        Me.lblLevel3DayTarget = New System.Windows.Forms.Label()
        Me.lblLevel3DayTargetGPachieved = New System.Windows.Forms.Label()
        Me.lblLevel3Month_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel3Month_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel3Month_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.lblLevel3Day_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel3Day_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel3Day_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnLevel3Month = New Calritro.View.Common.CustomButton()
        Me.btnLevel3Day = New Calritro.View.Common.CustomButton()
        Me.lblLevel3MonthTargetFixed = New System.Windows.Forms.Label()
        Me.lblLevel3Heading = New System.Windows.Forms.Label()
        Me.picLevel3_Month = New System.Windows.Forms.PictureBox()
        Me.picLevel3_Day = New System.Windows.Forms.PictureBox()
        Me.lblLevel3HeadingMonth = New System.Windows.Forms.Label()
        Me.lblLevel3HeadingDay = New System.Windows.Forms.Label()
        Me.pnlKeyIndicatorsLevel2 = New System.Windows.Forms.Panel()
        Me.lnkLevel2SetupTarget = New System.Windows.Forms.LinkLabel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.lblLevel2MonthTarget = New System.Windows.Forms.Label()
        Me.lblLevel2MonthTargetGPachieved = New System.Windows.Forms.Label()
        Me.pnlLevel2DayGPTarget = New System.Windows.Forms.Panel()
        Me.lblLevel2DayTarget = New System.Windows.Forms.Label()
        Me.lblLevel2DayTargetGPachieved = New System.Windows.Forms.Label()
        Me.lblLevel2Month_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel2Month_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel2Month_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.lblLevel2Day_TopSalePersonGP = New System.Windows.Forms.Label()
        Me.lblLevel2Day_TopSalePersonName = New System.Windows.Forms.Label()
        Me.picLevel2Day_TopSalePerson = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnLevel2Month = New Calritro.View.Common.CustomButton()
        Me.btnLevel2Day = New Calritro.View.Common.CustomButton()
        Me.lblLevel2MonthTargetFixed = New System.Windows.Forms.Label()
        Me.picLevel2_Month = New System.Windows.Forms.PictureBox()
        Me.lblLevel2HeadingMonth = New System.Windows.Forms.Label()
        Me.picLevel2_Day = New System.Windows.Forms.PictureBox()
        Me.lblLevel2HeadingDay = New System.Windows.Forms.Label()
        Me.lblLevel2Heading = New System.Windows.Forms.Label()
        Me.pnlLevel1TA = New System.Windows.Forms.Panel()
        Me.pnlLevel3TA = New System.Windows.Forms.Panel()
        Me.pnlLevel4TA = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.NG_Sales_Fulfilment = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.NG_Sales_B2B = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnB2B = New Calritro.View.Common.CustomButton()
        Me.NG_Sales_CallCenter = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCallCentre = New Calritro.View.Common.CustomButton()
        Me.NG_Sales_Distribution = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDistribution = New Calritro.View.Common.CustomButton()
        Me.btnFulFilSales = New Calritro.View.Common.CustomButton()
        Me.NG_Sales_Other = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnExternalCallCentre = New Calritro.View.Common.CustomButton()
        Me.btnDeals = New Calritro.View.Common.CustomButton()
        Me.btnSaleReprint = New Calritro.View.Common.CustomButton()
        Me.btnPettyCash = New Calritro.View.Common.CustomButton()
        Me.btnSaleSearch = New Calritro.View.Common.CustomButton()
        Me.btnCancelOrders = New Calritro.View.Common.CustomButton()
        Me.btnIISales = New Calritro.View.Common.CustomButton()
        Me.btnInvoiceSearch = New Calritro.View.Common.CustomButton()
        Me.btnShiftSearch = New Calritro.View.Common.CustomButton()
        Me.NG_Sales_Internet = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSales_5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnInternet = New Calritro.View.Common.CustomButton()
        Me.btnSaleFulfillment = New Calritro.View.Common.CustomButton()
        Me.btnSaleFulfillmentRetail = New Calritro.View.Common.CustomButton()
        Me.btnContactCategory = New Calritro.View.Common.CustomButton()
        Me.NotifyAlerts = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.btnTrackableFormats = New Calritro.View.Common.CustomButton()
        Me.btnImportExportTemplates = New Calritro.View.Common.CustomButton()
        Me.btnQuicklinkSetup = New Calritro.View.Common.CustomButton()
        Me.btnProfile = New Calritro.View.Common.CustomButton()
        Me.btnCustomerKitFundAdjustment = New Calritro.View.Common.CustomButton()
        Me.NG_Setup_PriceBook = New Guifreaks.NavigationBar.NaviGroup()
        Me.flpSetup_6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPriceBookCategorySetup = New Calritro.View.Common.CustomButton()
        Me.btnDealerPriceBookCategory = New Calritro.View.Common.CustomButton()
        Me.btnPriceBookSetup = New Calritro.View.Common.CustomButton()
        Me.NaviBandRepair = New Guifreaks.NavigationBar.NaviBand()
        Me.flpDefectManagment = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbtnRepairOrder = New Calritro.View.Common.CustomButton()
        Me.btnExportFileConfiguration = New Calritro.View.Common.CustomButton()
        Me.btnApplicationPriceBookCategory = New Calritro.View.Common.CustomButton()
        Me.btnDealerSellingPriceBookCategory = New Calritro.View.Common.CustomButton()
        Me.btnSellingPriceBookSetup = New Calritro.View.Common.CustomButton()
        Me.btnPettyCashAdd = New Calritro.View.Common.CustomButton()
        Me.btnWebReports = New Calritro.View.Common.CustomButton()
        Me.btnWebApps = New Calritro.View.Common.CustomButton()
        Me.btnOpenTill = New Calritro.View.Common.CustomButton()
        Me.btnCreditResults = New Calritro.View.Common.CustomButton()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.btnWorkStation = New Calritro.View.Common.CustomButton()
        Me.pnlLevel1MonthGPTarget.SuspendLayout()
        Me.pnlLevel1DayGPTarget.SuspendLayout()
        Me.pnlKeyIndicatorsLevel1.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.pnlLevel2DayGPTarget.SuspendLayout()
        Me.pnlKeyIndicatorsLevel2.SuspendLayout()
        Me.pnlLevel3MonthGPTarget.SuspendLayout()
        Me.pnlLevel3DayGPTarget.SuspendLayout()
        Me.pnlKeyIndicatorsLevel3.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.pnlKeyIndicatorsLevel4.SuspendLayout()
        Me.pnlKeyIndicatorsContainer.SuspendLayout()
        Me.tpSite.SuspendLayout()
        Me.pnlDashBoardSite.SuspendLayout()
        Me.tpEmployee.SuspendLayout()
        Me.pnlEmployee.SuspendLayout()
        Me.tbDashBoard.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlMiddleContainer.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.sbMain.SuspendLayout()
        Me.NaviBarButtonLeft.SuspendLayout()
        Me.NaviBarRight.SuspendLayout()
        Me.NG_Sales_Other.SuspendLayout()
        Me.NG_Sales_Internet.SuspendLayout()
        Me.NG_Sales_Fulfilment.SuspendLayout()
        Me.NG_Sales_B2B.SuspendLayout()
        Me.NG_Sales_CallCenter.SuspendLayout()
        Me.NG_Sales_Distribution.SuspendLayout()
        Me.NG_Sales_Retail.SuspendLayout()
        Me.NG_CustomerService_LeadNOthers.SuspendLayout()
        Me.NG_CustomerService_Connection.SuspendLayout()
        Me.NG_CustomerService_Customer.SuspendLayout()
        Me.NG_Setup_PriceBook.SuspendLayout()
        Me.NG_Setup_Other.SuspendLayout()
        Me.NG_Setup_Campaign.SuspendLayout()
        Me.NG_Setup_ImportNExport.SuspendLayout()
        Me.NG_Setup_CustomerNLead.SuspendLayout()
        Me.NG_Setup_Product.SuspendLayout()
        Me.NG_Setup_UserManagement.SuspendLayout()
        Me.pnlAlerts.SuspendLayout()
        Me.pnlAlertNoProof.SuspendLayout()
        Me.pnlAlerStockAge.SuspendLayout()
        Me.pnlAlertCreditNote.SuspendLayout()
        Me.pnlAlertPendingCalls.SuspendLayout()
        Me.pnlAlertSupplierReturn.SuspendLayout()
        Me.pnlUnAllocated.SuspendLayout()
        Me.pnlStockTake.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlTaskNew_more.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMessageNew_More.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.flpSales_0.SuspendLayout()
        Me.flpSales_1.SuspendLayout()
        Me.flpSales_2.SuspendLayout()
        Me.flpSales_3.SuspendLayout()
        Me.flpSales_4.SuspendLayout()
        Me.flpSales_5.SuspendLayout()
        Me.flpSales_6.SuspendLayout()
        Me.flpWarehouse_0.SuspendLayout()
        Me.flpCustomerService_0.SuspendLayout()
        Me.flpCustomerService_1.SuspendLayout()
        Me.flpCustomerService_2.SuspendLayout()
        Me.flpMarketing_0.SuspendLayout()
        Me.flpAccounts_0.SuspendLayout()
        Me.flpSetup_0.SuspendLayout()
        Me.flpSetup_1.SuspendLayout()
        Me.flpSetup_2.SuspendLayout()
        Me.flpSetup_3.SuspendLayout()
        Me.flpSetup_4.SuspendLayout()
        Me.flpSetup_5.SuspendLayout()
        Me.flpSetup_6.SuspendLayout()
        Me.flpDefectManagment.SuspendLayout()
        Me.flpManagement_0.SuspendLayout()
        Me.flpWeb_0.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.flpSearch_Box.SuspendLayout()
        Me.SuspendLayout()
        Me.NaviBarRight.Name = "NaviBarRight"
        Me.NaviBarRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.NaviBarRight.Width = 287
        Me.NaviBarRight.IsRightMenu = True
        Me.NaviBarRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.NaviBandAlerts, Me.NaviBandTasks, Me.NaviBandMessages})
        Me.Panel8.Name = "Panel8"
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Width = 700
        Me.Panel8.Controls.AddRange(New System.Windows.Forms.Control() {Me.FlowLayoutPanel1})
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClockIn, Me.btnClockOut, Me.btnLateAbsent, Me.btnShift, Me.btnOpenTill, Me.btnPettyCashAdd, Me.btnRefreshSalesData, Me.btnLock, Me.btnSignOut})
        Me.btnClockIn.Name = "btnClockIn"
        Me.btnClockIn.Text = "Clock In"
        Me.btnClockIn.Size = New System.Drawing.Size(90, 30)
        Me.btnClockIn.UseVisualStyleBackColor = True
        Me.btnClockIn.SecurityFunctionID = 2001
        Me.btnClockOut.Name = "btnClockOut"
        Me.btnClockOut.Text = "Clock Out"
        Me.btnClockOut.Size = New System.Drawing.Size(90, 30)
        Me.btnClockOut.UseVisualStyleBackColor = True
        Me.btnClockOut.SecurityFunctionID = 2002
        Me.btnLateAbsent.Name = "btnLateAbsent"
        Me.btnLateAbsent.Text = "Late Absent"
        Me.btnLateAbsent.Size = New System.Drawing.Size(90, 30)
        Me.btnLateAbsent.UseVisualStyleBackColor = True
        Me.btnLateAbsent.SecurityFunctionID = 2003
        Me.btnRefreshSalesData.Name = "btnRefreshSalesData"
        Me.btnRefreshSalesData.Text = "Refresh Sales Data"
        Me.btnRefreshSalesData.Size = New System.Drawing.Size(90, 30)
        Me.btnRefreshSalesData.UseVisualStyleBackColor = True
        Me.btnRefreshSalesData.SecurityFunctionID = 2004
        Me.btnShift.Name = "btnShift"
        Me.btnShift.Text = "Shift"
        Me.btnShift.Size = New System.Drawing.Size(90, 30)
        Me.btnShift.UseVisualStyleBackColor = True
        Me.btnShift.SecurityFunctionID = 2005
        Me.btnSignOut.Name = "btnSignOut"
        Me.btnSignOut.Text = "Sign Out"
        Me.btnSignOut.Size = New System.Drawing.Size(90, 30)
        Me.btnSignOut.UseVisualStyleBackColor = True
        Me.btnSignOut.SecurityFunctionID = 2006
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Text = "Lock"
        Me.btnLock.Size = New System.Drawing.Size(90, 30)
        Me.btnLock.UseVisualStyleBackColor = True
        Me.btnLock.SecurityFunctionID = 2007
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.Visible = False
        Me.Panel7.Name = "Panel7"
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblWelcome, Me.lblUserName})
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcome.Text = ""
        Me.lblWelcome.Location = New System.Drawing.Point(10, 15)
        Me.lblWelcome.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblWelcome.Text = "Welcome"
        Me.picCompanyLogo.Name = "picCompanyLogo"
        Me.picCompanyLogo.BackColor = System.Drawing.Color.Transparent
        Me.picCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCompanyLogo.Size = New System.Drawing.Size(24, 24)
        Me.picCompanyLogo.Dock = System.Windows.Forms.DockStyle.Left
        Me.picCompanyLogo.Width = 200
        Me.Panel2.Name = "Panel2"
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Height = 90
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel8, Me.Panel7, Me.picCompanyLogo, Me.PictureBox4})
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlSite, Me.pnlWorkstation, Me.pnlLogedInUser, Me.pnlTime, Me.pnlVersion})
        Me.sbMain.ShowPanels = True
        Me.sbMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbMain.Height = 24
        Me.pnlSite.Name = "pnlSite"
        Me.pnlSite.ToolTipText = "Site"
        Me.pnlSite.Width = 200
        Me.pnlWorkstation.Name = "pnlWorkstation"
        Me.pnlWorkstation.ToolTipText = "Workstation"
        Me.pnlWorkstation.Width = 200
        Me.pnlLogedInUser.Name = "pnlLogedInUser"
        Me.pnlLogedInUser.ToolTipText = "Loged In User"
        Me.pnlLogedInUser.Width = 200
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.ToolTipText = "Time"
        Me.pnlTime.Width = 300
        Me.pnlTime.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlVersion.Name = "pnlVersion"
        Me.pnlVersion.ToolTipText = "Version"
        Me.pnlVersion.Width = 200
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(740, 655)
        Me.ProgressBar1.Size = New System.Drawing.Size(268, 17)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.Visible = False
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Location = New System.Drawing.Point(3, 92)
        Me.pnlMain.Size = New System.Drawing.Size(1010, 555)
        Me.pnlMain.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMiddleContainer, Me.pnlRight, Me.NaviBarButtonLeft})
        Me.NaviBandAlerts.Name = "NaviBandAlerts"
        Me.NaviBandAlerts.Text = "Alerts"
        Me.NaviBandAlerts.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlAlerts, Me.Panel3})
        Me.NaviBarButtonLeft.Name = "NaviBarButtonLeft"
        Me.NaviBarButtonLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.NaviBarButtonLeft.Width = 287
        Me.NaviBarButtonLeft.Controls.AddRange(New System.Windows.Forms.Control() {Me.NaviBandSearch, Me.NaviBandRecent, Me.NaviBandSales, Me.NaviBandWarehouse, Me.NaviBandCustomerService, Me.NaviBandMarketing, Me.NaviBandRepair, Me.NaviBandAccounts, Me.NaviBandSetup, Me.NaviBandManagement, Me.NaviBandWeb})
        Me.NaviBandRecent.Name = "NaviBandRecent"
        Me.NaviBandRecent.Text = "Recent"
        Me.NaviBandRecent.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpRecent_0})
        Me.NaviBandTasks.Name = "NaviBandTasks"
        Me.NaviBandTasks.Text = "Tasks"
        Me.NaviBandTasks.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel5})
        Me.NaviBandMessages.Name = "NaviBandMessages"
        Me.NaviBandMessages.Text = "Messages"
        Me.NaviBandMessages.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel10, Me.Panel6})
        Me.NaviBandSales.Name = "NaviBandSales"
        Me.NaviBandSales.Text = "Sales"
        Me.NaviBandSales.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.NG_Sales_Other, Me.NG_Sales_Internet, Me.NG_Sales_Fulfilment, Me.NG_Sales_B2B, Me.NG_Sales_CallCenter, Me.NG_Sales_Distribution, Me.NG_Sales_Retail})
        Me.NaviBandWarehouse.Name = "NaviBandWarehouse"
        Me.NaviBandWarehouse.Text = "Warehouse"
        Me.NaviBandWarehouse.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpWarehouse_0})
        Me.NaviBandCustomerService.Name = "NaviBandCustomerService"
        Me.NaviBandCustomerService.Text = "Customer Service"
        Me.NaviBandCustomerService.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.NG_CustomerService_LeadNOthers, Me.NG_CustomerService_Connection, Me.NG_CustomerService_Customer})
        Me.NaviBandMarketing.Name = "NaviBandMarketing"
        Me.NaviBandMarketing.Text = "Marketing"
        Me.NaviBandMarketing.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpMarketing_0})
        Me.NaviBandAccounts.Name = "NaviBandAccounts"
        Me.NaviBandAccounts.Text = "Accounts"
        Me.NaviBandAccounts.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpAccounts_0})
        Me.NaviBandSetup.Name = "NaviBandSetup"
        Me.NaviBandSetup.Text = "Setup"
        Me.NaviBandSetup.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.NG_Setup_PriceBook, Me.NG_Setup_Other, Me.NG_Setup_Campaign, Me.NG_Setup_ImportNExport, Me.NG_Setup_CustomerNLead, Me.NG_Setup_Product, Me.NG_Setup_UserManagement})
        Me.NaviBandManagement.Name = "NaviBandManagement"
        Me.NaviBandManagement.Text = "Management"
        Me.NaviBandManagement.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpManagement_0})
        Me.NaviBandWeb.Name = "NaviBandWeb"
        Me.NaviBandWeb.Text = "Web"
        Me.NaviBandWeb.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpWeb_0})
        Me.NaviBandSearch.Name = "NaviBandSearch"
        Me.NaviBandSearch.Text = "Search"
        Me.NaviBandSearch.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSearch_Results, Me.flpSearch_Box})
        Me.flpWarehouse_0.Name = "flpWarehouse_0"
        Me.flpWarehouse_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpWarehouse_0.AutoScroll = True
        Me.flpWarehouse_0.BackColor = System.Drawing.Color.Transparent
        Me.flpWarehouse_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPurchase, Me.btnGeneratePO, Me.btnReceive, Me.btnSupplierReturn, Me.btnSupplierDespatch, Me.btnDespatch, Me.btnConsumerReturn, Me.btnRetailConsumerReturn, Me.btnDealerReturn, Me.btnDealerReturnReceive, Me.btnStockTracker, Me.btnStockTransfer, Me.btnDespatchOLD, Me.btnHOReturn, Me.btnHOReturnReceive, Me.btnStockInternalTransfer, Me.btnStockDiscrepancy, Me.btnDiscrepancyOverview, Me.btnStockTake, Me.btnImportDespatchDetails, Me.btnStockInventory, Me.btnStockForcast, Me.btnDealerReturnNew, Me.btnStockMove, Me.btnExportDespatchDetails, Me.btnStockTakeRequest, Me.btnBlindStockTake, Me.btnTrackItems, Me.btnImportFulfilmenDespatchOrder, Me.btnBatchPOExport, Me.btnBoxLabelPrint})
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Text = "Purchase"
        Me.btnPurchase.Size = New System.Drawing.Size(118, 42)
        Me.btnPurchase.UseVisualStyleBackColor = True
        Me.btnPurchase.SecurityFunctionID = 2008
        Me.btnGeneratePO.Name = "btnGeneratePO"
        Me.btnGeneratePO.Text = "Generate PO"
        Me.btnGeneratePO.Size = New System.Drawing.Size(118, 42)
        Me.btnGeneratePO.UseVisualStyleBackColor = True
        Me.btnGeneratePO.SecurityFunctionID = 2009
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Text = "Receive"
        Me.btnReceive.Size = New System.Drawing.Size(118, 42)
        Me.btnReceive.UseVisualStyleBackColor = True
        Me.btnReceive.SecurityFunctionID = 2010
        Me.btnSupplierReturn.Name = "btnSupplierReturn"
        Me.btnSupplierReturn.Text = "Supplier Return"
        Me.btnSupplierReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnSupplierReturn.UseVisualStyleBackColor = True
        Me.btnSupplierReturn.SecurityFunctionID = 2011
        Me.btnSupplierDespatch.Name = "btnSupplierDespatch"
        Me.btnSupplierDespatch.Text = "Supplier Despatch"
        Me.btnSupplierDespatch.Size = New System.Drawing.Size(118, 42)
        Me.btnSupplierDespatch.UseVisualStyleBackColor = True
        Me.btnSupplierDespatch.SecurityFunctionID = 2012
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Text = "Despatch"
        Me.btnDespatch.Size = New System.Drawing.Size(118, 42)
        Me.btnDespatch.UseVisualStyleBackColor = True
        Me.btnDespatch.SecurityFunctionID = 2013
        Me.btnConsumerReturn.Name = "btnConsumerReturn"
        Me.btnConsumerReturn.Text = "Consumer Return"
        Me.btnConsumerReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnConsumerReturn.UseVisualStyleBackColor = True
        Me.btnConsumerReturn.SecurityFunctionID = 2014
        Me.btnRetailConsumerReturn.Name = "btnRetailConsumerReturn"
        Me.btnRetailConsumerReturn.Text = "Retail Consumer Return"
        Me.btnRetailConsumerReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnRetailConsumerReturn.UseVisualStyleBackColor = True
        Me.btnRetailConsumerReturn.SecurityFunctionID = 2015
        Me.btnDealerReturn.Name = "btnDealerReturn"
        Me.btnDealerReturn.Text = "Dealer Return"
        Me.btnDealerReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerReturn.UseVisualStyleBackColor = True
        Me.btnDealerReturn.SecurityFunctionID = 2016
        Me.btnDealerReturnReceive.Name = "btnDealerReturnReceive"
        Me.btnDealerReturnReceive.Text = "Dealer Return Receive"
        Me.btnDealerReturnReceive.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerReturnReceive.UseVisualStyleBackColor = True
        Me.btnDealerReturnReceive.SecurityFunctionID = 2017
        Me.btnStockTracker.Name = "btnStockTracker"
        Me.btnStockTracker.Text = "Stock Tracker"
        Me.btnStockTracker.Size = New System.Drawing.Size(118, 42)
        Me.btnStockTracker.UseVisualStyleBackColor = True
        Me.btnStockTracker.SecurityFunctionID = 2018
        Me.btnStockTransfer.Name = "btnStockTransfer"
        Me.btnStockTransfer.Text = "Stock Transfer"
        Me.btnStockTransfer.Size = New System.Drawing.Size(118, 42)
        Me.btnStockTransfer.UseVisualStyleBackColor = True
        Me.btnStockTransfer.SecurityFunctionID = 2019
        Me.btnDespatchOLD.Name = "btnDespatchOLD"
        Me.btnDespatchOLD.Text = "Despatch OLD"
        Me.btnDespatchOLD.Size = New System.Drawing.Size(118, 42)
        Me.btnDespatchOLD.UseVisualStyleBackColor = True
        Me.btnDespatchOLD.SecurityFunctionID = 2020
        Me.btnHOReturn.Name = "btnHOReturn"
        Me.btnHOReturn.Text = "HO Return"
        Me.btnHOReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnHOReturn.UseVisualStyleBackColor = True
        Me.btnHOReturn.SecurityFunctionID = 2021
        Me.btnHOReturnReceive.Name = "btnHOReturnReceive"
        Me.btnHOReturnReceive.Text = "HO Return Receive"
        Me.btnHOReturnReceive.Size = New System.Drawing.Size(118, 42)
        Me.btnHOReturnReceive.UseVisualStyleBackColor = True
        Me.btnHOReturnReceive.SecurityFunctionID = 2022
        Me.btnStockInternalTransfer.Name = "btnStockInternalTransfer"
        Me.btnStockInternalTransfer.Text = "Stock Internal Transfer"
        Me.btnStockInternalTransfer.Size = New System.Drawing.Size(118, 42)
        Me.btnStockInternalTransfer.UseVisualStyleBackColor = True
        Me.btnStockInternalTransfer.SecurityFunctionID = 2023
        Me.btnStockDiscrepancy.Name = "btnStockDiscrepancy"
        Me.btnStockDiscrepancy.Text = "Stock Discrepancy"
        Me.btnStockDiscrepancy.Size = New System.Drawing.Size(118, 42)
        Me.btnStockDiscrepancy.UseVisualStyleBackColor = True
        Me.btnStockDiscrepancy.SecurityFunctionID = 2024
        Me.btnDiscrepancyOverview.Name = "btnDiscrepancyOverview"
        Me.btnDiscrepancyOverview.Text = "Discrepancy Overview"
        Me.btnDiscrepancyOverview.Size = New System.Drawing.Size(118, 42)
        Me.btnDiscrepancyOverview.UseVisualStyleBackColor = True
        Me.btnDiscrepancyOverview.SecurityFunctionID = 2025
        Me.btnStockTake.Name = "btnStockTake"
        Me.btnStockTake.Text = "Stock Take"
        Me.btnStockTake.Size = New System.Drawing.Size(118, 42)
        Me.btnStockTake.UseVisualStyleBackColor = True
        Me.btnStockTake.SecurityFunctionID = 2026
        Me.btnImportDespatchDetails.Name = "btnImportDespatchDetails"
        Me.btnImportDespatchDetails.Text = "Import Despatch Details"
        Me.btnImportDespatchDetails.Size = New System.Drawing.Size(118, 42)
        Me.btnImportDespatchDetails.UseVisualStyleBackColor = True
        Me.btnImportDespatchDetails.SecurityFunctionID = 2027
        Me.btnStockInventory.Name = "btnStockInventory"
        Me.btnStockInventory.Text = "Stock Inventory"
        Me.btnStockInventory.Size = New System.Drawing.Size(118, 42)
        Me.btnStockInventory.UseVisualStyleBackColor = True
        Me.btnStockInventory.SecurityFunctionID = 2028
        Me.btnStockForcast.Name = "btnStockForcast"
        Me.btnStockForcast.Text = "Stock Forcast"
        Me.btnStockForcast.Size = New System.Drawing.Size(118, 42)
        Me.btnStockForcast.UseVisualStyleBackColor = True
        Me.btnStockForcast.SecurityFunctionID = 2029
        Me.btnDealerReturnNew.Name = "btnDealerReturnNew"
        Me.btnDealerReturnNew.Text = "Dealer Return New"
        Me.btnDealerReturnNew.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerReturnNew.UseVisualStyleBackColor = True
        Me.btnDealerReturnNew.SecurityFunctionID = 2030
        Me.btnStockMove.Name = "btnStockMove"
        Me.btnStockMove.Text = "Stock Move"
        Me.btnStockMove.Size = New System.Drawing.Size(118, 42)
        Me.btnStockMove.UseVisualStyleBackColor = True
        Me.btnStockMove.SecurityFunctionID = 2031
        Me.btnExportDespatchDetails.Name = "btnExportDespatchDetails"
        Me.btnExportDespatchDetails.Text = "Export Despatch Details"
        Me.btnExportDespatchDetails.Size = New System.Drawing.Size(118, 42)
        Me.btnExportDespatchDetails.UseVisualStyleBackColor = True
        Me.btnExportDespatchDetails.SecurityFunctionID = 2032
        Me.btnStockTakeRequest.Name = "btnStockTakeRequest"
        Me.btnStockTakeRequest.Text = "Stock Take Request"
        Me.btnStockTakeRequest.Size = New System.Drawing.Size(118, 42)
        Me.btnStockTakeRequest.UseVisualStyleBackColor = True
        Me.btnStockTakeRequest.SecurityFunctionID = 2033
        Me.btnBlindStockTake.Name = "btnBlindStockTake"
        Me.btnBlindStockTake.Text = "Blind Stock Take"
        Me.btnBlindStockTake.Size = New System.Drawing.Size(118, 42)
        Me.btnBlindStockTake.UseVisualStyleBackColor = True
        Me.btnBlindStockTake.SecurityFunctionID = 2034
        Me.btnTrackItems.Name = "btnTrackItems"
        Me.btnTrackItems.Text = "Track Items"
        Me.btnTrackItems.Size = New System.Drawing.Size(118, 42)
        Me.btnTrackItems.UseVisualStyleBackColor = True
        Me.btnTrackItems.SecurityFunctionID = 2035
        Me.btnImportFulfilmenDespatchOrder.Name = "btnImportFulfilmenDespatchOrder"
        Me.btnImportFulfilmenDespatchOrder.Text = "Import Fulfilmen Despatch Order"
        Me.btnImportFulfilmenDespatchOrder.Size = New System.Drawing.Size(118, 42)
        Me.btnImportFulfilmenDespatchOrder.UseVisualStyleBackColor = True
        Me.btnImportFulfilmenDespatchOrder.SecurityFunctionID = 2036
        Me.btnBatchPOExport.Name = "btnBatchPOExport"
        Me.btnBatchPOExport.Text = "Batch PO Export"
        Me.btnBatchPOExport.Size = New System.Drawing.Size(118, 42)
        Me.btnBatchPOExport.UseVisualStyleBackColor = True
        Me.btnBatchPOExport.SecurityFunctionID = 2037
        Me.NG_CustomerService_Customer.Name = "NG_CustomerService_Customer"
        Me.NG_CustomerService_Customer.Caption = "Customer"
        Me.NG_CustomerService_Customer.Text = "Customer"
        Me.NG_CustomerService_Customer.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_CustomerService_Customer.Height = 220
        Me.NG_CustomerService_Customer.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpCustomerService_0})
        Me.NG_CustomerService_LeadNOthers.Name = "NG_CustomerService_LeadNOthers"
        Me.NG_CustomerService_LeadNOthers.Caption = "Lead and Others"
        Me.NG_CustomerService_LeadNOthers.Text = "Lead and Others"
        Me.NG_CustomerService_LeadNOthers.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_CustomerService_LeadNOthers.Height = 220
        Me.NG_CustomerService_LeadNOthers.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpCustomerService_2})
        Me.NG_CustomerService_Connection.Name = "NG_CustomerService_Connection"
        Me.NG_CustomerService_Connection.Caption = "Connection"
        Me.NG_CustomerService_Connection.Text = "Connection"
        Me.NG_CustomerService_Connection.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_CustomerService_Connection.Height = 220
        Me.NG_CustomerService_Connection.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpCustomerService_1})
        Me.flpCustomerService_0.Name = "flpCustomerService_0"
        Me.flpCustomerService_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCustomerService_0.AutoScroll = True
        Me.flpCustomerService_0.BackColor = System.Drawing.Color.Transparent
        Me.flpCustomerService_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDealer, Me.btnCustomer, Me.btnCustomerCorporate})
        Me.flpCustomerService_1.Name = "flpCustomerService_1"
        Me.flpCustomerService_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCustomerService_1.AutoScroll = True
        Me.flpCustomerService_1.BackColor = System.Drawing.Color.Transparent
        Me.flpCustomerService_1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDealerConnectionManually, Me.btnConnectionReturn, Me.btnAddRemoveComponents, Me.btnConnectionView, Me.btnCreditResults})
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Text = "Dealer"
        Me.btnDealer.Size = New System.Drawing.Size(118, 42)
        Me.btnDealer.UseVisualStyleBackColor = True
        Me.btnDealer.SecurityFunctionID = 2038
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Text = "Customer"
        Me.btnCustomer.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomer.UseVisualStyleBackColor = True
        Me.btnCustomer.SecurityFunctionID = 2039
        Me.btnCustomerCorporate.Name = "btnCustomerCorporate"
        Me.btnCustomerCorporate.Text = "Customer Corporate"
        Me.btnCustomerCorporate.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerCorporate.UseVisualStyleBackColor = True
        Me.btnCustomerCorporate.SecurityFunctionID = 2040
        Me.btnDealerConnectionManually.Name = "btnDealerConnectionManually"
        Me.btnDealerConnectionManually.Text = "Dealer Connection Manually"
        Me.btnDealerConnectionManually.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerConnectionManually.UseVisualStyleBackColor = True
        Me.btnDealerConnectionManually.SecurityFunctionID = 2041
        Me.btnConnectionReturn.Name = "btnConnectionReturn"
        Me.btnConnectionReturn.Text = "Connection Return"
        Me.btnConnectionReturn.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionReturn.UseVisualStyleBackColor = True
        Me.btnConnectionReturn.SecurityFunctionID = 2042
        Me.btnAddRemoveComponents.Name = "btnAddRemoveComponents"
        Me.btnAddRemoveComponents.Text = "Add Remove Components"
        Me.btnAddRemoveComponents.Size = New System.Drawing.Size(118, 42)
        Me.btnAddRemoveComponents.UseVisualStyleBackColor = True
        Me.btnAddRemoveComponents.SecurityFunctionID = 2043
        Me.btnConnectionView.Name = "btnConnectionView"
        Me.btnConnectionView.Text = "Connection View"
        Me.btnConnectionView.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionView.UseVisualStyleBackColor = True
        Me.btnConnectionView.SecurityFunctionID = 2044
        Me.flpCustomerService_2.Name = "flpCustomerService_2"
        Me.flpCustomerService_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCustomerService_2.AutoScroll = True
        Me.flpCustomerService_2.BackColor = System.Drawing.Color.Transparent
        Me.flpCustomerService_2.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbtnLead, Me.btnCusReciveCall, Me.btnMakeCall, Me.btnViewTasks, Me.btnSuspectedDuplicateView})
        Me.cbtnLead.Name = "cbtnLead"
        Me.cbtnLead.Text = "Lead"
        Me.cbtnLead.Size = New System.Drawing.Size(118, 42)
        Me.cbtnLead.UseVisualStyleBackColor = True
        Me.cbtnLead.SecurityFunctionID = 2045
        Me.btnCusReciveCall.Name = "btnCusReciveCall"
        Me.btnCusReciveCall.Text = "Cus Recive Call"
        Me.btnCusReciveCall.Size = New System.Drawing.Size(118, 42)
        Me.btnCusReciveCall.UseVisualStyleBackColor = True
        Me.btnCusReciveCall.SecurityFunctionID = 2046
        Me.btnMakeCall.Name = "btnMakeCall"
        Me.btnMakeCall.Text = "Make Call"
        Me.btnMakeCall.Size = New System.Drawing.Size(118, 42)
        Me.btnMakeCall.UseVisualStyleBackColor = True
        Me.btnMakeCall.SecurityFunctionID = 2047
        Me.btnViewTasks.Name = "btnViewTasks"
        Me.btnViewTasks.Text = "View Tasks"
        Me.btnViewTasks.Size = New System.Drawing.Size(118, 42)
        Me.btnViewTasks.UseVisualStyleBackColor = True
        Me.btnViewTasks.SecurityFunctionID = 2048
        Me.btnSuspectedDuplicateView.Name = "btnSuspectedDuplicateView"
        Me.btnSuspectedDuplicateView.Text = "Suspected Duplicate View"
        Me.btnSuspectedDuplicateView.Size = New System.Drawing.Size(118, 42)
        Me.btnSuspectedDuplicateView.UseVisualStyleBackColor = True
        Me.btnSuspectedDuplicateView.SecurityFunctionID = 2049
        Me.flpMarketing_0.Name = "flpMarketing_0"
        Me.flpMarketing_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMarketing_0.AutoScroll = True
        Me.flpMarketing_0.BackColor = System.Drawing.Color.Transparent
        Me.flpMarketing_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnMarketingCampaigns, Me.btnProcessCampaigns, Me.btnCampaignProspect, Me.btnPreSalePipeLine, Me.btnProspectFilter, Me.btnProspectMaintenancePlan, Me.btnCallPerformance})
        Me.btnMarketingCampaigns.Name = "btnMarketingCampaigns"
        Me.btnMarketingCampaigns.Text = "Marketing Campaigns"
        Me.btnMarketingCampaigns.Size = New System.Drawing.Size(118, 42)
        Me.btnMarketingCampaigns.UseVisualStyleBackColor = True
        Me.btnMarketingCampaigns.SecurityFunctionID = 164
        Me.btnProcessCampaigns.Name = "btnProcessCampaigns"
        Me.btnProcessCampaigns.Text = "Process Campaigns"
        Me.btnProcessCampaigns.Size = New System.Drawing.Size(118, 42)
        Me.btnProcessCampaigns.UseVisualStyleBackColor = True
        Me.btnProcessCampaigns.SecurityFunctionID = 164
        Me.btnCampaignProspect.Name = "btnCampaignProspect"
        Me.btnCampaignProspect.Text = "Campaign Prospect"
        Me.btnCampaignProspect.Size = New System.Drawing.Size(118, 42)
        Me.btnCampaignProspect.UseVisualStyleBackColor = True
        Me.btnCampaignProspect.SecurityFunctionID = 164
        Me.btnPreSalePipeLine.Name = "btnPreSalePipeLine"
        Me.btnPreSalePipeLine.Text = "Pre Sale Pipe Line"
        Me.btnPreSalePipeLine.Size = New System.Drawing.Size(118, 42)
        Me.btnPreSalePipeLine.UseVisualStyleBackColor = True
        Me.btnPreSalePipeLine.SecurityFunctionID = 164
        Me.btnProspectFilter.Name = "btnProspectFilter"
        Me.btnProspectFilter.Text = "Prospect Filter"
        Me.btnProspectFilter.Size = New System.Drawing.Size(118, 42)
        Me.btnProspectFilter.UseVisualStyleBackColor = True
        Me.btnProspectFilter.SecurityFunctionID = 164
        Me.btnProspectMaintenancePlan.Name = "btnProspectMaintenancePlan"
        Me.btnProspectMaintenancePlan.Text = "Prospect Maintenance Plan"
        Me.btnProspectMaintenancePlan.Size = New System.Drawing.Size(118, 42)
        Me.btnProspectMaintenancePlan.UseVisualStyleBackColor = True
        Me.btnProspectMaintenancePlan.SecurityFunctionID = 164
        Me.btnCallPerformance.Name = "btnCallPerformance"
        Me.btnCallPerformance.Text = "Call Performance"
        Me.btnCallPerformance.Size = New System.Drawing.Size(118, 42)
        Me.btnCallPerformance.UseVisualStyleBackColor = True
        Me.btnCallPerformance.SecurityFunctionID = 164
        Me.flpAccounts_0.Name = "flpAccounts_0"
        Me.flpAccounts_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpAccounts_0.AutoScroll = True
        Me.flpAccounts_0.BackColor = System.Drawing.Color.Transparent
        Me.flpAccounts_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCustomerAccount, Me.btnContra, Me.btnTxtInv, Me.btnSelfBill, Me.btnSelfBillSettle, Me.btnDealerPayment, Me.btnConnectionExport, Me.btnConnectionImport, Me.btnCommissionReconciliation, Me.btnAutomatedComReconciliation, Me.btnResolveDisputes, Me.btnDisputeReport, Me.btnCommissionDescrepencyReport, Me.btnCommissionStatement, Me.btnCashBack, Me.btnCashBackClaimbySaleOrder, Me.btnBanking, Me.btnAccStatement, Me.btnSupplierCreditNote, Me.btnSalePipeline, Me.btnNetworkVolBonusCal, Me.btnVolumeBonusCalculate, Me.btnDebtorReport, Me.btnPriceProtectionReport, Me.btnCommissionClaim, Me.btnExtensiveConnecitonReport, Me.btnEmployeePerformance, Me.btnCashBackExport, Me.btnInsuranceReview, Me.btnInvoiceReport, Me.btnUpfrontSubsidyClaimReport, Me.btnCustomerCashBack, Me.cbtnReceivedPaymentBatch, Me.btnSalesAndConnectionSummary, Me.btnProductCommissionSetup, Me.btTariffCommissionSetup, Me.cbtnGPByTariffCategoryReport, Me.btnStaffCommissionSummeryReport, Me.btnStaffCommissionEmployeeDetailReport, Me.btnSelfbillSearch})
        Me.btnCustomerAccount.Name = "btnCustomerAccount"
        Me.btnCustomerAccount.Text = "Customer Account"
        Me.btnCustomerAccount.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerAccount.UseVisualStyleBackColor = True
        Me.btnCustomerAccount.SecurityFunctionID = 2050
        Me.btnContra.Name = "btnContra"
        Me.btnContra.Text = "Contra"
        Me.btnContra.Size = New System.Drawing.Size(118, 42)
        Me.btnContra.UseVisualStyleBackColor = True
        Me.btnContra.SecurityFunctionID = 2051
        Me.btnTxtInv.Name = "btnTxtInv"
        Me.btnTxtInv.Text = "Txt Inv"
        Me.btnTxtInv.Size = New System.Drawing.Size(118, 42)
        Me.btnTxtInv.UseVisualStyleBackColor = True
        Me.btnTxtInv.SecurityFunctionID = 2052
        Me.btnSelfBill.Name = "btnSelfBill"
        Me.btnSelfBill.Text = "Self Bill"
        Me.btnSelfBill.Size = New System.Drawing.Size(118, 42)
        Me.btnSelfBill.UseVisualStyleBackColor = True
        Me.btnSelfBill.SecurityFunctionID = 2053
        Me.btnSelfBillSettle.Name = "btnSelfBillSettle"
        Me.btnSelfBillSettle.Text = "Self Bill Settle"
        Me.btnSelfBillSettle.Size = New System.Drawing.Size(118, 42)
        Me.btnSelfBillSettle.UseVisualStyleBackColor = True
        Me.btnSelfBillSettle.SecurityFunctionID = 2054
        Me.btnDealerPayment.Name = "btnDealerPayment"
        Me.btnDealerPayment.Text = "Dealer Payment"
        Me.btnDealerPayment.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerPayment.UseVisualStyleBackColor = True
        Me.btnDealerPayment.SecurityFunctionID = 2055
        Me.btnConnectionExport.Name = "btnConnectionExport"
        Me.btnConnectionExport.Text = "Connection Export"
        Me.btnConnectionExport.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionExport.UseVisualStyleBackColor = True
        Me.btnConnectionExport.SecurityFunctionID = 2056
        Me.btnConnectionImport.Name = "btnConnectionImport"
        Me.btnConnectionImport.Text = "Connection Import"
        Me.btnConnectionImport.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionImport.UseVisualStyleBackColor = True
        Me.btnConnectionImport.SecurityFunctionID = 2057
        Me.btnCommissionReconciliation.Name = "btnCommissionReconciliation"
        Me.btnCommissionReconciliation.Text = "Commission Reconciliation"
        Me.btnCommissionReconciliation.Size = New System.Drawing.Size(118, 42)
        Me.btnCommissionReconciliation.UseVisualStyleBackColor = True
        Me.btnCommissionReconciliation.SecurityFunctionID = 2058
        Me.btnAutomatedComReconciliation.Name = "btnAutomatedComReconciliation"
        Me.btnAutomatedComReconciliation.Text = "Automated Com Reconciliation"
        Me.btnAutomatedComReconciliation.Size = New System.Drawing.Size(118, 42)
        Me.btnAutomatedComReconciliation.UseVisualStyleBackColor = True
        Me.btnAutomatedComReconciliation.SecurityFunctionID = 2059
        Me.btnResolveDisputes.Name = "btnResolveDisputes"
        Me.btnResolveDisputes.Text = "Resolve Disputes"
        Me.btnResolveDisputes.Size = New System.Drawing.Size(118, 42)
        Me.btnResolveDisputes.UseVisualStyleBackColor = True
        Me.btnResolveDisputes.SecurityFunctionID = 2060
        Me.btnDisputeReport.Name = "btnDisputeReport"
        Me.btnDisputeReport.Text = "Dispute Report"
        Me.btnDisputeReport.Size = New System.Drawing.Size(118, 42)
        Me.btnDisputeReport.UseVisualStyleBackColor = True
        Me.btnDisputeReport.SecurityFunctionID = 2061
        Me.btnCommissionDescrepencyReport.Name = "btnCommissionDescrepencyReport"
        Me.btnCommissionDescrepencyReport.Text = "Commission Descrepency Report"
        Me.btnCommissionDescrepencyReport.Size = New System.Drawing.Size(118, 42)
        Me.btnCommissionDescrepencyReport.UseVisualStyleBackColor = True
        Me.btnCommissionDescrepencyReport.SecurityFunctionID = 2062
        Me.btnCashBack.Name = "btnCashBack"
        Me.btnCashBack.Text = "Cash Back"
        Me.btnCashBack.Size = New System.Drawing.Size(118, 42)
        Me.btnCashBack.UseVisualStyleBackColor = True
        Me.btnCashBack.SecurityFunctionID = 2063
        Me.btnCashBackClaimbySaleOrder.Name = "btnCashBackClaimbySaleOrder"
        Me.btnCashBackClaimbySaleOrder.Text = "Cash Back Claimby Sale Order"
        Me.btnCashBackClaimbySaleOrder.Size = New System.Drawing.Size(118, 42)
        Me.btnCashBackClaimbySaleOrder.UseVisualStyleBackColor = True
        Me.btnCashBackClaimbySaleOrder.SecurityFunctionID = 2064
        Me.btnBanking.Name = "btnBanking"
        Me.btnBanking.Text = "Banking"
        Me.btnBanking.Size = New System.Drawing.Size(118, 42)
        Me.btnBanking.UseVisualStyleBackColor = True
        Me.btnBanking.SecurityFunctionID = 2065
        Me.btnAccStatement.Name = "btnAccStatement"
        Me.btnAccStatement.Text = "Acc Statement"
        Me.btnAccStatement.Size = New System.Drawing.Size(118, 42)
        Me.btnAccStatement.UseVisualStyleBackColor = True
        Me.btnAccStatement.SecurityFunctionID = 2066
        Me.btnSupplierCreditNote.Name = "btnSupplierCreditNote"
        Me.btnSupplierCreditNote.Text = "Supplier Credit Note"
        Me.btnSupplierCreditNote.Size = New System.Drawing.Size(118, 42)
        Me.btnSupplierCreditNote.UseVisualStyleBackColor = True
        Me.btnSupplierCreditNote.SecurityFunctionID = 2067
        Me.btnSalePipeline.Name = "btnSalePipeline"
        Me.btnSalePipeline.Text = "Sale Pipeline"
        Me.btnSalePipeline.Size = New System.Drawing.Size(118, 42)
        Me.btnSalePipeline.UseVisualStyleBackColor = True
        Me.btnSalePipeline.SecurityFunctionID = 2068
        Me.btnNetworkVolBonusCal.Name = "btnNetworkVolBonusCal"
        Me.btnNetworkVolBonusCal.Text = "Network Vol Bonus Cal"
        Me.btnNetworkVolBonusCal.Size = New System.Drawing.Size(118, 42)
        Me.btnNetworkVolBonusCal.UseVisualStyleBackColor = True
        Me.btnNetworkVolBonusCal.SecurityFunctionID = 2069
        Me.btnVolumeBonusCalculate.Name = "btnVolumeBonusCalculate"
        Me.btnVolumeBonusCalculate.Text = "Volume Bonus Calculate"
        Me.btnVolumeBonusCalculate.Size = New System.Drawing.Size(118, 42)
        Me.btnVolumeBonusCalculate.UseVisualStyleBackColor = True
        Me.btnVolumeBonusCalculate.SecurityFunctionID = 2070
        Me.btnDebtorReport.Name = "btnDebtorReport"
        Me.btnDebtorReport.Text = "Debtor Report"
        Me.btnDebtorReport.Size = New System.Drawing.Size(118, 42)
        Me.btnDebtorReport.UseVisualStyleBackColor = True
        Me.btnDebtorReport.SecurityFunctionID = 2071
        Me.btnPriceProtectionReport.Name = "btnPriceProtectionReport"
        Me.btnPriceProtectionReport.Text = "Price Protection Report"
        Me.btnPriceProtectionReport.Size = New System.Drawing.Size(118, 42)
        Me.btnPriceProtectionReport.UseVisualStyleBackColor = True
        Me.btnPriceProtectionReport.SecurityFunctionID = 2072
        Me.btnCommissionClaim.Name = "btnCommissionClaim"
        Me.btnCommissionClaim.Text = "Commission Claim"
        Me.btnCommissionClaim.Size = New System.Drawing.Size(118, 42)
        Me.btnCommissionClaim.UseVisualStyleBackColor = True
        Me.btnCommissionClaim.SecurityFunctionID = 2073
        Me.btnExtensiveConnecitonReport.Name = "btnExtensiveConnecitonReport"
        Me.btnExtensiveConnecitonReport.Text = "Extensive Conneciton Report"
        Me.btnExtensiveConnecitonReport.Size = New System.Drawing.Size(118, 42)
        Me.btnExtensiveConnecitonReport.UseVisualStyleBackColor = True
        Me.btnExtensiveConnecitonReport.SecurityFunctionID = 2074
        Me.btnEmployeePerformance.Name = "btnEmployeePerformance"
        Me.btnEmployeePerformance.Text = "Employee Performance"
        Me.btnEmployeePerformance.Size = New System.Drawing.Size(118, 42)
        Me.btnEmployeePerformance.UseVisualStyleBackColor = True
        Me.btnEmployeePerformance.SecurityFunctionID = 2075
        Me.btnCashBackExport.Name = "btnCashBackExport"
        Me.btnCashBackExport.Text = "Cash Back Export"
        Me.btnCashBackExport.Size = New System.Drawing.Size(118, 42)
        Me.btnCashBackExport.UseVisualStyleBackColor = True
        Me.btnCashBackExport.SecurityFunctionID = 2076
        Me.btnInsuranceReview.Name = "btnInsuranceReview"
        Me.btnInsuranceReview.Text = "Insurance Review"
        Me.btnInsuranceReview.Size = New System.Drawing.Size(118, 42)
        Me.btnInsuranceReview.UseVisualStyleBackColor = True
        Me.btnInsuranceReview.SecurityFunctionID = 2077
        Me.btnInvoiceReport.Name = "btnInvoiceReport"
        Me.btnInvoiceReport.Text = "Invoice Report"
        Me.btnInvoiceReport.Size = New System.Drawing.Size(118, 42)
        Me.btnInvoiceReport.UseVisualStyleBackColor = True
        Me.btnInvoiceReport.SecurityFunctionID = 2078
        Me.btnUpfrontSubsidyClaimReport.Name = "btnUpfrontSubsidyClaimReport"
        Me.btnUpfrontSubsidyClaimReport.Text = "Upfront Subsidy Claim Report"
        Me.btnUpfrontSubsidyClaimReport.Size = New System.Drawing.Size(118, 42)
        Me.btnUpfrontSubsidyClaimReport.UseVisualStyleBackColor = True
        Me.btnUpfrontSubsidyClaimReport.SecurityFunctionID = 2079
        Me.btnReportWebAddress.Name = "btnReportWebAddress"
        Me.btnReportWebAddress.Text = "Report Web Address"
        Me.btnReportWebAddress.Size = New System.Drawing.Size(118, 42)
        Me.btnReportWebAddress.UseVisualStyleBackColor = True
        Me.btnReportWebAddress.SecurityFunctionID = 2080
        Me.btnCustomerCashBack.Name = "btnCustomerCashBack"
        Me.btnCustomerCashBack.Text = "Customer Cash Back"
        Me.btnCustomerCashBack.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerCashBack.UseVisualStyleBackColor = True
        Me.btnCustomerCashBack.SecurityFunctionID = 2081
        Me.cbtnReceivedPaymentBatch.Name = "cbtnReceivedPaymentBatch"
        Me.cbtnReceivedPaymentBatch.Text = "Received Payment Batch"
        Me.cbtnReceivedPaymentBatch.Size = New System.Drawing.Size(118, 42)
        Me.cbtnReceivedPaymentBatch.UseVisualStyleBackColor = True
        Me.cbtnReceivedPaymentBatch.SecurityFunctionID = 2082
        Me.btnSalesAndConnectionSummary.Name = "btnSalesAndConnectionSummary"
        Me.btnSalesAndConnectionSummary.Text = "Sales And Connection Summary"
        Me.btnSalesAndConnectionSummary.Size = New System.Drawing.Size(118, 42)
        Me.btnSalesAndConnectionSummary.UseVisualStyleBackColor = True
        Me.btnSalesAndConnectionSummary.SecurityFunctionID = 2083
        Me.btnProductCommissionSetup.Name = "btnProductCommissionSetup"
        Me.btnProductCommissionSetup.Text = "Product Commission Setup"
        Me.btnProductCommissionSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnProductCommissionSetup.UseVisualStyleBackColor = True
        Me.btnProductCommissionSetup.SecurityFunctionID = 2084
        Me.btTariffCommissionSetup.Name = "btTariffCommissionSetup"
        Me.btTariffCommissionSetup.Text = "Tariff Commission Setup"
        Me.btTariffCommissionSetup.Size = New System.Drawing.Size(118, 42)
        Me.btTariffCommissionSetup.UseVisualStyleBackColor = True
        Me.btTariffCommissionSetup.SecurityFunctionID = 2085
        Me.cbtnGPByTariffCategoryReport.Name = "cbtnGPByTariffCategoryReport"
        Me.cbtnGPByTariffCategoryReport.Text = "GP By Tariff Category Report"
        Me.cbtnGPByTariffCategoryReport.Size = New System.Drawing.Size(118, 42)
        Me.cbtnGPByTariffCategoryReport.UseVisualStyleBackColor = True
        Me.cbtnGPByTariffCategoryReport.SecurityFunctionID = 2086
        Me.btnStaffCommissionSummeryReport.Name = "btnStaffCommissionSummeryReport"
        Me.btnStaffCommissionSummeryReport.Text = "Staff Commission Summery Report"
        Me.btnStaffCommissionSummeryReport.Size = New System.Drawing.Size(118, 42)
        Me.btnStaffCommissionSummeryReport.UseVisualStyleBackColor = True
        Me.btnStaffCommissionSummeryReport.SecurityFunctionID = 2087
        Me.btnStaffCommissionEmployeeDetailReport.Name = "btnStaffCommissionEmployeeDetailReport"
        Me.btnStaffCommissionEmployeeDetailReport.Text = "Staff Commission Employee Detail Report"
        Me.btnStaffCommissionEmployeeDetailReport.Size = New System.Drawing.Size(118, 42)
        Me.btnStaffCommissionEmployeeDetailReport.UseVisualStyleBackColor = True
        Me.btnStaffCommissionEmployeeDetailReport.SecurityFunctionID = 2088
        Me.btnSelfbillSearch.Name = "btnSelfbillSearch"
        Me.btnSelfbillSearch.Text = "Selfbill Search"
        Me.btnSelfbillSearch.Size = New System.Drawing.Size(118, 42)
        Me.btnSelfbillSearch.UseVisualStyleBackColor = True
        Me.btnSelfbillSearch.SecurityFunctionID = 2089
        Me.btnUsers.Name = "btnUsers"
        Me.btnUsers.Text = "Users"
        Me.btnUsers.Size = New System.Drawing.Size(118, 42)
        Me.btnUsers.UseVisualStyleBackColor = True
        Me.btnUsers.SecurityFunctionID = 2090
        Me.btnEmployeeCategory.Name = "btnEmployeeCategory"
        Me.btnEmployeeCategory.Text = "Employee Category"
        Me.btnEmployeeCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnEmployeeCategory.UseVisualStyleBackColor = True
        Me.btnEmployeeCategory.SecurityFunctionID = 2091
        Me.btnUserGroup.Name = "btnUserGroup"
        Me.btnUserGroup.Text = "User Group"
        Me.btnUserGroup.Size = New System.Drawing.Size(118, 42)
        Me.btnUserGroup.UseVisualStyleBackColor = True
        Me.btnUserGroup.SecurityFunctionID = 2092
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Text = "Change Password"
        Me.btnChangePassword.Size = New System.Drawing.Size(118, 42)
        Me.btnChangePassword.UseVisualStyleBackColor = True
        Me.btnChangePassword.SecurityFunctionID = 2093
        Me.btnProduct.Name = "btnProduct"
        Me.btnProduct.Text = "Product"
        Me.btnProduct.Size = New System.Drawing.Size(118, 42)
        Me.btnProduct.UseVisualStyleBackColor = True
        Me.btnProduct.SecurityFunctionID = 2094
        Me.btnDepartment.Name = "btnDepartment"
        Me.btnDepartment.Text = "Department"
        Me.btnDepartment.Size = New System.Drawing.Size(118, 42)
        Me.btnDepartment.UseVisualStyleBackColor = True
        Me.btnDepartment.SecurityFunctionID = 2095
        Me.btnProductCategory.Name = "btnProductCategory"
        Me.btnProductCategory.Text = "Product Category"
        Me.btnProductCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnProductCategory.UseVisualStyleBackColor = True
        Me.btnProductCategory.SecurityFunctionID = 2096
        Me.btnTariff.Name = "btnTariff"
        Me.btnTariff.Text = "Tariff"
        Me.btnTariff.Size = New System.Drawing.Size(118, 42)
        Me.btnTariff.UseVisualStyleBackColor = True
        Me.btnTariff.SecurityFunctionID = 2097
        Me.btnProductPrice.Name = "btnProductPrice"
        Me.btnProductPrice.Text = "Product Price"
        Me.btnProductPrice.Size = New System.Drawing.Size(118, 42)
        Me.btnProductPrice.UseVisualStyleBackColor = True
        Me.btnProductPrice.SecurityFunctionID = 2098
        Me.btnProductMatrix.Name = "btnProductMatrix"
        Me.btnProductMatrix.Text = "Product Matrix"
        Me.btnProductMatrix.Size = New System.Drawing.Size(118, 42)
        Me.btnProductMatrix.UseVisualStyleBackColor = True
        Me.btnProductMatrix.SecurityFunctionID = 2099
        Me.btnProductDownload.Name = "btnProductDownload"
        Me.btnProductDownload.Text = "Product Download"
        Me.btnProductDownload.Size = New System.Drawing.Size(118, 42)
        Me.btnProductDownload.UseVisualStyleBackColor = True
        Me.btnProductDownload.SecurityFunctionID = 2100
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Text = "Supplier"
        Me.btnSupplier.Size = New System.Drawing.Size(118, 42)
        Me.btnSupplier.UseVisualStyleBackColor = True
        Me.btnSupplier.SecurityFunctionID = 2101
        Me.btnManufacturer.Name = "btnManufacturer"
        Me.btnManufacturer.Text = "Manufacturer"
        Me.btnManufacturer.Size = New System.Drawing.Size(118, 42)
        Me.btnManufacturer.UseVisualStyleBackColor = True
        Me.btnManufacturer.SecurityFunctionID = 2102
        Me.btnDealerSource.Name = "btnDealerSource"
        Me.btnDealerSource.Text = "Dealer Source"
        Me.btnDealerSource.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerSource.UseVisualStyleBackColor = True
        Me.btnDealerSource.SecurityFunctionID = 2103
        Me.btnCustomerSource.Name = "btnCustomerSource"
        Me.btnCustomerSource.Text = "Customer Source"
        Me.btnCustomerSource.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerSource.UseVisualStyleBackColor = True
        Me.btnCustomerSource.SecurityFunctionID = 2104
        Me.btnCustomerCategory.Name = "btnCustomerCategory"
        Me.btnCustomerCategory.Text = "Customer Category"
        Me.btnCustomerCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerCategory.UseVisualStyleBackColor = True
        Me.btnCustomerCategory.SecurityFunctionID = 2105
        Me.btnDealerCategory.Name = "btnDealerCategory"
        Me.btnDealerCategory.Text = "Dealer Category"
        Me.btnDealerCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerCategory.UseVisualStyleBackColor = True
        Me.btnDealerCategory.SecurityFunctionID = 2106
        Me.btnCampaign.Name = "btnCampaign"
        Me.btnCampaign.Text = "Campaign"
        Me.btnCampaign.Size = New System.Drawing.Size(118, 42)
        Me.btnCampaign.UseVisualStyleBackColor = True
        Me.btnCampaign.SecurityFunctionID = 2107
        Me.btnConnectionImportConfig.Name = "btnConnectionImportConfig"
        Me.btnConnectionImportConfig.Text = "Connection Import Config"
        Me.btnConnectionImportConfig.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionImportConfig.UseVisualStyleBackColor = True
        Me.btnConnectionImportConfig.SecurityFunctionID = 2108
        Me.btnImportProduct.Name = "btnImportProduct"
        Me.btnImportProduct.Text = "Import Product"
        Me.btnImportProduct.Size = New System.Drawing.Size(118, 42)
        Me.btnImportProduct.UseVisualStyleBackColor = True
        Me.btnImportProduct.SecurityFunctionID = 2109
        Me.btnLeadSource.Name = "btnLeadSource"
        Me.btnLeadSource.Text = "Lead Source"
        Me.btnLeadSource.Size = New System.Drawing.Size(118, 42)
        Me.btnLeadSource.UseVisualStyleBackColor = True
        Me.btnLeadSource.SecurityFunctionID = 2110
        Me.btnCampaignCategory.Name = "btnCampaignCategory"
        Me.btnCampaignCategory.Text = "Campaign Category"
        Me.btnCampaignCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnCampaignCategory.UseVisualStyleBackColor = True
        Me.btnCampaignCategory.SecurityFunctionID = 2111
        Me.cbtnCamGrp.Name = "cbtnCamGrp"
        Me.cbtnCamGrp.Text = "Cam Grp"
        Me.cbtnCamGrp.Size = New System.Drawing.Size(118, 42)
        Me.cbtnCamGrp.UseVisualStyleBackColor = True
        Me.cbtnCamGrp.SecurityFunctionID = 2112
        Me.btnCallResult.Name = "btnCallResult"
        Me.btnCallResult.Text = "Call Result"
        Me.btnCallResult.Size = New System.Drawing.Size(118, 42)
        Me.btnCallResult.UseVisualStyleBackColor = True
        Me.btnCallResult.SecurityFunctionID = 2113
        Me.btnProductStockLevels.Name = "btnProductStockLevels"
        Me.btnProductStockLevels.Text = "Product Stock Levels"
        Me.btnProductStockLevels.Size = New System.Drawing.Size(118, 42)
        Me.btnProductStockLevels.UseVisualStyleBackColor = True
        Me.btnProductStockLevels.SecurityFunctionID = 2114
        Me.btnCustomerDeliveryStatus.Name = "btnCustomerDeliveryStatus"
        Me.btnCustomerDeliveryStatus.Text = "Customer Delivery Status"
        Me.btnCustomerDeliveryStatus.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerDeliveryStatus.UseVisualStyleBackColor = True
        Me.btnCustomerDeliveryStatus.SecurityFunctionID = 2115
        Me.btnAddressImport.Name = "btnAddressImport"
        Me.btnAddressImport.Text = "Address Import"
        Me.btnAddressImport.Size = New System.Drawing.Size(118, 42)
        Me.btnAddressImport.UseVisualStyleBackColor = True
        Me.btnAddressImport.SecurityFunctionID = 2116
        Me.btnExportRequests.Name = "btnExportRequests"
        Me.btnExportRequests.Text = "Export Requests"
        Me.btnExportRequests.Size = New System.Drawing.Size(118, 42)
        Me.btnExportRequests.UseVisualStyleBackColor = True
        Me.btnExportRequests.SecurityFunctionID = 2117
        Me.btnDataExport.Name = "btnDataExport"
        Me.btnDataExport.Text = "Data Export"
        Me.btnDataExport.Size = New System.Drawing.Size(118, 42)
        Me.btnDataExport.UseVisualStyleBackColor = True
        Me.btnDataExport.SecurityFunctionID = 2118
        Me.NG_Setup_UserManagement.Name = "NG_Setup_UserManagement"
        Me.NG_Setup_UserManagement.Caption = "User Management"
        Me.NG_Setup_UserManagement.Text = "User Management"
        Me.NG_Setup_UserManagement.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_UserManagement.Height = 220
        Me.NG_Setup_UserManagement.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_0})
        Me.flpSetup_0.Name = "flpSetup_0"
        Me.flpSetup_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_0.AutoScroll = True
        Me.flpSetup_0.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnUsers, Me.btnEmployeeCategory, Me.btnUserGroup, Me.btnChangePassword, Me.btnChangeNetworkPasswordRequest, Me.btnChangeNetworkPassword, Me.btnProfile})
        Me.NG_Setup_CustomerNLead.Name = "NG_Setup_CustomerNLead"
        Me.NG_Setup_CustomerNLead.Caption = "Customer and Lead"
        Me.NG_Setup_CustomerNLead.Text = "Customer and Lead"
        Me.NG_Setup_CustomerNLead.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_CustomerNLead.Height = 220
        Me.NG_Setup_CustomerNLead.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_2})
        Me.flpSetup_2.Name = "flpSetup_2"
        Me.flpSetup_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_2.AutoScroll = True
        Me.flpSetup_2.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_2.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDealerSource, Me.btnCustomerSource, Me.btnCustomerCategory, Me.btnDealerCategory, Me.btnLeadSource, Me.btnContactCategory, Me.btnCustomerDeliveryStatus})
        Me.NG_Setup_Product.Name = "NG_Setup_Product"
        Me.NG_Setup_Product.Caption = "Product"
        Me.NG_Setup_Product.Text = "Product"
        Me.NG_Setup_Product.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_Product.Height = 220
        Me.NG_Setup_Product.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_1})
        Me.flpSetup_1.Name = "flpSetup_1"
        Me.flpSetup_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_1.AutoScroll = True
        Me.flpSetup_1.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnProduct, Me.btnDepartment, Me.btnProductCategory, Me.btnTariff, Me.btnProductPrice, Me.btnProductMatrix, Me.btnProductDownload, Me.btnSupplier, Me.btnManufacturer, Me.btnProductStockLevels, Me.btnTrackableFormats, Me.btnHandsetTariffRestriction})
        Me.NG_Setup_ImportNExport.Name = "NG_Setup_ImportNExport"
        Me.NG_Setup_ImportNExport.Caption = "Import and Export"
        Me.NG_Setup_ImportNExport.Text = "Import and Export"
        Me.NG_Setup_ImportNExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_ImportNExport.Height = 220
        Me.NG_Setup_ImportNExport.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_3})
        Me.flpSetup_3.Name = "flpSetup_3"
        Me.flpSetup_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_3.AutoScroll = True
        Me.flpSetup_3.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnConnectionImportConfig, Me.btnImportProduct, Me.btnAddressImport, Me.btnExportRequests, Me.btnDataExport, Me.btnImportExportTemplates, Me.btnExportFileConfiguration})
        Me.flpRecent_0.Name = "flpRecent_0"
        Me.flpRecent_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpRecent_0.AutoScroll = True
        Me.flpRecent_0.BackColor = System.Drawing.Color.Transparent
        Me.NG_Setup_Campaign.Name = "NG_Setup_Campaign"
        Me.NG_Setup_Campaign.Caption = "Campaign"
        Me.NG_Setup_Campaign.Text = "Campaign"
        Me.NG_Setup_Campaign.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_Campaign.Height = 220
        Me.NG_Setup_Campaign.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_4})
        Me.flpSetup_4.Name = "flpSetup_4"
        Me.flpSetup_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_4.AutoScroll = True
        Me.flpSetup_4.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_4.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCampaign, Me.btnCampaignCategory, Me.cbtnCamGrp, Me.btnCallResult, Me.btnActivityType})
        Me.NG_Setup_Other.Name = "NG_Setup_Other"
        Me.NG_Setup_Other.Caption = "Other"
        Me.NG_Setup_Other.Text = "Other"
        Me.NG_Setup_Other.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_Other.Height = 220
        Me.NG_Setup_Other.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_5})
        Me.flpSetup_5.Name = "flpSetup_5"
        Me.flpSetup_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_5.AutoScroll = True
        Me.flpSetup_5.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_5.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSystem, Me.btnDailySchedule, Me.btnBinBulk, Me.btnProofCategory, Me.csBtnPriceProtectSetup, Me.btnCompanyInformation, Me.btnTarget, Me.btnReplenishingFormula, Me.btnDeliveryMethod, Me.btnAccountcodeSetup, Me.btnVolumeBonusMatrix, Me.btnAccelerator, Me.btnNetwork, Me.btnSaleSource, Me.btnPaymentTerms, Me.btnAdjustmentCategory, Me.btnSuspendedReason, Me.btnURUProfileRuleSetup, Me.btnFulfilmentSaleRule, Me.btnCompanyWorkflowSetup, Me.btnMailMerge, Me.btnExchangeRates, Me.btnCurrencySetup, Me.btnSite, Me.btnDeal, Me.btnScreenConfiguration, Me.btnQuicklinkSetup, Me.btnWorkStation, Me.btnCustomizableInvoiceTemplate})
        Me.btnSystem.Name = "btnSystem"
        Me.btnSystem.Text = "System"
        Me.btnSystem.Size = New System.Drawing.Size(118, 42)
        Me.btnSystem.UseVisualStyleBackColor = True
        Me.btnSystem.SecurityFunctionID = 2119
        Me.btnDailySchedule.Name = "btnDailySchedule"
        Me.btnDailySchedule.Text = "Daily Schedule"
        Me.btnDailySchedule.Size = New System.Drawing.Size(118, 42)
        Me.btnDailySchedule.UseVisualStyleBackColor = True
        Me.btnDailySchedule.SecurityFunctionID = 2120
        Me.btnBinBulk.Name = "btnBinBulk"
        Me.btnBinBulk.Text = "Bin Bulk"
        Me.btnBinBulk.Size = New System.Drawing.Size(118, 42)
        Me.btnBinBulk.UseVisualStyleBackColor = True
        Me.btnBinBulk.SecurityFunctionID = 2121
        Me.btnProofCategory.Name = "btnProofCategory"
        Me.btnProofCategory.Text = "Proof Category"
        Me.btnProofCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnProofCategory.UseVisualStyleBackColor = True
        Me.btnProofCategory.SecurityFunctionID = 2122
        Me.csBtnPriceProtectSetup.Name = "csBtnPriceProtectSetup"
        Me.csBtnPriceProtectSetup.Text = "Price Protect Setup"
        Me.csBtnPriceProtectSetup.Size = New System.Drawing.Size(118, 42)
        Me.csBtnPriceProtectSetup.UseVisualStyleBackColor = True
        Me.csBtnPriceProtectSetup.SecurityFunctionID = 2123
        Me.btnCompanyInformation.Name = "btnCompanyInformation"
        Me.btnCompanyInformation.Text = "Company Information"
        Me.btnCompanyInformation.Size = New System.Drawing.Size(118, 42)
        Me.btnCompanyInformation.UseVisualStyleBackColor = True
        Me.btnCompanyInformation.SecurityFunctionID = 2124
        Me.btnTarget.Name = "btnTarget"
        Me.btnTarget.Text = "Target"
        Me.btnTarget.Size = New System.Drawing.Size(118, 42)
        Me.btnTarget.UseVisualStyleBackColor = True
        Me.btnTarget.SecurityFunctionID = 2125
        Me.btnReplenishingFormula.Name = "btnReplenishingFormula"
        Me.btnReplenishingFormula.Text = "Replenishing Formula"
        Me.btnReplenishingFormula.Size = New System.Drawing.Size(118, 42)
        Me.btnReplenishingFormula.UseVisualStyleBackColor = True
        Me.btnReplenishingFormula.SecurityFunctionID = 2126
        Me.btnDeliveryMethod.Name = "btnDeliveryMethod"
        Me.btnDeliveryMethod.Text = "Delivery Method"
        Me.btnDeliveryMethod.Size = New System.Drawing.Size(118, 42)
        Me.btnDeliveryMethod.UseVisualStyleBackColor = True
        Me.btnDeliveryMethod.SecurityFunctionID = 2127
        Me.btnAccountcodeSetup.Name = "btnAccountcodeSetup"
        Me.btnAccountcodeSetup.Text = "Accountcode Setup"
        Me.btnAccountcodeSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnAccountcodeSetup.UseVisualStyleBackColor = True
        Me.btnAccountcodeSetup.SecurityFunctionID = 2128
        Me.btnVolumeBonusMatrix.Name = "btnVolumeBonusMatrix"
        Me.btnVolumeBonusMatrix.Text = "Volume Bonus Matrix"
        Me.btnVolumeBonusMatrix.Size = New System.Drawing.Size(118, 42)
        Me.btnVolumeBonusMatrix.UseVisualStyleBackColor = True
        Me.btnVolumeBonusMatrix.SecurityFunctionID = 2129
        Me.btnAccelerator.Name = "btnAccelerator"
        Me.btnAccelerator.Text = "Accelerator"
        Me.btnAccelerator.Size = New System.Drawing.Size(118, 42)
        Me.btnAccelerator.UseVisualStyleBackColor = True
        Me.btnAccelerator.SecurityFunctionID = 2130
        Me.btnNetwork.Name = "btnNetwork"
        Me.btnNetwork.Text = "Network"
        Me.btnNetwork.Size = New System.Drawing.Size(118, 42)
        Me.btnNetwork.UseVisualStyleBackColor = True
        Me.btnNetwork.SecurityFunctionID = 2131
        Me.btnSaleSource.Name = "btnSaleSource"
        Me.btnSaleSource.Text = "Sale Source"
        Me.btnSaleSource.Size = New System.Drawing.Size(118, 42)
        Me.btnSaleSource.UseVisualStyleBackColor = True
        Me.btnSaleSource.SecurityFunctionID = 2132
        Me.btnActivityType.Name = "btnActivityType"
        Me.btnActivityType.Text = "Activity Type"
        Me.btnActivityType.Size = New System.Drawing.Size(118, 42)
        Me.btnActivityType.UseVisualStyleBackColor = True
        Me.btnActivityType.SecurityFunctionID = 2133
        Me.btnChangeNetworkPasswordRequest.Name = "btnChangeNetworkPasswordRequest"
        Me.btnChangeNetworkPasswordRequest.Text = "Change Network Password Request"
        Me.btnChangeNetworkPasswordRequest.Size = New System.Drawing.Size(118, 42)
        Me.btnChangeNetworkPasswordRequest.UseVisualStyleBackColor = True
        Me.btnChangeNetworkPasswordRequest.SecurityFunctionID = 2134
        Me.btnChangeNetworkPassword.Name = "btnChangeNetworkPassword"
        Me.btnChangeNetworkPassword.Text = "Change Network Password"
        Me.btnChangeNetworkPassword.Size = New System.Drawing.Size(118, 42)
        Me.btnChangeNetworkPassword.UseVisualStyleBackColor = True
        Me.btnChangeNetworkPassword.SecurityFunctionID = 2135
        Me.btnPaymentTerms.Name = "btnPaymentTerms"
        Me.btnPaymentTerms.Text = "Payment Terms"
        Me.btnPaymentTerms.Size = New System.Drawing.Size(118, 42)
        Me.btnPaymentTerms.UseVisualStyleBackColor = True
        Me.btnPaymentTerms.SecurityFunctionID = 2136
        Me.btnAdjustmentCategory.Name = "btnAdjustmentCategory"
        Me.btnAdjustmentCategory.Text = "Adjustment Category"
        Me.btnAdjustmentCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnAdjustmentCategory.UseVisualStyleBackColor = True
        Me.btnAdjustmentCategory.SecurityFunctionID = 2137
        Me.btnSuspendedReason.Name = "btnSuspendedReason"
        Me.btnSuspendedReason.Text = "Suspended Reason"
        Me.btnSuspendedReason.Size = New System.Drawing.Size(118, 42)
        Me.btnSuspendedReason.UseVisualStyleBackColor = True
        Me.btnSuspendedReason.SecurityFunctionID = 2138
        Me.btnURUProfileRuleSetup.Name = "btnURUProfileRuleSetup"
        Me.btnURUProfileRuleSetup.Text = "URU Profile Rule Setup"
        Me.btnURUProfileRuleSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnURUProfileRuleSetup.UseVisualStyleBackColor = True
        Me.btnURUProfileRuleSetup.SecurityFunctionID = 2139
        Me.btnFulfilmentSaleRule.Name = "btnFulfilmentSaleRule"
        Me.btnFulfilmentSaleRule.Text = "Fulfilment Sale Rule"
        Me.btnFulfilmentSaleRule.Size = New System.Drawing.Size(118, 42)
        Me.btnFulfilmentSaleRule.UseVisualStyleBackColor = True
        Me.btnFulfilmentSaleRule.SecurityFunctionID = 2140
        Me.btnCompanyWorkflowSetup.Name = "btnCompanyWorkflowSetup"
        Me.btnCompanyWorkflowSetup.Text = "Company Workflow Setup"
        Me.btnCompanyWorkflowSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnCompanyWorkflowSetup.UseVisualStyleBackColor = True
        Me.btnCompanyWorkflowSetup.SecurityFunctionID = 2141
        Me.btnMailMerge.Name = "btnMailMerge"
        Me.btnMailMerge.Text = "Mail Merge"
        Me.btnMailMerge.Size = New System.Drawing.Size(118, 42)
        Me.btnMailMerge.UseVisualStyleBackColor = True
        Me.btnMailMerge.SecurityFunctionID = 2142
        Me.btnExchangeRates.Name = "btnExchangeRates"
        Me.btnExchangeRates.Text = "Exchange Rates"
        Me.btnExchangeRates.Size = New System.Drawing.Size(118, 42)
        Me.btnExchangeRates.UseVisualStyleBackColor = True
        Me.btnExchangeRates.SecurityFunctionID = 2143
        Me.btnCurrencySetup.Name = "btnCurrencySetup"
        Me.btnCurrencySetup.Text = "Currency Setup"
        Me.btnCurrencySetup.Size = New System.Drawing.Size(118, 42)
        Me.btnCurrencySetup.UseVisualStyleBackColor = True
        Me.btnCurrencySetup.SecurityFunctionID = 2144
        Me.btnSite.Name = "btnSite"
        Me.btnSite.Text = "Site"
        Me.btnSite.Size = New System.Drawing.Size(118, 42)
        Me.btnSite.UseVisualStyleBackColor = True
        Me.btnSite.SecurityFunctionID = 2145
        Me.btnDeal.Name = "btnDeal"
        Me.btnDeal.Text = "Deal"
        Me.btnDeal.Size = New System.Drawing.Size(118, 42)
        Me.btnDeal.UseVisualStyleBackColor = True
        Me.btnDeal.SecurityFunctionID = 2146
        Me.pnlAlerts.Name = "pnlAlerts"
        Me.pnlAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAlerts.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlAlerts.WrapContents = False
        Me.pnlAlerts.AutoScroll = True
        Me.pnlAlerts.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlerts.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlAlertNoProof, Me.pnlAlerStockAge, Me.pnlAlertCreditNote, Me.pnlAlertPendingCalls, Me.pnlAlertSupplierReturn, Me.pnlUnAllocated, Me.pnlStockTake})
        Me.pnlAlertNoProof.Name = "pnlAlertNoProof"
        Me.pnlAlertNoProof.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlertNoProof.Size = New System.Drawing.Size(250, 30)
        Me.pnlAlertNoProof.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNoProof, Me.picNoProof})
        Me.lblNoProof.Name = "lblNoProof"
        Me.lblNoProof.AutoSize = True
        Me.lblNoProof.BackColor = System.Drawing.Color.Transparent
        Me.lblNoProof.Text = ""
        Me.lblNoProof.Location = New System.Drawing.Point(30, 7)
        Me.picNoProof.Name = "picNoProof"
        Me.picNoProof.BackColor = System.Drawing.Color.Transparent
        Me.picNoProof.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picNoProof.Size = New System.Drawing.Size(24, 24)
        Me.picNoProof.Location = New System.Drawing.Point(3, 3)
        Me.pnlAlerStockAge.Name = "pnlAlerStockAge"
        Me.pnlAlerStockAge.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlerStockAge.Size = New System.Drawing.Size(250, 30)
        Me.pnlAlerStockAge.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblStockAge, Me.PictureBox18})
        Me.lblStockAge.Name = "lblStockAge"
        Me.lblStockAge.AutoSize = True
        Me.lblStockAge.BackColor = System.Drawing.Color.Transparent
        Me.lblStockAge.Text = ""
        Me.lblStockAge.Location = New System.Drawing.Point(30, 7)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox18.Location = New System.Drawing.Point(3, 3)
        Me.pnlAlertCreditNote.Name = "pnlAlertCreditNote"
        Me.pnlAlertCreditNote.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlertCreditNote.Size = New System.Drawing.Size(250, 30)
        Me.pnlAlertCreditNote.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPendingCN, Me.picPendingCN})
        Me.lblPendingCN.Name = "lblPendingCN"
        Me.lblPendingCN.AutoSize = True
        Me.lblPendingCN.BackColor = System.Drawing.Color.Transparent
        Me.lblPendingCN.Text = ""
        Me.lblPendingCN.Location = New System.Drawing.Point(30, 7)
        Me.picPendingCN.Name = "picPendingCN"
        Me.picPendingCN.BackColor = System.Drawing.Color.Transparent
        Me.picPendingCN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPendingCN.Size = New System.Drawing.Size(24, 24)
        Me.picPendingCN.Location = New System.Drawing.Point(3, 3)
        Me.pnlAlertPendingCalls.Name = "pnlAlertPendingCalls"
        Me.pnlAlertPendingCalls.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlertPendingCalls.Size = New System.Drawing.Size(250, 30)
        Me.pnlAlertPendingCalls.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPendingCalls, Me.pctPendingCalls})
        Me.lblPendingCalls.Name = "lblPendingCalls"
        Me.lblPendingCalls.AutoSize = True
        Me.lblPendingCalls.BackColor = System.Drawing.Color.Transparent
        Me.lblPendingCalls.Text = ""
        Me.lblPendingCalls.Location = New System.Drawing.Point(30, 7)
        Me.pctPendingCalls.Name = "pctPendingCalls"
        Me.pctPendingCalls.BackColor = System.Drawing.Color.Transparent
        Me.pctPendingCalls.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctPendingCalls.Size = New System.Drawing.Size(24, 24)
        Me.pctPendingCalls.Location = New System.Drawing.Point(3, 3)
        Me.pnlAlertSupplierReturn.Name = "pnlAlertSupplierReturn"
        Me.pnlAlertSupplierReturn.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlertSupplierReturn.Size = New System.Drawing.Size(250, 30)
        Me.pnlAlertSupplierReturn.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPendingSR, Me.picPendingSR})
        Me.lblPendingSR.Name = "lblPendingSR"
        Me.lblPendingSR.AutoSize = True
        Me.lblPendingSR.BackColor = System.Drawing.Color.Transparent
        Me.lblPendingSR.Text = ""
        Me.lblPendingSR.Location = New System.Drawing.Point(30, 7)
        Me.picPendingSR.Name = "picPendingSR"
        Me.picPendingSR.BackColor = System.Drawing.Color.Transparent
        Me.picPendingSR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPendingSR.Size = New System.Drawing.Size(24, 24)
        Me.picPendingSR.Location = New System.Drawing.Point(3, 3)
        Me.pnlUnAllocated.Name = "pnlUnAllocated"
        Me.pnlUnAllocated.BackColor = System.Drawing.Color.Transparent
        Me.pnlUnAllocated.Size = New System.Drawing.Size(250, 30)
        Me.pnlUnAllocated.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblUnAllocated, Me.pctUnAllocated})
        Me.lblUnAllocated.Name = "lblUnAllocated"
        Me.lblUnAllocated.AutoSize = True
        Me.lblUnAllocated.BackColor = System.Drawing.Color.Transparent
        Me.lblUnAllocated.Text = ""
        Me.lblUnAllocated.Location = New System.Drawing.Point(30, 7)
        Me.pctUnAllocated.Name = "pctUnAllocated"
        Me.pctUnAllocated.BackColor = System.Drawing.Color.Transparent
        Me.pctUnAllocated.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctUnAllocated.Size = New System.Drawing.Size(24, 24)
        Me.pctUnAllocated.Location = New System.Drawing.Point(3, 3)
        Me.pnlStockTake.Name = "pnlStockTake"
        Me.pnlStockTake.BackColor = System.Drawing.Color.Transparent
        Me.pnlStockTake.Size = New System.Drawing.Size(250, 30)
        Me.pnlStockTake.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblStockTake, Me.pctStockTake})
        Me.lblStockTake.Name = "lblStockTake"
        Me.lblStockTake.AutoSize = True
        Me.lblStockTake.BackColor = System.Drawing.Color.Transparent
        Me.lblStockTake.Text = ""
        Me.lblStockTake.Location = New System.Drawing.Point(30, 7)
        Me.pctStockTake.Name = "pctStockTake"
        Me.pctStockTake.BackColor = System.Drawing.Color.Transparent
        Me.pctStockTake.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctStockTake.Size = New System.Drawing.Size(24, 24)
        Me.pctStockTake.Location = New System.Drawing.Point(3, 3)
        Me.tmrCheckIdleTime.Interval = 60000
        Me.tmrThreadStatus.Interval = 1000
        Me.tmrBanking.Interval = 60000
        Me.tmrTimer.Interval = 1000
        Me.tmrMemoryTimer.Interval = 60000
        Me.tmrAutoRefreshKeyIndictor.Interval = 600000
        Me.lblMemoryMsg.Name = "lblMemoryMsg"
        Me.lblMemoryMsg.AutoSize = True
        Me.lblMemoryMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMemoryMsg.Text = ""
        Me.lblMemoryMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMemoryMsg.Visible = False
        Me.lblMemoryMsg.ForeColor = System.Drawing.Color.Red
        Me.pnlMessageNew_More.Name = "pnlMessageNew_More"
        Me.pnlMessageNew_More.BackColor = System.Drawing.Color.Transparent
        Me.pnlMessageNew_More.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMessageNew_More.Height = 24
        Me.pnlMessageNew_More.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkMessage_More})
        Me.lnkMessage_More.Name = "lnkMessage_More"
        Me.lnkMessage_More.AutoSize = True
        Me.lnkMessage_More.BackColor = System.Drawing.Color.Transparent
        Me.lnkMessage_More.Text = ""
        Me.btnMessageNewRefresh.Name = "btnMessageNewRefresh"
        Me.btnMessageNewRefresh.Text = "Message New Refresh"
        Me.btnMessageNewRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnMessageNewRefresh.UseVisualStyleBackColor = True
        Me.btnMessageNewRefresh.SecurityFunctionID = 2147
        Me.btnTaskNewRefresh.Name = "btnTaskNewRefresh"
        Me.btnTaskNewRefresh.Text = "Task New Refresh"
        Me.btnTaskNewRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnTaskNewRefresh.UseVisualStyleBackColor = True
        Me.btnTaskNewRefresh.SecurityFunctionID = 2148
        Me.btnManager.Name = "btnManager"
        Me.btnManager.Text = "Manager"
        Me.btnManager.Size = New System.Drawing.Size(118, 42)
        Me.btnManager.UseVisualStyleBackColor = True
        Me.btnManager.SecurityFunctionID = 127
        Me.flpSearch_Box.Name = "flpSearch_Box"
        Me.flpSearch_Box.Dock = System.Windows.Forms.DockStyle.Top
        Me.flpSearch_Box.Height = 32
        Me.flpSearch_Box.BackColor = System.Drawing.Color.Transparent
        Me.flpSearch_Box.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtSearchControls, Me.btnSearchControls})
        Me.flpSearch_Results.Name = "flpSearch_Results"
        Me.flpSearch_Results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSearch_Results.AutoScroll = True
        Me.flpSearch_Results.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchControls.Name = "btnSearchControls"
        Me.btnSearchControls.Text = "Search"
        Me.btnSearchControls.UseVisualStyleBackColor = True
        Me.txtSearchControls.Name = "txtSearchControls"
        Me.txtSearchControls.Width = 200
        Me.flpManagement_0.Name = "flpManagement_0"
        Me.flpManagement_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpManagement_0.AutoScroll = True
        Me.flpManagement_0.BackColor = System.Drawing.Color.Transparent
        Me.flpManagement_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnManager, Me.btnReportWebAddress})
        Me.flpWeb_0.Name = "flpWeb_0"
        Me.flpWeb_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpWeb_0.AutoScroll = True
        Me.flpWeb_0.BackColor = System.Drawing.Color.Transparent
        Me.flpWeb_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnWebReports, Me.btnWebApps})
        Me.Panel1.Name = "Panel1"
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpTasks, Me.pnlTaskNew_more})
        Me.flpTasks.Name = "flpTasks"
        Me.flpTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpTasks.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpTasks.WrapContents = False
        Me.flpTasks.AutoScroll = True
        Me.flpTasks.BackColor = System.Drawing.Color.Transparent
        Me.pnlTaskNew_more.Name = "pnlTaskNew_more"
        Me.pnlTaskNew_more.BackColor = System.Drawing.Color.Transparent
        Me.pnlTaskNew_more.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTaskNew_more.Height = 24
        Me.pnlTaskNew_more.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkTask_More})
        Me.lnkTask_More.Name = "lnkTask_More"
        Me.lnkTask_More.AutoSize = True
        Me.lnkTask_More.BackColor = System.Drawing.Color.Transparent
        Me.lnkTask_More.Text = ""
        Me.flpMessages.Name = "flpMessages"
        Me.flpMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMessages.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpMessages.WrapContents = False
        Me.flpMessages.AutoScroll = True
        Me.flpMessages.BackColor = System.Drawing.Color.Transparent
        Me.Panel10.Name = "Panel10"
        Me.Panel10.BackColor = System.Drawing.Color.Transparent
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpMessages, Me.pnlMessageNew_More})
        Me.Panel6.Name = "Panel6"
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Height = 30
        Me.Panel6.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnMessageFind, Me.btnMessageCompose, Me.btnMessageNewRefresh})
        Me.btnMessageFind.Name = "btnMessageFind"
        Me.btnMessageFind.Text = "Message Find"
        Me.btnMessageFind.Size = New System.Drawing.Size(75, 23)
        Me.btnMessageFind.UseVisualStyleBackColor = True
        Me.btnMessageFind.SecurityFunctionID = 2149
        Me.btnMessageCompose.Name = "btnMessageCompose"
        Me.btnMessageCompose.Text = "Message Compose"
        Me.btnMessageCompose.Size = New System.Drawing.Size(75, 23)
        Me.btnMessageCompose.UseVisualStyleBackColor = True
        Me.btnMessageCompose.SecurityFunctionID = 2150
        Me.Panel3.Name = "Panel3"
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Height = 30
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAlertRefresh})
        Me.btnAlertRefresh.Name = "btnAlertRefresh"
        Me.btnAlertRefresh.Text = "Alert Refresh"
        Me.btnAlertRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnAlertRefresh.UseVisualStyleBackColor = True
        Me.btnAlertRefresh.SecurityFunctionID = 2151
        Me.Panel5.Name = "Panel5"
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Height = 30
        Me.Panel5.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnTaskNewRefresh})
        Me.btnCommissionStatement.Name = "btnCommissionStatement"
        Me.btnCommissionStatement.Text = "Commission Statement"
        Me.btnCommissionStatement.Size = New System.Drawing.Size(118, 42)
        Me.btnCommissionStatement.UseVisualStyleBackColor = True
        Me.btnCommissionStatement.SecurityFunctionID = 2152
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Visible = False
        Me.btnCustomizableInvoiceTemplate.Name = "btnCustomizableInvoiceTemplate"
        Me.btnCustomizableInvoiceTemplate.Text = "Customizable Invoice Template"
        Me.btnCustomizableInvoiceTemplate.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomizableInvoiceTemplate.UseVisualStyleBackColor = True
        Me.btnCustomizableInvoiceTemplate.SecurityFunctionID = 2153
        Me.btnHandsetTariffRestriction.Name = "btnHandsetTariffRestriction"
        Me.btnHandsetTariffRestriction.Text = "Handset Tariff Restriction"
        Me.btnHandsetTariffRestriction.Size = New System.Drawing.Size(118, 42)
        Me.btnHandsetTariffRestriction.UseVisualStyleBackColor = True
        Me.btnHandsetTariffRestriction.SecurityFunctionID = 2154
        Me.btnBoxLabelPrint.Name = "btnBoxLabelPrint"
        Me.btnBoxLabelPrint.Text = "Box Label Print"
        Me.btnBoxLabelPrint.Size = New System.Drawing.Size(118, 42)
        Me.btnBoxLabelPrint.UseVisualStyleBackColor = True
        Me.btnBoxLabelPrint.SecurityFunctionID = 2155
        Me.btnScreenConfiguration.Name = "btnScreenConfiguration"
        Me.btnScreenConfiguration.Text = "Screen Configuration"
        Me.btnScreenConfiguration.Size = New System.Drawing.Size(118, 42)
        Me.btnScreenConfiguration.UseVisualStyleBackColor = True
        Me.btnScreenConfiguration.SecurityFunctionID = 2156
        Me.NG_Sales_Retail.Name = "NG_Sales_Retail"
        Me.NG_Sales_Retail.Caption = "Retail"
        Me.NG_Sales_Retail.Text = "Retail"
        Me.NG_Sales_Retail.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_Retail.Height = 220
        Me.NG_Sales_Retail.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_0})
        Me.flpSales_0.Name = "flpSales_0"
        Me.flpSales_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_0.AutoScroll = True
        Me.flpSales_0.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_0.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnRetail, Me.btnRetailDeal, Me.btnRetailUpgradeEligibility, Me.btnConnectionSale, Me.btnSaleFulfillmentRetail})
        Me.btnRetail.Name = "btnRetail"
        Me.btnRetail.Text = "Retail"
        Me.btnRetail.Size = New System.Drawing.Size(118, 42)
        Me.btnRetail.UseVisualStyleBackColor = True
        Me.btnRetail.SecurityFunctionID = 2157
        Me.btnRetailDeal.Name = "btnRetailDeal"
        Me.btnRetailDeal.Text = "Retail Deal"
        Me.btnRetailDeal.Size = New System.Drawing.Size(118, 42)
        Me.btnRetailDeal.UseVisualStyleBackColor = True
        Me.btnRetailDeal.SecurityFunctionID = 2158
        Me.btnRetailUpgradeEligibility.Name = "btnRetailUpgradeEligibility"
        Me.btnRetailUpgradeEligibility.Text = "Retail Upgrade Eligibility"
        Me.btnRetailUpgradeEligibility.Size = New System.Drawing.Size(118, 42)
        Me.btnRetailUpgradeEligibility.UseVisualStyleBackColor = True
        Me.btnRetailUpgradeEligibility.SecurityFunctionID = 2159
        Me.btnConnectionSale.Name = "btnConnectionSale"
        Me.btnConnectionSale.Text = "Connection Sale"
        Me.btnConnectionSale.Size = New System.Drawing.Size(118, 42)
        Me.btnConnectionSale.UseVisualStyleBackColor = True
        Me.btnConnectionSale.SecurityFunctionID = 2160
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Width = 287
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.NaviBarRight})
        Me.pnlMiddleContainer.Name = "pnlMiddleContainer"
        Me.pnlMiddleContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlMiddleContainer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMiddleContainer.Width = 436
        Me.pnlMiddleContainer.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlKeyIndicatorsContainer, Me.Panel9, Me.lblMemoryMsg})
        Me.Panel9.Name = "Panel9"
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Height = 220
        Me.Panel9.Controls.AddRange(New System.Windows.Forms.Control() {Me.tbDashBoard})
        Me.tbDashBoard.Name = "tbDashBoard"
        Me.tbDashBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDashBoard.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpSite, Me.tpEmployee})
        Me.tpSite.Name = "tpSite"
        Me.tpSite.Text = "Site"
        Me.tpSite.UseVisualStyleBackColor = True
        Me.tpSite.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlDashBoardSite})
        Me.pnlDashBoardSite.Name = "pnlDashBoardSite"
        Me.pnlDashBoardSite.BackColor = System.Drawing.Color.Transparent
        Me.pnlDashBoardSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDashBoardSite.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvSite})
        Me.dgvSite.Name = "dgvSite"
        Me.dgvSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSite.ReadOnly = True
        Me.dgvSite.AllowUserToAddRows = False
        Me.dgvSite.AllowUserToDeleteRows = False
        Me.dgvSite.RowHeadersVisible = False
        Me.dgvSite.BackgroundColor = System.Drawing.Color.White
        Me.tpEmployee.Name = "tpEmployee"
        Me.tpEmployee.Text = "Employee"
        Me.tpEmployee.UseVisualStyleBackColor = True
        Me.tpEmployee.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlEmployee})
        Me.pnlEmployee.Name = "pnlEmployee"
        Me.pnlEmployee.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmployee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEmployee.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvEmployee})
        Me.dgvEmployee.Name = "dgvEmployee"
        Me.dgvEmployee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEmployee.ReadOnly = True
        Me.dgvEmployee.AllowUserToAddRows = False
        Me.dgvEmployee.AllowUserToDeleteRows = False
        Me.dgvEmployee.RowHeadersVisible = False
        Me.dgvEmployee.BackgroundColor = System.Drawing.Color.White
        Me.pnlKeyIndicatorsContainer.Name = "pnlKeyIndicatorsContainer"
        Me.pnlKeyIndicatorsContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlKeyIndicatorsContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlKeyIndicatorsContainer.AutoScroll = True
        Me.pnlKeyIndicatorsContainer.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlKeyIndicatorsLevel4, Me.pnlKeyIndicatorsLevel3, Me.pnlKeyIndicatorsLevel2, Me.pnlKeyIndicatorsLevel1, Me.btnKeyIndicatorsRefresh})
        Me.btnKeyIndicatorsRefresh.Name = "btnKeyIndicatorsRefresh"
        Me.btnKeyIndicatorsRefresh.Text = "Key Indicators Refresh"
        Me.btnKeyIndicatorsRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnKeyIndicatorsRefresh.UseVisualStyleBackColor = True
        Me.btnKeyIndicatorsRefresh.SecurityFunctionID = 2161
        Me.btnKeyIndicatorsRefresh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlKeyIndicatorsLevel4.Name = "pnlKeyIndicatorsLevel4"
        Me.pnlKeyIndicatorsLevel4.BackColor = System.Drawing.Color.Transparent
        Me.pnlKeyIndicatorsLevel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlKeyIndicatorsLevel4.Height = 330
        Me.pnlKeyIndicatorsLevel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel20, Me.Panel21, Me.pnlLevel4TA, Me.Label14, Me.lblLevel4Heading, Me.lnkLevel4SetupTarget, Me.lblLevel4Month_TopSalePersonGP, Me.lblLevel4Month_TopSalePersonName, Me.picLevel4Month_TopSalePerson, Me.lblLevel4Day_TopSalePersonGP, Me.lblLevel4Day_TopSalePersonName, Me.picLevel4Day_TopSalePerson, Me.btnLevel4Month, Me.btnLevel4Day, Me.lblLevel4MonthTargetFixed, Me.picLevel4_Month, Me.lblLevel4HeadingMonth, Me.picLevel4_Day, Me.lblLevel4HeadingDay})
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Text = ""
        Me.Label14.Location = New System.Drawing.Point(10, 300)
        Me.lblLevel4Heading.Name = "lblLevel4Heading"
        Me.lblLevel4Heading.AutoSize = True
        Me.lblLevel4Heading.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4Heading.Text = ""
        Me.lblLevel4Heading.Location = New System.Drawing.Point(10, 5)
        Me.lnkLevel4SetupTarget.Name = "lnkLevel4SetupTarget"
        Me.lnkLevel4SetupTarget.AutoSize = True
        Me.lnkLevel4SetupTarget.BackColor = System.Drawing.Color.Transparent
        Me.lnkLevel4SetupTarget.Text = "Setup target"
        Me.lnkLevel4SetupTarget.Location = New System.Drawing.Point(400, 5)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.BackColor = System.Drawing.Color.Transparent
        Me.Panel20.Location = New System.Drawing.Point(10, 190)
        Me.Panel20.Size = New System.Drawing.Size(300, 40)
        Me.Panel20.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel4MonthTarget, Me.lblLevel4MonthTargetGPachieved})
        Me.lblLevel4MonthTarget.Name = "lblLevel4MonthTarget"
        Me.lblLevel4MonthTarget.AutoSize = True
        Me.lblLevel4MonthTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4MonthTarget.Text = ""
        Me.lblLevel4MonthTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel4MonthTargetGPachieved.Name = "lblLevel4MonthTargetGPachieved"
        Me.lblLevel4MonthTargetGPachieved.AutoSize = True
        Me.lblLevel4MonthTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4MonthTargetGPachieved.Text = ""
        Me.lblLevel4MonthTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.BackColor = System.Drawing.Color.Transparent
        Me.Panel21.Location = New System.Drawing.Point(10, 235)
        Me.Panel21.Size = New System.Drawing.Size(300, 40)
        Me.Panel21.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel4DayTarget, Me.lblLevel4DayTargetGPachieved})
        Me.lblLevel4DayTarget.Name = "lblLevel4DayTarget"
        Me.lblLevel4DayTarget.AutoSize = True
        Me.lblLevel4DayTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4DayTarget.Text = ""
        Me.lblLevel4DayTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel4DayTargetGPachieved.Name = "lblLevel4DayTargetGPachieved"
        Me.lblLevel4DayTargetGPachieved.AutoSize = True
        Me.lblLevel4DayTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4DayTargetGPachieved.Text = ""
        Me.lblLevel4DayTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.lblLevel4Month_TopSalePersonGP.Name = "lblLevel4Month_TopSalePersonGP"
        Me.lblLevel4Month_TopSalePersonGP.AutoSize = True
        Me.lblLevel4Month_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4Month_TopSalePersonGP.Text = ""
        Me.lblLevel4Month_TopSalePersonGP.Location = New System.Drawing.Point(420, 140)
        Me.lblLevel4Month_TopSalePersonName.Name = "lblLevel4Month_TopSalePersonName"
        Me.lblLevel4Month_TopSalePersonName.AutoSize = True
        Me.lblLevel4Month_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4Month_TopSalePersonName.Text = ""
        Me.lblLevel4Month_TopSalePersonName.Location = New System.Drawing.Point(420, 120)
        Me.picLevel4Month_TopSalePerson.Name = "picLevel4Month_TopSalePerson"
        Me.picLevel4Month_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel4Month_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel4Month_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel4Month_TopSalePerson.Location = New System.Drawing.Point(390, 120)
        Me.lblLevel4Day_TopSalePersonGP.Name = "lblLevel4Day_TopSalePersonGP"
        Me.lblLevel4Day_TopSalePersonGP.AutoSize = True
        Me.lblLevel4Day_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4Day_TopSalePersonGP.Text = ""
        Me.lblLevel4Day_TopSalePersonGP.Location = New System.Drawing.Point(420, 70)
        Me.lblLevel4Day_TopSalePersonName.Name = "lblLevel4Day_TopSalePersonName"
        Me.lblLevel4Day_TopSalePersonName.AutoSize = True
        Me.lblLevel4Day_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4Day_TopSalePersonName.Text = ""
        Me.lblLevel4Day_TopSalePersonName.Location = New System.Drawing.Point(420, 50)
        Me.picLevel4Day_TopSalePerson.Name = "picLevel4Day_TopSalePerson"
        Me.picLevel4Day_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel4Day_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel4Day_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel4Day_TopSalePerson.Location = New System.Drawing.Point(390, 50)
        Me.btnLevel4Month.Name = "btnLevel4Month"
        Me.btnLevel4Month.Text = "Level4 Month"
        Me.btnLevel4Month.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel4Month.UseVisualStyleBackColor = True
        Me.btnLevel4Month.SecurityFunctionID = 2162
        Me.btnLevel4Month.Location = New System.Drawing.Point(320, 125)
        Me.btnLevel4Day.Name = "btnLevel4Day"
        Me.btnLevel4Day.Text = "Level4 Day"
        Me.btnLevel4Day.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel4Day.UseVisualStyleBackColor = True
        Me.btnLevel4Day.SecurityFunctionID = 2163
        Me.btnLevel4Day.Location = New System.Drawing.Point(320, 55)
        Me.lblLevel4MonthTargetFixed.Name = "lblLevel4MonthTargetFixed"
        Me.lblLevel4MonthTargetFixed.AutoSize = True
        Me.lblLevel4MonthTargetFixed.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4MonthTargetFixed.Text = ""
        Me.lblLevel4MonthTargetFixed.Location = New System.Drawing.Point(10, 165)
        Me.picLevel4_Month.Name = "picLevel4_Month"
        Me.picLevel4_Month.BackColor = System.Drawing.Color.Transparent
        Me.picLevel4_Month.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel4_Month.Size = New System.Drawing.Size(300, 40)
        Me.picLevel4_Month.Location = New System.Drawing.Point(10, 120)
        Me.lblLevel4HeadingMonth.Name = "lblLevel4HeadingMonth"
        Me.lblLevel4HeadingMonth.AutoSize = True
        Me.lblLevel4HeadingMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4HeadingMonth.Text = ""
        Me.lblLevel4HeadingMonth.Location = New System.Drawing.Point(10, 100)
        Me.picLevel4_Day.Name = "picLevel4_Day"
        Me.picLevel4_Day.BackColor = System.Drawing.Color.Transparent
        Me.picLevel4_Day.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel4_Day.Size = New System.Drawing.Size(300, 40)
        Me.picLevel4_Day.Location = New System.Drawing.Point(10, 50)
        Me.lblLevel4HeadingDay.Name = "lblLevel4HeadingDay"
        Me.lblLevel4HeadingDay.AutoSize = True
        Me.lblLevel4HeadingDay.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel4HeadingDay.Text = ""
        Me.lblLevel4HeadingDay.Location = New System.Drawing.Point(10, 30)
        Me.pnlKeyIndicatorsLevel1.Name = "pnlKeyIndicatorsLevel1"
        Me.pnlKeyIndicatorsLevel1.BackColor = System.Drawing.Color.Transparent
        Me.pnlKeyIndicatorsLevel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlKeyIndicatorsLevel1.Height = 330
        Me.pnlKeyIndicatorsLevel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlLevel1MonthGPTarget, Me.pnlLevel1DayGPTarget, Me.pnlLevel1TA, Me.Label21, Me.lnkLevel1SetupTarget, Me.lblLevel1Month_TopSalePersonGP, Me.lblLevel1Month_TopSalePersonName, Me.picLevel1Month_TopSalePerson, Me.lblLevel1Day_TopSalePersonGP, Me.lblLevel1Day_TopSalePersonName, Me.picLevel1Day_TopSalePerson, Me.btnLevel1Month, Me.btnLevel1Day, Me.lblLevel1MonthTargetFixed, Me.picLevel1_Month, Me.lblLevel1HeadingMonth, Me.picLevel1_Day, Me.lblLevel1HeadingDay, Me.lblLevel1Heading})
        Me.lnkLevel1SetupTarget.Name = "lnkLevel1SetupTarget"
        Me.lnkLevel1SetupTarget.AutoSize = True
        Me.lnkLevel1SetupTarget.BackColor = System.Drawing.Color.Transparent
        Me.lnkLevel1SetupTarget.Text = "Setup target"
        Me.lnkLevel1SetupTarget.Location = New System.Drawing.Point(400, 5)
        Me.pnlLevel1MonthGPTarget.Name = "pnlLevel1MonthGPTarget"
        Me.pnlLevel1MonthGPTarget.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel1MonthGPTarget.Location = New System.Drawing.Point(10, 190)
        Me.pnlLevel1MonthGPTarget.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel1MonthGPTarget.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel1MonthTarget, Me.lblLevel1MonthTargetGPachieved})
        Me.lblLevel1MonthTarget.Name = "lblLevel1MonthTarget"
        Me.lblLevel1MonthTarget.AutoSize = True
        Me.lblLevel1MonthTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1MonthTarget.Text = ""
        Me.lblLevel1MonthTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel1MonthTargetGPachieved.Name = "lblLevel1MonthTargetGPachieved"
        Me.lblLevel1MonthTargetGPachieved.AutoSize = True
        Me.lblLevel1MonthTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1MonthTargetGPachieved.Text = ""
        Me.lblLevel1MonthTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.pnlLevel1DayGPTarget.Name = "pnlLevel1DayGPTarget"
        Me.pnlLevel1DayGPTarget.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel1DayGPTarget.Location = New System.Drawing.Point(10, 235)
        Me.pnlLevel1DayGPTarget.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel1DayGPTarget.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel1DayTarget, Me.lblLevel1DayTargetGPachieved})
        Me.lblLevel1DayTarget.Name = "lblLevel1DayTarget"
        Me.lblLevel1DayTarget.AutoSize = True
        Me.lblLevel1DayTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1DayTarget.Text = ""
        Me.lblLevel1DayTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel1DayTargetGPachieved.Name = "lblLevel1DayTargetGPachieved"
        Me.lblLevel1DayTargetGPachieved.AutoSize = True
        Me.lblLevel1DayTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1DayTargetGPachieved.Text = ""
        Me.lblLevel1DayTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.lblLevel1Month_TopSalePersonGP.Name = "lblLevel1Month_TopSalePersonGP"
        Me.lblLevel1Month_TopSalePersonGP.AutoSize = True
        Me.lblLevel1Month_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1Month_TopSalePersonGP.Text = ""
        Me.lblLevel1Month_TopSalePersonGP.Location = New System.Drawing.Point(420, 140)
        Me.lblLevel1Month_TopSalePersonName.Name = "lblLevel1Month_TopSalePersonName"
        Me.lblLevel1Month_TopSalePersonName.AutoSize = True
        Me.lblLevel1Month_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1Month_TopSalePersonName.Text = ""
        Me.lblLevel1Month_TopSalePersonName.Location = New System.Drawing.Point(420, 120)
        Me.picLevel1Month_TopSalePerson.Name = "picLevel1Month_TopSalePerson"
        Me.picLevel1Month_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel1Month_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel1Month_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel1Month_TopSalePerson.Location = New System.Drawing.Point(390, 120)
        Me.lblLevel1Day_TopSalePersonGP.Name = "lblLevel1Day_TopSalePersonGP"
        Me.lblLevel1Day_TopSalePersonGP.AutoSize = True
        Me.lblLevel1Day_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1Day_TopSalePersonGP.Text = ""
        Me.lblLevel1Day_TopSalePersonGP.Location = New System.Drawing.Point(420, 70)
        Me.lblLevel1Day_TopSalePersonName.Name = "lblLevel1Day_TopSalePersonName"
        Me.lblLevel1Day_TopSalePersonName.AutoSize = True
        Me.lblLevel1Day_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1Day_TopSalePersonName.Text = ""
        Me.lblLevel1Day_TopSalePersonName.Location = New System.Drawing.Point(420, 50)
        Me.picLevel1Day_TopSalePerson.Name = "picLevel1Day_TopSalePerson"
        Me.picLevel1Day_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel1Day_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel1Day_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel1Day_TopSalePerson.Location = New System.Drawing.Point(390, 50)
        Me.Label21.Name = "Label21"
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Text = ""
        Me.Label21.Location = New System.Drawing.Point(10, 300)
        Me.btnLevel1Month.Name = "btnLevel1Month"
        Me.btnLevel1Month.Text = "Level1 Month"
        Me.btnLevel1Month.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel1Month.UseVisualStyleBackColor = True
        Me.btnLevel1Month.SecurityFunctionID = 2164
        Me.btnLevel1Month.Location = New System.Drawing.Point(320, 125)
        Me.btnLevel1Day.Name = "btnLevel1Day"
        Me.btnLevel1Day.Text = "Level1 Day"
        Me.btnLevel1Day.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel1Day.UseVisualStyleBackColor = True
        Me.btnLevel1Day.SecurityFunctionID = 2165
        Me.btnLevel1Day.Location = New System.Drawing.Point(320, 55)
        Me.lblLevel1MonthTargetFixed.Name = "lblLevel1MonthTargetFixed"
        Me.lblLevel1MonthTargetFixed.AutoSize = True
        Me.lblLevel1MonthTargetFixed.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1MonthTargetFixed.Text = ""
        Me.lblLevel1MonthTargetFixed.Location = New System.Drawing.Point(10, 165)
        Me.picLevel1_Month.Name = "picLevel1_Month"
        Me.picLevel1_Month.BackColor = System.Drawing.Color.Transparent
        Me.picLevel1_Month.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel1_Month.Size = New System.Drawing.Size(300, 40)
        Me.picLevel1_Month.Location = New System.Drawing.Point(10, 120)
        Me.lblLevel1HeadingMonth.Name = "lblLevel1HeadingMonth"
        Me.lblLevel1HeadingMonth.AutoSize = True
        Me.lblLevel1HeadingMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1HeadingMonth.Text = ""
        Me.lblLevel1HeadingMonth.Location = New System.Drawing.Point(10, 100)
        Me.picLevel1_Day.Name = "picLevel1_Day"
        Me.picLevel1_Day.BackColor = System.Drawing.Color.Transparent
        Me.picLevel1_Day.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel1_Day.Size = New System.Drawing.Size(300, 40)
        Me.picLevel1_Day.Location = New System.Drawing.Point(10, 50)
        Me.lblLevel1HeadingDay.Name = "lblLevel1HeadingDay"
        Me.lblLevel1HeadingDay.AutoSize = True
        Me.lblLevel1HeadingDay.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1HeadingDay.Text = ""
        Me.lblLevel1HeadingDay.Location = New System.Drawing.Point(10, 30)
        Me.lblLevel1Heading.Name = "lblLevel1Heading"
        Me.lblLevel1Heading.AutoSize = True
        Me.lblLevel1Heading.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel1Heading.Text = ""
        Me.lblLevel1Heading.Location = New System.Drawing.Point(10, 5)
        Me.pnlKeyIndicatorsLevel3.Name = "pnlKeyIndicatorsLevel3"
        Me.pnlKeyIndicatorsLevel3.BackColor = System.Drawing.Color.Transparent
        Me.pnlKeyIndicatorsLevel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlKeyIndicatorsLevel3.Height = 330
        Me.pnlKeyIndicatorsLevel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlLevel3MonthGPTarget, Me.pnlLevel3DayGPTarget, Me.pnlLevel3TA, Me.Label3, Me.lnkLevel3SetupTarget, Me.lblLevel3Month_TopSalePersonGP, Me.lblLevel3Month_TopSalePersonName, Me.picLevel3Month_TopSalePerson, Me.lblLevel3Day_TopSalePersonGP, Me.lblLevel3Day_TopSalePersonName, Me.picLevel3Day_TopSalePerson, Me.btnLevel3Month, Me.btnLevel3Day, Me.lblLevel3MonthTargetFixed, Me.lblLevel3Heading, Me.picLevel3_Month, Me.picLevel3_Day, Me.lblLevel3HeadingMonth, Me.lblLevel3HeadingDay})
        Me.lnkLevel3SetupTarget.Name = "lnkLevel3SetupTarget"
        Me.lnkLevel3SetupTarget.AutoSize = True
        Me.lnkLevel3SetupTarget.BackColor = System.Drawing.Color.Transparent
        Me.lnkLevel3SetupTarget.Text = "Setup target"
        Me.lnkLevel3SetupTarget.Location = New System.Drawing.Point(400, 5)
        Me.pnlLevel3MonthGPTarget.Name = "pnlLevel3MonthGPTarget"
        Me.pnlLevel3MonthGPTarget.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel3MonthGPTarget.Location = New System.Drawing.Point(10, 190)
        Me.pnlLevel3MonthGPTarget.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel3MonthGPTarget.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel3MonthTarget, Me.lblLevel3MonthTargetGPachieved})
        Me.lblLevel3MonthTarget.Name = "lblLevel3MonthTarget"
        Me.lblLevel3MonthTarget.AutoSize = True
        Me.lblLevel3MonthTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3MonthTarget.Text = ""
        Me.lblLevel3MonthTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel3MonthTargetGPachieved.Name = "lblLevel3MonthTargetGPachieved"
        Me.lblLevel3MonthTargetGPachieved.AutoSize = True
        Me.lblLevel3MonthTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3MonthTargetGPachieved.Text = ""
        Me.lblLevel3MonthTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.pnlLevel3DayGPTarget.Name = "pnlLevel3DayGPTarget"
        Me.pnlLevel3DayGPTarget.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel3DayGPTarget.Location = New System.Drawing.Point(10, 235)
        Me.pnlLevel3DayGPTarget.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel3DayGPTarget.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel3DayTarget, Me.lblLevel3DayTargetGPachieved})
        Me.lblLevel3DayTarget.Name = "lblLevel3DayTarget"
        Me.lblLevel3DayTarget.AutoSize = True
        Me.lblLevel3DayTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3DayTarget.Text = ""
        Me.lblLevel3DayTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel3DayTargetGPachieved.Name = "lblLevel3DayTargetGPachieved"
        Me.lblLevel3DayTargetGPachieved.AutoSize = True
        Me.lblLevel3DayTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3DayTargetGPachieved.Text = ""
        Me.lblLevel3DayTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.lblLevel3Month_TopSalePersonGP.Name = "lblLevel3Month_TopSalePersonGP"
        Me.lblLevel3Month_TopSalePersonGP.AutoSize = True
        Me.lblLevel3Month_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3Month_TopSalePersonGP.Text = ""
        Me.lblLevel3Month_TopSalePersonGP.Location = New System.Drawing.Point(420, 140)
        Me.lblLevel3Month_TopSalePersonName.Name = "lblLevel3Month_TopSalePersonName"
        Me.lblLevel3Month_TopSalePersonName.AutoSize = True
        Me.lblLevel3Month_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3Month_TopSalePersonName.Text = ""
        Me.lblLevel3Month_TopSalePersonName.Location = New System.Drawing.Point(420, 120)
        Me.picLevel3Month_TopSalePerson.Name = "picLevel3Month_TopSalePerson"
        Me.picLevel3Month_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel3Month_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel3Month_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel3Month_TopSalePerson.Location = New System.Drawing.Point(390, 120)
        Me.lblLevel3Day_TopSalePersonGP.Name = "lblLevel3Day_TopSalePersonGP"
        Me.lblLevel3Day_TopSalePersonGP.AutoSize = True
        Me.lblLevel3Day_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3Day_TopSalePersonGP.Text = ""
        Me.lblLevel3Day_TopSalePersonGP.Location = New System.Drawing.Point(420, 70)
        Me.lblLevel3Day_TopSalePersonName.Name = "lblLevel3Day_TopSalePersonName"
        Me.lblLevel3Day_TopSalePersonName.AutoSize = True
        Me.lblLevel3Day_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3Day_TopSalePersonName.Text = ""
        Me.lblLevel3Day_TopSalePersonName.Location = New System.Drawing.Point(420, 50)
        Me.picLevel3Day_TopSalePerson.Name = "picLevel3Day_TopSalePerson"
        Me.picLevel3Day_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel3Day_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel3Day_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel3Day_TopSalePerson.Location = New System.Drawing.Point(390, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Text = ""
        Me.Label3.Location = New System.Drawing.Point(10, 300)
        Me.btnLevel3Month.Name = "btnLevel3Month"
        Me.btnLevel3Month.Text = "Level3 Month"
        Me.btnLevel3Month.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel3Month.UseVisualStyleBackColor = True
        Me.btnLevel3Month.SecurityFunctionID = 2166
        Me.btnLevel3Month.Location = New System.Drawing.Point(320, 125)
        Me.btnLevel3Day.Name = "btnLevel3Day"
        Me.btnLevel3Day.Text = "Level3 Day"
        Me.btnLevel3Day.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel3Day.UseVisualStyleBackColor = True
        Me.btnLevel3Day.SecurityFunctionID = 2167
        Me.btnLevel3Day.Location = New System.Drawing.Point(320, 55)
        Me.lblLevel3MonthTargetFixed.Name = "lblLevel3MonthTargetFixed"
        Me.lblLevel3MonthTargetFixed.AutoSize = True
        Me.lblLevel3MonthTargetFixed.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3MonthTargetFixed.Text = ""
        Me.lblLevel3MonthTargetFixed.Location = New System.Drawing.Point(10, 165)
        Me.lblLevel3Heading.Name = "lblLevel3Heading"
        Me.lblLevel3Heading.AutoSize = True
        Me.lblLevel3Heading.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3Heading.Text = ""
        Me.lblLevel3Heading.Location = New System.Drawing.Point(10, 5)
        Me.picLevel3_Month.Name = "picLevel3_Month"
        Me.picLevel3_Month.BackColor = System.Drawing.Color.Transparent
        Me.picLevel3_Month.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel3_Month.Size = New System.Drawing.Size(300, 40)
        Me.picLevel3_Month.Location = New System.Drawing.Point(10, 120)
        Me.picLevel3_Day.Name = "picLevel3_Day"
        Me.picLevel3_Day.BackColor = System.Drawing.Color.Transparent
        Me.picLevel3_Day.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel3_Day.Size = New System.Drawing.Size(300, 40)
        Me.picLevel3_Day.Location = New System.Drawing.Point(10, 50)
        Me.lblLevel3HeadingMonth.Name = "lblLevel3HeadingMonth"
        Me.lblLevel3HeadingMonth.AutoSize = True
        Me.lblLevel3HeadingMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3HeadingMonth.Text = ""
        Me.lblLevel3HeadingMonth.Location = New System.Drawing.Point(10, 100)
        Me.lblLevel3HeadingDay.Name = "lblLevel3HeadingDay"
        Me.lblLevel3HeadingDay.AutoSize = True
        Me.lblLevel3HeadingDay.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel3HeadingDay.Text = ""
        Me.lblLevel3HeadingDay.Location = New System.Drawing.Point(10, 30)
        Me.pnlKeyIndicatorsLevel2.Name = "pnlKeyIndicatorsLevel2"
        Me.pnlKeyIndicatorsLevel2.BackColor = System.Drawing.Color.Transparent
        Me.pnlKeyIndicatorsLevel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlKeyIndicatorsLevel2.Height = 330
        Me.pnlKeyIndicatorsLevel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel15, Me.pnlLevel2DayGPTarget, Me.Label20, Me.lnkLevel2SetupTarget, Me.lblLevel2Month_TopSalePersonGP, Me.lblLevel2Month_TopSalePersonName, Me.picLevel2Month_TopSalePerson, Me.lblLevel2Day_TopSalePersonGP, Me.lblLevel2Day_TopSalePersonName, Me.picLevel2Day_TopSalePerson, Me.btnLevel2Month, Me.btnLevel2Day, Me.lblLevel2MonthTargetFixed, Me.picLevel2_Month, Me.lblLevel2HeadingMonth, Me.picLevel2_Day, Me.lblLevel2HeadingDay, Me.lblLevel2Heading})
        Me.lnkLevel2SetupTarget.Name = "lnkLevel2SetupTarget"
        Me.lnkLevel2SetupTarget.AutoSize = True
        Me.lnkLevel2SetupTarget.BackColor = System.Drawing.Color.Transparent
        Me.lnkLevel2SetupTarget.Text = "Setup target"
        Me.lnkLevel2SetupTarget.Location = New System.Drawing.Point(400, 5)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.BackColor = System.Drawing.Color.Transparent
        Me.Panel15.Location = New System.Drawing.Point(10, 190)
        Me.Panel15.Size = New System.Drawing.Size(300, 40)
        Me.Panel15.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel2MonthTarget, Me.lblLevel2MonthTargetGPachieved})
        Me.lblLevel2MonthTarget.Name = "lblLevel2MonthTarget"
        Me.lblLevel2MonthTarget.AutoSize = True
        Me.lblLevel2MonthTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2MonthTarget.Text = ""
        Me.lblLevel2MonthTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel2MonthTargetGPachieved.Name = "lblLevel2MonthTargetGPachieved"
        Me.lblLevel2MonthTargetGPachieved.AutoSize = True
        Me.lblLevel2MonthTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2MonthTargetGPachieved.Text = ""
        Me.lblLevel2MonthTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.pnlLevel2DayGPTarget.Name = "pnlLevel2DayGPTarget"
        Me.pnlLevel2DayGPTarget.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel2DayGPTarget.Location = New System.Drawing.Point(10, 235)
        Me.pnlLevel2DayGPTarget.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel2DayGPTarget.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel2DayTarget, Me.lblLevel2DayTargetGPachieved})
        Me.lblLevel2DayTarget.Name = "lblLevel2DayTarget"
        Me.lblLevel2DayTarget.AutoSize = True
        Me.lblLevel2DayTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2DayTarget.Text = ""
        Me.lblLevel2DayTarget.Location = New System.Drawing.Point(5, 10)
        Me.lblLevel2DayTargetGPachieved.Name = "lblLevel2DayTargetGPachieved"
        Me.lblLevel2DayTargetGPachieved.AutoSize = True
        Me.lblLevel2DayTargetGPachieved.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2DayTargetGPachieved.Text = ""
        Me.lblLevel2DayTargetGPachieved.Location = New System.Drawing.Point(145, 10)
        Me.lblLevel2Month_TopSalePersonGP.Name = "lblLevel2Month_TopSalePersonGP"
        Me.lblLevel2Month_TopSalePersonGP.AutoSize = True
        Me.lblLevel2Month_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2Month_TopSalePersonGP.Text = ""
        Me.lblLevel2Month_TopSalePersonGP.Location = New System.Drawing.Point(420, 140)
        Me.lblLevel2Month_TopSalePersonName.Name = "lblLevel2Month_TopSalePersonName"
        Me.lblLevel2Month_TopSalePersonName.AutoSize = True
        Me.lblLevel2Month_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2Month_TopSalePersonName.Text = ""
        Me.lblLevel2Month_TopSalePersonName.Location = New System.Drawing.Point(420, 120)
        Me.picLevel2Month_TopSalePerson.Name = "picLevel2Month_TopSalePerson"
        Me.picLevel2Month_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel2Month_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel2Month_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel2Month_TopSalePerson.Location = New System.Drawing.Point(390, 120)
        Me.lblLevel2Day_TopSalePersonGP.Name = "lblLevel2Day_TopSalePersonGP"
        Me.lblLevel2Day_TopSalePersonGP.AutoSize = True
        Me.lblLevel2Day_TopSalePersonGP.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2Day_TopSalePersonGP.Text = ""
        Me.lblLevel2Day_TopSalePersonGP.Location = New System.Drawing.Point(420, 70)
        Me.lblLevel2Day_TopSalePersonName.Name = "lblLevel2Day_TopSalePersonName"
        Me.lblLevel2Day_TopSalePersonName.AutoSize = True
        Me.lblLevel2Day_TopSalePersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2Day_TopSalePersonName.Text = ""
        Me.lblLevel2Day_TopSalePersonName.Location = New System.Drawing.Point(420, 50)
        Me.picLevel2Day_TopSalePerson.Name = "picLevel2Day_TopSalePerson"
        Me.picLevel2Day_TopSalePerson.BackColor = System.Drawing.Color.Transparent
        Me.picLevel2Day_TopSalePerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel2Day_TopSalePerson.Size = New System.Drawing.Size(24, 24)
        Me.picLevel2Day_TopSalePerson.Location = New System.Drawing.Point(390, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Text = ""
        Me.Label20.Location = New System.Drawing.Point(10, 300)
        Me.btnLevel2Month.Name = "btnLevel2Month"
        Me.btnLevel2Month.Text = "Level2 Month"
        Me.btnLevel2Month.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel2Month.UseVisualStyleBackColor = True
        Me.btnLevel2Month.SecurityFunctionID = 2168
        Me.btnLevel2Month.Location = New System.Drawing.Point(320, 125)
        Me.btnLevel2Day.Name = "btnLevel2Day"
        Me.btnLevel2Day.Text = "Level2 Day"
        Me.btnLevel2Day.Size = New System.Drawing.Size(75, 23)
        Me.btnLevel2Day.UseVisualStyleBackColor = True
        Me.btnLevel2Day.SecurityFunctionID = 2169
        Me.btnLevel2Day.Location = New System.Drawing.Point(320, 55)
        Me.lblLevel2MonthTargetFixed.Name = "lblLevel2MonthTargetFixed"
        Me.lblLevel2MonthTargetFixed.AutoSize = True
        Me.lblLevel2MonthTargetFixed.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2MonthTargetFixed.Text = ""
        Me.lblLevel2MonthTargetFixed.Location = New System.Drawing.Point(10, 165)
        Me.picLevel2_Month.Name = "picLevel2_Month"
        Me.picLevel2_Month.BackColor = System.Drawing.Color.Transparent
        Me.picLevel2_Month.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel2_Month.Size = New System.Drawing.Size(300, 40)
        Me.picLevel2_Month.Location = New System.Drawing.Point(10, 120)
        Me.lblLevel2HeadingMonth.Name = "lblLevel2HeadingMonth"
        Me.lblLevel2HeadingMonth.AutoSize = True
        Me.lblLevel2HeadingMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2HeadingMonth.Text = ""
        Me.lblLevel2HeadingMonth.Location = New System.Drawing.Point(10, 100)
        Me.picLevel2_Day.Name = "picLevel2_Day"
        Me.picLevel2_Day.BackColor = System.Drawing.Color.Transparent
        Me.picLevel2_Day.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLevel2_Day.Size = New System.Drawing.Size(300, 40)
        Me.picLevel2_Day.Location = New System.Drawing.Point(10, 50)
        Me.lblLevel2HeadingDay.Name = "lblLevel2HeadingDay"
        Me.lblLevel2HeadingDay.AutoSize = True
        Me.lblLevel2HeadingDay.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2HeadingDay.Text = ""
        Me.lblLevel2HeadingDay.Location = New System.Drawing.Point(10, 30)
        Me.lblLevel2Heading.Name = "lblLevel2Heading"
        Me.lblLevel2Heading.AutoSize = True
        Me.lblLevel2Heading.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2Heading.Text = ""
        Me.lblLevel2Heading.Location = New System.Drawing.Point(10, 5)
        Me.pnlLevel1TA.Name = "pnlLevel1TA"
        Me.pnlLevel1TA.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel1TA.Location = New System.Drawing.Point(10, 280)
        Me.pnlLevel1TA.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel3TA.Name = "pnlLevel3TA"
        Me.pnlLevel3TA.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel3TA.Location = New System.Drawing.Point(10, 280)
        Me.pnlLevel3TA.Size = New System.Drawing.Size(300, 40)
        Me.pnlLevel4TA.Name = "pnlLevel4TA"
        Me.pnlLevel4TA.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel4TA.Location = New System.Drawing.Point(10, 280)
        Me.pnlLevel4TA.Size = New System.Drawing.Size(300, 40)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Visible = False
        Me.NG_Sales_Fulfilment.Name = "NG_Sales_Fulfilment"
        Me.NG_Sales_Fulfilment.Caption = "Fulfilment"
        Me.NG_Sales_Fulfilment.Text = "Fulfilment"
        Me.NG_Sales_Fulfilment.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_Fulfilment.Height = 220
        Me.NG_Sales_Fulfilment.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_4})
        Me.flpSales_4.Name = "flpSales_4"
        Me.flpSales_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_4.AutoScroll = True
        Me.flpSales_4.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_4.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnFulFilSales})
        Me.NG_Sales_B2B.Name = "NG_Sales_B2B"
        Me.NG_Sales_B2B.Caption = "B2B"
        Me.NG_Sales_B2B.Text = "B2B"
        Me.NG_Sales_B2B.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_B2B.Height = 220
        Me.NG_Sales_B2B.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_3})
        Me.flpSales_3.Name = "flpSales_3"
        Me.flpSales_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_3.AutoScroll = True
        Me.flpSales_3.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnB2B})
        Me.btnB2B.Name = "btnB2B"
        Me.btnB2B.Text = "B2 B"
        Me.btnB2B.Size = New System.Drawing.Size(118, 42)
        Me.btnB2B.UseVisualStyleBackColor = True
        Me.btnB2B.SecurityFunctionID = 2170
        Me.NG_Sales_CallCenter.Name = "NG_Sales_CallCenter"
        Me.NG_Sales_CallCenter.Caption = "Call Centre"
        Me.NG_Sales_CallCenter.Text = "Call Centre"
        Me.NG_Sales_CallCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_CallCenter.Height = 220
        Me.NG_Sales_CallCenter.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_2})
        Me.flpSales_2.Name = "flpSales_2"
        Me.flpSales_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_2.AutoScroll = True
        Me.flpSales_2.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_2.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCallCentre, Me.btnSaleFulfillment})
        Me.btnCallCentre.Name = "btnCallCentre"
        Me.btnCallCentre.Text = "Call Centre"
        Me.btnCallCentre.Size = New System.Drawing.Size(118, 42)
        Me.btnCallCentre.UseVisualStyleBackColor = True
        Me.btnCallCentre.SecurityFunctionID = 2171
        Me.NG_Sales_Distribution.Name = "NG_Sales_Distribution"
        Me.NG_Sales_Distribution.Caption = "Distribution"
        Me.NG_Sales_Distribution.Text = "Distribution"
        Me.NG_Sales_Distribution.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_Distribution.Height = 220
        Me.NG_Sales_Distribution.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_1})
        Me.flpSales_1.Name = "flpSales_1"
        Me.flpSales_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_1.AutoScroll = True
        Me.flpSales_1.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDistribution})
        Me.btnDistribution.Name = "btnDistribution"
        Me.btnDistribution.Text = "Distribution"
        Me.btnDistribution.Size = New System.Drawing.Size(118, 42)
        Me.btnDistribution.UseVisualStyleBackColor = True
        Me.btnDistribution.SecurityFunctionID = 2172
        Me.btnFulFilSales.Name = "btnFulFilSales"
        Me.btnFulFilSales.Text = "Ful Fil Sales"
        Me.btnFulFilSales.Size = New System.Drawing.Size(118, 42)
        Me.btnFulFilSales.UseVisualStyleBackColor = True
        Me.btnFulFilSales.SecurityFunctionID = 2173
        Me.NG_Sales_Other.Name = "NG_Sales_Other"
        Me.NG_Sales_Other.Caption = "Other"
        Me.NG_Sales_Other.Text = "Other"
        Me.NG_Sales_Other.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_Other.Height = 220
        Me.NG_Sales_Other.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_6})
        Me.flpSales_6.Name = "flpSales_6"
        Me.flpSales_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_6.AutoScroll = True
        Me.flpSales_6.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_6.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnExternalCallCentre, Me.btnDeals, Me.btnSaleReprint, Me.btnPettyCash, Me.btnSaleSearch, Me.btnCancelOrders, Me.btnIISales, Me.btnInvoiceSearch, Me.btnShiftSearch, Me.btnCustomerKitFundAdjustment})
        Me.btnExternalCallCentre.Name = "btnExternalCallCentre"
        Me.btnExternalCallCentre.Text = "External Call Centre"
        Me.btnExternalCallCentre.Size = New System.Drawing.Size(118, 42)
        Me.btnExternalCallCentre.UseVisualStyleBackColor = True
        Me.btnExternalCallCentre.SecurityFunctionID = 2174
        Me.btnDeals.Name = "btnDeals"
        Me.btnDeals.Text = "Deals"
        Me.btnDeals.Size = New System.Drawing.Size(118, 42)
        Me.btnDeals.UseVisualStyleBackColor = True
        Me.btnDeals.SecurityFunctionID = 2175
        Me.btnSaleReprint.Name = "btnSaleReprint"
        Me.btnSaleReprint.Text = "Sale Reprint"
        Me.btnSaleReprint.Size = New System.Drawing.Size(118, 42)
        Me.btnSaleReprint.UseVisualStyleBackColor = True
        Me.btnSaleReprint.SecurityFunctionID = 2176
        Me.btnPettyCash.Name = "btnPettyCash"
        Me.btnPettyCash.Text = "Petty Cash"
        Me.btnPettyCash.Size = New System.Drawing.Size(118, 42)
        Me.btnPettyCash.UseVisualStyleBackColor = True
        Me.btnPettyCash.SecurityFunctionID = 2177
        Me.btnSaleSearch.Name = "btnSaleSearch"
        Me.btnSaleSearch.Text = "Sale Search"
        Me.btnSaleSearch.Size = New System.Drawing.Size(118, 42)
        Me.btnSaleSearch.UseVisualStyleBackColor = True
        Me.btnSaleSearch.SecurityFunctionID = 2178
        Me.btnCancelOrders.Name = "btnCancelOrders"
        Me.btnCancelOrders.Text = "Cancel Orders"
        Me.btnCancelOrders.Size = New System.Drawing.Size(118, 42)
        Me.btnCancelOrders.UseVisualStyleBackColor = True
        Me.btnCancelOrders.SecurityFunctionID = 2179
        Me.btnIISales.Name = "btnIISales"
        Me.btnIISales.Text = "II Sales"
        Me.btnIISales.Size = New System.Drawing.Size(118, 42)
        Me.btnIISales.UseVisualStyleBackColor = True
        Me.btnIISales.SecurityFunctionID = 2180
        Me.btnInvoiceSearch.Name = "btnInvoiceSearch"
        Me.btnInvoiceSearch.Text = "Invoice Search"
        Me.btnInvoiceSearch.Size = New System.Drawing.Size(118, 42)
        Me.btnInvoiceSearch.UseVisualStyleBackColor = True
        Me.btnInvoiceSearch.SecurityFunctionID = 2181
        Me.btnShiftSearch.Name = "btnShiftSearch"
        Me.btnShiftSearch.Text = "Shift Search"
        Me.btnShiftSearch.Size = New System.Drawing.Size(118, 42)
        Me.btnShiftSearch.UseVisualStyleBackColor = True
        Me.btnShiftSearch.SecurityFunctionID = 2182
        Me.NG_Sales_Internet.Name = "NG_Sales_Internet"
        Me.NG_Sales_Internet.Caption = "Internet"
        Me.NG_Sales_Internet.Text = "Internet"
        Me.NG_Sales_Internet.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Sales_Internet.Height = 220
        Me.NG_Sales_Internet.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSales_5})
        Me.flpSales_5.Name = "flpSales_5"
        Me.flpSales_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSales_5.AutoScroll = True
        Me.flpSales_5.BackColor = System.Drawing.Color.Transparent
        Me.flpSales_5.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnInternet})
        Me.btnInternet.Name = "btnInternet"
        Me.btnInternet.Text = "Internet"
        Me.btnInternet.Size = New System.Drawing.Size(118, 42)
        Me.btnInternet.UseVisualStyleBackColor = True
        Me.btnInternet.SecurityFunctionID = 2183
        Me.btnSaleFulfillment.Name = "btnSaleFulfillment"
        Me.btnSaleFulfillment.Text = "Sale Fulfillment"
        Me.btnSaleFulfillment.Size = New System.Drawing.Size(118, 42)
        Me.btnSaleFulfillment.UseVisualStyleBackColor = True
        Me.btnSaleFulfillment.SecurityFunctionID = 2184
        Me.btnSaleFulfillmentRetail.Name = "btnSaleFulfillmentRetail"
        Me.btnSaleFulfillmentRetail.Text = "Sale Fulfillment Retail"
        Me.btnSaleFulfillmentRetail.Size = New System.Drawing.Size(118, 42)
        Me.btnSaleFulfillmentRetail.UseVisualStyleBackColor = True
        Me.btnSaleFulfillmentRetail.SecurityFunctionID = 2185
        Me.btnContactCategory.Name = "btnContactCategory"
        Me.btnContactCategory.Text = "Contact Category"
        Me.btnContactCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnContactCategory.UseVisualStyleBackColor = True
        Me.btnContactCategory.SecurityFunctionID = 2186
        Me.NotifyAlerts.Text = "calritro connect"
        Me.btnTrackableFormats.Name = "btnTrackableFormats"
        Me.btnTrackableFormats.Text = "Trackable Formats"
        Me.btnTrackableFormats.Size = New System.Drawing.Size(118, 42)
        Me.btnTrackableFormats.UseVisualStyleBackColor = True
        Me.btnTrackableFormats.SecurityFunctionID = 2187
        Me.btnImportExportTemplates.Name = "btnImportExportTemplates"
        Me.btnImportExportTemplates.Text = "Import Export Templates"
        Me.btnImportExportTemplates.Size = New System.Drawing.Size(118, 42)
        Me.btnImportExportTemplates.UseVisualStyleBackColor = True
        Me.btnImportExportTemplates.SecurityFunctionID = 2188
        Me.btnQuicklinkSetup.Name = "btnQuicklinkSetup"
        Me.btnQuicklinkSetup.Text = "Quicklink Setup"
        Me.btnQuicklinkSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnQuicklinkSetup.UseVisualStyleBackColor = True
        Me.btnQuicklinkSetup.SecurityFunctionID = 2189
        Me.btnProfile.Name = "btnProfile"
        Me.btnProfile.Text = "Profile"
        Me.btnProfile.Size = New System.Drawing.Size(118, 42)
        Me.btnProfile.UseVisualStyleBackColor = True
        Me.btnProfile.SecurityFunctionID = 2190
        Me.btnCustomerKitFundAdjustment.Name = "btnCustomerKitFundAdjustment"
        Me.btnCustomerKitFundAdjustment.Text = "Customer Kit Fund Adjustment"
        Me.btnCustomerKitFundAdjustment.Size = New System.Drawing.Size(118, 42)
        Me.btnCustomerKitFundAdjustment.UseVisualStyleBackColor = True
        Me.btnCustomerKitFundAdjustment.SecurityFunctionID = 2191
        Me.NG_Setup_PriceBook.Name = "NG_Setup_PriceBook"
        Me.NG_Setup_PriceBook.Caption = "Price Book"
        Me.NG_Setup_PriceBook.Text = "Price Book"
        Me.NG_Setup_PriceBook.Dock = System.Windows.Forms.DockStyle.Top
        Me.NG_Setup_PriceBook.Height = 220
        Me.NG_Setup_PriceBook.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpSetup_6})
        Me.flpSetup_6.Name = "flpSetup_6"
        Me.flpSetup_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup_6.AutoScroll = True
        Me.flpSetup_6.BackColor = System.Drawing.Color.Transparent
        Me.flpSetup_6.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPriceBookCategorySetup, Me.btnDealerPriceBookCategory, Me.btnPriceBookSetup, Me.btnApplicationPriceBookCategory, Me.btnDealerSellingPriceBookCategory, Me.btnSellingPriceBookSetup})
        Me.btnPriceBookCategorySetup.Name = "btnPriceBookCategorySetup"
        Me.btnPriceBookCategorySetup.Text = "Price Book Category Setup"
        Me.btnPriceBookCategorySetup.Size = New System.Drawing.Size(118, 42)
        Me.btnPriceBookCategorySetup.UseVisualStyleBackColor = True
        Me.btnPriceBookCategorySetup.SecurityFunctionID = 2192
        Me.btnDealerPriceBookCategory.Name = "btnDealerPriceBookCategory"
        Me.btnDealerPriceBookCategory.Text = "Dealer Price Book Category"
        Me.btnDealerPriceBookCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerPriceBookCategory.UseVisualStyleBackColor = True
        Me.btnDealerPriceBookCategory.SecurityFunctionID = 2193
        Me.btnPriceBookSetup.Name = "btnPriceBookSetup"
        Me.btnPriceBookSetup.Text = "Price Book Setup"
        Me.btnPriceBookSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnPriceBookSetup.UseVisualStyleBackColor = True
        Me.btnPriceBookSetup.SecurityFunctionID = 2194
        Me.NaviBandRepair.Name = "NaviBandRepair"
        Me.NaviBandRepair.Text = "Defect Management"
        Me.NaviBandRepair.ClientArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.flpDefectManagment})
        Me.flpDefectManagment.Name = "flpDefectManagment"
        Me.flpDefectManagment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpDefectManagment.AutoScroll = True
        Me.flpDefectManagment.BackColor = System.Drawing.Color.Transparent
        Me.flpDefectManagment.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbtnRepairOrder})
        Me.cbtnRepairOrder.Name = "cbtnRepairOrder"
        Me.cbtnRepairOrder.Text = "Repair Order"
        Me.cbtnRepairOrder.Size = New System.Drawing.Size(118, 42)
        Me.cbtnRepairOrder.UseVisualStyleBackColor = True
        Me.cbtnRepairOrder.SecurityFunctionID = 323
        Me.btnExportFileConfiguration.Name = "btnExportFileConfiguration"
        Me.btnExportFileConfiguration.Text = "Export File Configuration"
        Me.btnExportFileConfiguration.Size = New System.Drawing.Size(118, 42)
        Me.btnExportFileConfiguration.UseVisualStyleBackColor = True
        Me.btnExportFileConfiguration.SecurityFunctionID = 2195
        Me.btnApplicationPriceBookCategory.Name = "btnApplicationPriceBookCategory"
        Me.btnApplicationPriceBookCategory.Text = "Application Price Book Category"
        Me.btnApplicationPriceBookCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnApplicationPriceBookCategory.UseVisualStyleBackColor = True
        Me.btnApplicationPriceBookCategory.SecurityFunctionID = 2196
        Me.btnDealerSellingPriceBookCategory.Name = "btnDealerSellingPriceBookCategory"
        Me.btnDealerSellingPriceBookCategory.Text = "Dealer Selling Price Book Category"
        Me.btnDealerSellingPriceBookCategory.Size = New System.Drawing.Size(118, 42)
        Me.btnDealerSellingPriceBookCategory.UseVisualStyleBackColor = True
        Me.btnDealerSellingPriceBookCategory.SecurityFunctionID = 2197
        Me.btnSellingPriceBookSetup.Name = "btnSellingPriceBookSetup"
        Me.btnSellingPriceBookSetup.Text = "Selling Price Book Setup"
        Me.btnSellingPriceBookSetup.Size = New System.Drawing.Size(118, 42)
        Me.btnSellingPriceBookSetup.UseVisualStyleBackColor = True
        Me.btnSellingPriceBookSetup.SecurityFunctionID = 2198
        Me.btnPettyCashAdd.Name = "btnPettyCashAdd"
        Me.btnPettyCashAdd.Text = "Petty Cash Add"
        Me.btnPettyCashAdd.Size = New System.Drawing.Size(90, 30)
        Me.btnPettyCashAdd.UseVisualStyleBackColor = True
        Me.btnPettyCashAdd.SecurityFunctionID = 2199
        Me.btnWebReports.Name = "btnWebReports"
        Me.btnWebReports.Text = "Web Reports"
        Me.btnWebReports.Size = New System.Drawing.Size(118, 42)
        Me.btnWebReports.UseVisualStyleBackColor = True
        Me.btnWebReports.SecurityFunctionID = 2200
        Me.btnWebApps.Name = "btnWebApps"
        Me.btnWebApps.Text = "Web Apps"
        Me.btnWebApps.Size = New System.Drawing.Size(118, 42)
        Me.btnWebApps.UseVisualStyleBackColor = True
        Me.btnWebApps.SecurityFunctionID = 2201
        Me.btnOpenTill.Name = "btnOpenTill"
        Me.btnOpenTill.Text = "Open Till"
        Me.btnOpenTill.Size = New System.Drawing.Size(90, 30)
        Me.btnOpenTill.UseVisualStyleBackColor = True
        Me.btnOpenTill.SecurityFunctionID = 2202
        Me.btnCreditResults.Name = "btnCreditResults"
        Me.btnCreditResults.Text = "Credit Results"
        Me.btnCreditResults.Size = New System.Drawing.Size(118, 42)
        Me.btnCreditResults.UseVisualStyleBackColor = True
        Me.btnCreditResults.SecurityFunctionID = 2203
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Text = ""
        Me.lblUserName.Location = New System.Drawing.Point(10, 45)
        Me.btnWorkStation.Name = "btnWorkStation"
        Me.btnWorkStation.Text = "Work Station"
        Me.btnWorkStation.Size = New System.Drawing.Size(118, 42)
        Me.btnWorkStation.UseVisualStyleBackColor = True
        Me.btnWorkStation.SecurityFunctionID = 2204
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 676)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMain, Me.Panel2, Me.ProgressBar1, Me.sbMain, Me.TableLayoutPanel1, Me.Panel4})
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.Text = "calritro connect"
        Me.flpSearch_Box.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.flpWeb_0.ResumeLayout(False)
        Me.flpManagement_0.ResumeLayout(False)
        Me.flpDefectManagment.ResumeLayout(False)
        Me.flpSetup_6.ResumeLayout(False)
        Me.flpSetup_5.ResumeLayout(False)
        Me.flpSetup_4.ResumeLayout(False)
        Me.flpSetup_3.ResumeLayout(False)
        Me.flpSetup_2.ResumeLayout(False)
        Me.flpSetup_1.ResumeLayout(False)
        Me.flpSetup_0.ResumeLayout(False)
        Me.flpAccounts_0.ResumeLayout(False)
        Me.flpMarketing_0.ResumeLayout(False)
        Me.flpCustomerService_2.ResumeLayout(False)
        Me.flpCustomerService_1.ResumeLayout(False)
        Me.flpCustomerService_0.ResumeLayout(False)
        Me.flpWarehouse_0.ResumeLayout(False)
        Me.flpSales_6.ResumeLayout(False)
        Me.flpSales_5.ResumeLayout(False)
        Me.flpSales_4.ResumeLayout(False)
        Me.flpSales_3.ResumeLayout(False)
        Me.flpSales_2.ResumeLayout(False)
        Me.flpSales_1.ResumeLayout(False)
        Me.flpSales_0.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlMessageNew_More.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnlTaskNew_more.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlStockTake.ResumeLayout(False)
        Me.pnlUnAllocated.ResumeLayout(False)
        Me.pnlAlertSupplierReturn.ResumeLayout(False)
        Me.pnlAlertPendingCalls.ResumeLayout(False)
        Me.pnlAlertCreditNote.ResumeLayout(False)
        Me.pnlAlerStockAge.ResumeLayout(False)
        Me.pnlAlertNoProof.ResumeLayout(False)
        Me.pnlAlerts.ResumeLayout(False)
        Me.NG_Setup_UserManagement.ResumeLayout(False)
        Me.NG_Setup_Product.ResumeLayout(False)
        Me.NG_Setup_CustomerNLead.ResumeLayout(False)
        Me.NG_Setup_ImportNExport.ResumeLayout(False)
        Me.NG_Setup_Campaign.ResumeLayout(False)
        Me.NG_Setup_Other.ResumeLayout(False)
        Me.NG_Setup_PriceBook.ResumeLayout(False)
        Me.NG_CustomerService_Customer.ResumeLayout(False)
        Me.NG_CustomerService_Connection.ResumeLayout(False)
        Me.NG_CustomerService_LeadNOthers.ResumeLayout(False)
        Me.NG_Sales_Retail.ResumeLayout(False)
        Me.NG_Sales_Distribution.ResumeLayout(False)
        Me.NG_Sales_CallCenter.ResumeLayout(False)
        Me.NG_Sales_B2B.ResumeLayout(False)
        Me.NG_Sales_Fulfilment.ResumeLayout(False)
        Me.NG_Sales_Internet.ResumeLayout(False)
        Me.NG_Sales_Other.ResumeLayout(False)
        Me.NaviBarRight.ResumeLayout(False)
        Me.NaviBarButtonLeft.ResumeLayout(False)
        Me.sbMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlMiddleContainer.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.tbDashBoard.ResumeLayout(False)
        Me.pnlEmployee.ResumeLayout(False)
        Me.tpEmployee.ResumeLayout(False)
        Me.pnlDashBoardSite.ResumeLayout(False)
        Me.tpSite.ResumeLayout(False)
        Me.pnlKeyIndicatorsContainer.ResumeLayout(False)
        Me.pnlKeyIndicatorsLevel4.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.pnlKeyIndicatorsLevel3.ResumeLayout(False)
        Me.pnlLevel3DayGPTarget.ResumeLayout(False)
        Me.pnlLevel3MonthGPTarget.ResumeLayout(False)
        Me.pnlKeyIndicatorsLevel2.ResumeLayout(False)
        Me.pnlLevel2DayGPTarget.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.pnlKeyIndicatorsLevel1.ResumeLayout(False)
        Me.pnlLevel1DayGPTarget.ResumeLayout(False)
        Me.pnlLevel1MonthGPTarget.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
