' Holds the setup and panel-reset part of a manager form built on ReportPageBase, along with the
' form's shared cell styles, lookup datasets and setting flags. The constructor builds the
' designer controls, prepares the grids and sale channels, and enables sales only when the session
' carries a positive shift ID. HidePanal puts the screen back to a neutral layout. It keeps the
' top panel visible and hides every list panel and optional control it names, so each one stays
' hidden until other code shows it again.
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.StaffCommission
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports callarel.CardTransactions
Imports callarel.My.Resources
Imports Calritro.View.Sale
Imports Calritro.View.Commission

Imports System.Web.Mail
Imports System.Data.SqlClient
Imports Salestar.PDFGenarator
Imports Calritro.View.BaseCard
Imports Calritro.View.Security
Partial Public Class frmManager
    Inherits ReportPageBase
    ''' <summary>
    ''' Cell styles for grid headers (left, right, centre aligned) and right-aligned detail cells,
    ''' kept as fields so they can be reused across the form's grids.
    ''' </summary>
    Private csHeaderLeft As New DataGridViewCellStyle
    Private csHeaderRight As New DataGridViewCellStyle
    Private csHeaderCenter As New DataGridViewCellStyle
    Private csDetailsRight As New DataGridViewCellStyle

    Private m_dsChannel As New DataSet
    Private m_dsChannel1 As New DataSet
    Private m_dsSite As New DataSet
    Private m_dsGrnStatus As New DataSet
    Private m_dsSrnStatus As New DataSet
    Private m_dsDespatchStatus As New DataSet
    Private m_dsCourier As New DataSet
    Private m_dsSupplier As New DataSet
    Private m_dsPOStatus As New DataSet
    Private m_dsEmploee As New DataSet
    Private m_dsProofReview As New DataSet
    Private m_dsNetworks As New DataSet
    Private m_dsProofQuality As New DataSet
    Private m_dsFulfillmentDespatchPending As New DataSet

    Private dsFulfillmentDespatchPending As New DataSet 'fulfillment dispatch pending 
    ''' <summary>
    ''' The current time is formatted to hours and minutes and then converted back to a DateTime, so
    ''' seconds are dropped; for example, 14:05:37 is stored as 14:05.
    ''' </summary>
    Public LastRefreshTime As DateTime = Format(Date.Now, "HH:mm")
    ''' <summary>
    ''' Kept as a string in the same HH:mm form as LastRefreshTime, starting at zero hours and zero
    ''' minutes.
    ''' </summary>
    Public RefreshInterval As String = "00:00"
    Private bSuspendedConnection As Boolean = False
    Private bCompleteWithoutRefValidated As Boolean = False
    Private mbDisallowBackOrderSales As Boolean = False
    Private mBeingRefreshed As Boolean = False
    Private bWithSaleOrderValue As Integer = 0


    Private mbSystemSettingCreditControl As Boolean = False
    Private bAllowToUpdateCustomerDeliveryStatus As Boolean = False
    Private mbAllocateStock As Boolean = False
    Private mbFulfillmentDespatchPending As Boolean = False
    Private iEbusinessProcessFulfillmentSupplierID As Integer = 0 ' store ebussient fulforier  for the sale order.
    Private mBSupplierRespond As Boolean = False
    Public mUserName As String = ""
    Public mPassWord As String = ""
    Public mURL As String = ""

    Private mbPendingDespatchLoaded As Boolean = False

    'Added for Network Refill
    Private strWsTPointNetwrokServiceURL As String = ""
    Private strWsTPointNetwrokServiceUserName As String = ""
    Private strWsTPointNetwrokServicePassword As String = ""
    Private bCreditCheckQuery As Boolean = False
    Private bFormLoad As Boolean = True
    Private bRefreshStatus As Boolean = False
    Private bDistributor As Boolean = False
    Private TaxRuleID As Integer = 2

    ''' <summary>
    ''' InitializeComponent has to run first, because GridInitialize, EnableSaleChannels and the
    ''' tsSales check all use controls that it creates; run earlier, they would find those controls
    ''' as Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GridInitialize()
        EnableSaleChannels()
        ' A ShiftID of zero or below leaves the sales toolstrip disabled for the whole life of
        ' this form instance, because the check runs only here.
        If (cSession.ShiftID > 0) Then
            tsSales.Enabled = True
        Else
            tsSales.Enabled = False
        End If
    End Sub

#Region "RefreshActions"
    ''' <summary>
    ''' Sets panel visibility only and leaves panel contents alone, so calling it more than once
    ''' gives the same layout.
    ''' </summary>
    Private Sub HidePanal()
        pnlInnerTop.Visible = True
        pnlListConnections.Visible = False
        pnlListSaleOrders.Visible = False
        pnlListPendingPickLists.Visible = False
        pnlListPendingFulfilmentInvoice.Visible = False
        pnlListPendingSupplierInvoicePayment.Visible = False
        pnlListPendingSupplierCreditNote.Visible = False
        pnlDespatchCollectionPending.Visible = False
        pnlInvoicePendding.Visible = False
        pnlIncompleteReturn.Visible = False
        pnlPOAuthorisationPending.Visible = False
        pnlSupplierDeliveryPending.Visible = False
        pnlProofReviewPending.Visible = False
        pnlWarehouse_RejectedPO.Visible = False
        pnlDealerConnections.Visible = False
        pnlRequirementPendingRaiseInvoices.Visible = False
        PnlWarehouseCustomerReceivePending.Visible = False
        pnlCopyToClipBoard.Visible = False
        pnlCreditControlPending.Visible = False
        pnlCreditControlPending_bottom.Visible = False
        pnlDistributionInvoicePending.Visible = False
        pnlCallView.Visible = False

        ' The defect, repair, loan-phone and dealer-approval panels are reset together with the
        ' list panels above.
        pnlDefectItemReceivePending.Visible = False
        pnlRepairItemInspectionPending.Visible = False
        pnlRepairInProgress.Visible = False
        pnlLoanPhoneReturnPending.Visible = False
        pnlDefectItemCheckout.Visible = False
        pnlDealerApprovalSearch.Visible = False

        ' Both filter buttons stay enabled, but only Hide is visible, so the filter area is
        ' treated as currently shown.
        btnShowFilter.Enabled = True
        btnHideFilter.Enabled = True

        btnHideFilter.Visible = True
        btnShowFilter.Visible = False
        ' Select-all, order validation and dispatch-date controls are hidden here as well, so they
        ' do not carry over from whichever panel was shown before.
        chkSelectAll.Visible = False
        pnlOrderValidate.Visible = False
        chkByDispatchDate.Visible = False
        pnlDocumentPrint.Visible = False
        pnlInvoiceCreditNotePrintPending.Visible = False
        pnlDealerRetrunRecivePending.Visible = False
        pnlCallsWithOutAudioClips.Visible = False
        pnlDealerReturn.Visible = False

        pnlSuspendedConnecions.Visible = False
        pnlSaleOrderLayaway.Visible = False

    End Sub

#End Region
End Class
