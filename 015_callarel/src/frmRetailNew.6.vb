Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common.Common
Imports AxWMPLib
Imports Calritro.View.Common.frmBase
Imports calritro.cardtransaction.cardtransaction
Imports System.ComponentModel
Imports WIA

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "ShowHideNaviBandOnSaleOrderStatus"


#If False Then ' repeat of a member built from its fuller copy in another piece
    Private dtSaleOrderTemplate As New DataTable
    Private miCurrentElement As Integer = 0
#End If

    ''' <summary>
    ''' Only ordinary sales change the panels: for a sale return or a sale opened from a repair
    ''' order, the navigation bar is left exactly as it was.
    ''' </summary>
    Private Sub ShowHideNaviBandOnSaleOrderStatus()

        Try
            If Not bSaleReturn AndAlso Not IsFromRepairOrder Then
                If (Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0) Then
                    Dim currentSaleOrderDataRow As DataRow = dtSaleOrder.Rows(0)
                    ' Status 7 hides the quick links and deals panels, switches to the edit
                    ' product band and leaves early, so VisibleLargeButtons is not reset to 7 on
                    ' this path.
                    If Not currentSaleOrderDataRow("SaleOrderStatusID") Is Nothing AndAlso Not IsDBNull(currentSaleOrderDataRow("SaleOrderStatusID")) AndAlso currentSaleOrderDataRow("SaleOrderStatusID") = 7 Then
                        ShowHideQuickLinkPanel(False)
                        ShowHideDealsPanel(False)
                        nbarAdvanced.SetActiveBand(nvbndEditProduct)
                        Exit Sub
                    End If
                End If
                ' This is reached when no sale order is loaded, the table is empty, or the status
                ' is anything other than 7.
                ShowHideQuickLinkPanel(True)
                ShowHideDealsPanel(True)
                ' The quick links band is activated only if it is visible, so the active band
                ' stays as it is when quick links are hidden.
                If nvbndQuickLinks.Visible Then
                    nbarAdvanced.SetActiveBand(nvbndQuickLinks)
                End If
                nbarAdvanced.VisibleLargeButtons = 7
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#If False Then ' repeat of a member built from its fuller copy in another piece
    Dim iCampaignID As Integer = 0
    Dim mdecAmountPaid As Decimal = 0                   'Holds amount paid in DECI
    Private mbsupplierrespondstatus As Integer = 0     'Holds different supplier respond status
    'Holds changes from printer screen

    Private lstDictionaryTarrifServiceCon As Dictionary(Of Integer, System.Data.DataSet) = New Dictionary(Of Integer, System.Data.DataSet)
    Private tCustomerFieldValidationLevel As mCommon.CustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.NonConnection
#End If


#Region "COnnectionWization"


#If False Then ' repeat of a member built from its fuller copy in another piece
    Public dsDeals As New DataSet
#End If
#End Region

#Region "UpgradeEligibility"
#End Region

    ''' <summary>
    ''' Connection wizard entry that also carries the SIM number, non-connectable trackable items
    ''' and deals; the arrays and DataSets are the caller's own instances, not copies.
    ''' </summary>
    Public Sub New(ByVal bShowConnectionWizard As Integer, ByVal iConnectionDefinitionID As Integer, ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, ByVal iSelectedProductIDs() As Integer, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer, ByVal dSIMPrice As Decimal, ByVal mstrSIMNo As String, ByVal mdsNonConnectableTrackableItem As DataSet, ByVal dsDeal As DataSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        bShwConnectionWizard = bShowConnectionWizard
        iConnDefinitionID = iConnectionDefinitionID
        Me.dTariffPrice = dTariffPrice
        Me.dTariffCashBack = dTariffCashBack
        iSelectedProductIDss = iSelectedProductIDs
        Me.dHandsetPrice = dHandsetPrice
        iTrackableItemIDss = iTrackableItemIDs
        Me.dSIMPrice = dSIMPrice
        mstrSIMNoz = mstrSIMNo
        mdsNonConnectableTrackableItems = mdsNonConnectableTrackableItem
        dsDeals = dsDeal
    End Sub

    ''' <summary>
    ''' Grid entry that carries commissions instead of SIM and deal details, and marks the form as
    ''' opened from a grid.
    ''' </summary>
    Public Sub New(ByVal bShowConnectionWizard As Integer, ByVal isFromGrid As Boolean, ByVal iConnectionDefinitionID As Integer, ByVal dTariffCommission As Decimal, ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, ByVal dTariffNonStaffCommission As Decimal, ByVal iSelectedProductIDs() As Integer, ByVal dHandsetCommission As Decimal, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        bShwConnectionWizard = bShowConnectionWizard
        iConnDefinitionID = iConnectionDefinitionID
        Me.dTariffCommission = dTariffCommission
        Me.dTariffPrice = dTariffPrice
        Me.dTariffCashBack = dTariffCashBack
        Me.dTariffNonStaffCommission = dTariffNonStaffCommission
        iSelectedProductIDss = iSelectedProductIDs
        Me.dHandsetCommission = dHandsetCommission
        Me.dHandsetPrice = dHandsetPrice
        iTrackableItemIDss = iTrackableItemIDs
        isFromGrids = isFromGrid
    End Sub

    ''' <summary>
    ''' Upgrade eligibility entry: sets the sale customer and eligibility table and raises
    ''' isFromUpgradeEligibility.
    ''' </summary>
    Public Sub New(ByVal drSaleCustomer As DataRow, ByVal dtUpgElig As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SaleCustomer = drSaleCustomer
        dtUpgEligibility = dtUpgElig
        isFromUpgradeEligibility = True
    End Sub

    ''' <summary>
    ''' Returns the supplier to use for voucher processing, or 0 when the system setting has no row
    ''' or any call fails.
    ''' </summary>
    Private Function GetTPointSuppierID() As Integer
        Dim drSupplier() As DataRow
        Dim dsSetting As DataSet
        Dim dtProcess As DataTable
        Dim iProcessID, iSupplierID As Integer
        Try
            iProcessID = 0
            iSupplierID = 0
            ' Setting 31 holds the configured e-business process ID.
            dsSetting = oWS.SystemSettingList(31, Calritro.View.Common.cSession.DealerCode)
            If Not dsSetting.Tables(0) Is Nothing Then
                If dsSetting.Tables(0).Rows.Count > 0 Then
                    ' Appending an empty string turns a DBNull value into text, and Val reads only
                    ' the leading number, so "12abc" gives 12 and null or non-numeric text gives
                    ' 0.
                    iProcessID = CInt(Val(dsSetting.Tables(0).Rows(0)("Value") & ""))
                End If
            End If
            If Not dsSetting Is Nothing Then
                ' The process list is fetched only when setting 31 has a row, so an unconfigured
                ' dealer gets 0 rather than the first supplier in the list.
                If dsSetting.Tables(0).Rows.Count > 0 Then
                    dsSetting = oWS.EBusinessProcessListWithSupplierType(0, 9, Calritro.View.Common.cSession.DealerCode)
                    dtProcess = dsSetting.Tables(0)
                    ' If no process matches the configured ID, including when the ID is 0, the
                    ' supplier of the first listed process is used instead.
                    drSupplier = dsSetting.Tables(0).Select("EBusinessProcessID=" & iProcessID)
                    If drSupplier.Length > 0 Then
                        iSupplierID = CInt(drSupplier(0)("SupplierID"))
                    ElseIf Not dsSetting Is Nothing AndAlso dsSetting.Tables(0).Rows.Count > 0 Then
                        iSupplierID = CInt(dsSetting.Tables(0).Rows(0)("SupplierID"))
                    End If
                End If
            End If
            GetTPointSuppierID = iSupplierID
        Catch ex As Exception
            ' The error is shown to the user rather than rethrown, and the function returns its
            ' default value of 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' The panel and tick always follow the sale detail, so each call replaces any manual change to
    ''' the checkbox; dvSOD must be set before this runs.
    ''' </summary>
    Private Sub ETopupVoucherCheckBox()
        Dim dvETopup As New DataView
        dvETopup.Table = dvSOD.Table
        ' ProductTypeID is compared with a quoted literal, and one matching detail row is enough
        ' to show the panel and tick the box.
        dvETopup.RowFilter = "ProductTypeID = '21'"
        With chkETopupVoucher
            If dvETopup.Count > 0 Then
                pnlETopupVoucher.Visible = True
                .Checked = True
            Else
                pnlETopupVoucher.Visible = False
                .Checked = False
            End If
        End With
    End Sub


#If False Then ' repeat of a member built from its fuller copy in another piece
    Dim listDictionaryExistingNumbers As New Dictionary(Of Integer, String)
#End If

#Region "EE Settings"
#End Region

#If False Then ' repeat of a member built from its fuller copy in another piece
    Dim NaviBand_EditPrice_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)()
    Dim NaviBand_Notes_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)()
    Dim NaviBand_Address_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)()
#End If

#Region "Variables moved from CtrlConnectionParams partial class modules"
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public iSaleOrderID As Integer = -1
    'Holds the tariff type ID
    'properties added for connection on order module   
    Public mCreditCheckDetails As List(Of Calritro.View.Utility.CreditCheckDetails) = New List(Of Calritro.View.Utility.CreditCheckDetails)
#End If

#End Region

#Region "Voucher"
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public xPartialyVoucherRedeemBalance As Decimal = 0
#End If

#End Region


    'TradeIn Customer Allowance Starts
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public asdad As Decimal = 0
#End If
    'TradeIn Customer Allowance End

#Region "Payment Integration"

#End Region

End Class
