' Backs the retail sale form: it links the welcome-letter grid to a template picker and holds the
' properties that callers set to load a sale order, attach a customer, and add or remove products
' and tracked items. Several setters act at once when assigned. They change the shared tables
' dtSaleOrderDetail, dtSaleOrderItem and dtTrackableItem, the session cache in cSession.dsCache,
' and stock through UpdateInventory. The removal setters read the product from the row currently
' selected in the dvSOD binding, so that row must be positioned before they are assigned.
' Credentials for the two web services are built from the session on first use and then reused,
' and Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Stock
Imports Calritro.View.Common.wsSaleServiceAPI
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Utility
Imports System.Drawing.Printing
Imports wia = WIALib
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Spire.Pdf
Imports Spire.Pdf.Texts
Imports Spire.Pdf.Fields

Partial Public Class frmRetailNew


#Region "Events"

    ''' <summary>
    ''' Gives the column 2 button of each newly added row the caption "...". Rows from e.RowIndex
    ''' through e.RowIndex + e.RowCount - 1 are covered, so index 4 with count 3 sets rows 4, 5 and
    ''' 6.
    ''' </summary>
    Private Sub dgvWelcomeLetter_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvWelcomeLetter.RowsAdded

        For iRow As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            For Each dgvc As DataGridViewCell In dgvWelcomeLetter.Rows(iRow).Cells
                If dgvc.ColumnIndex = 2 Then
                    ' The cast assumes column 2 holds button cells; any other cell type in that
                    ' column would throw here.
                    CType(dgvc, DataGridViewButtonCell).Value = "..."
                End If
            Next
        Next

    End Sub

    Private Sub dgvWelcomeLetter_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvWelcomeLetter.EditingControlShowing

    End Sub
    Private Sub LastColumnComboSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reacts only to clicks in column 2, the column that RowsAdded captions, and opens the
    ''' template dialog only after right 1215 passes.
    ''' </summary>
    Private Sub dgvWelcomeLetter_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWelcomeLetter.CellClick

        If e.ColumnIndex = 2 Then


            Dim _iFormRightID As Integer = 1215
            ' The right is checked for the sale person when iSalePersonID is nonzero, and
            ' otherwise for the logged-in employee. Because the Then branch is empty, a failed
            ' check does nothing further.
            If Not frmUserRightsValidate.VerifyUserRight(_iFormRightID, 2, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), True) Then
            Else
                Dim frm As New frmSelectWelcomeLetterTemplate
                ' The dialog is given the grid row's bound DataRowView object itself, and the grid
                ' is refreshed afterwards so that any change the dialog makes to that row shows
                ' up.
                Dim selectedRow As DataRowView = CType(dgvWelcomeLetter.Rows(e.RowIndex).DataBoundItem, DataRowView)
                frm.TemplateSelelectedRow = selectedRow
                frm.ShowDialog()
                ' ShowDialog returns only once the dialog closes. A form shown modally is not
                ' disposed when it closes, so it is disposed explicitly here.
                frm.Dispose()
                dgvWelcomeLetter.Refresh()
                System.Windows.Forms.Application.DoEvents()


            End If

        End If
    End Sub

#End Region

#Region "Variables"

#End Region
#Region "Properties"

    Private ReadOnly Property _SiteShiftID() As Integer
        Get
            Return fSiteShiftID

        End Get
    End Property
#End Region
#Region "Properties"


    ''' <summary>
    ''' Builds the sale service credentials from the session dealer code, user name and password on
    ''' first read, then returns that same instance. Assigning Nothing makes the next read rebuild
    ''' them from the session.
    ''' </summary>
    Private Property AuthWsSaleService As wsSaleServiceAPI.Authentication
        Get
            If Me.auth_wsSaleService Is Nothing Then
                Me.auth_wsSaleService = New wsSaleServiceAPI.Authentication()
                Me.auth_wsSaleService.DealerCode = cSession.DealerCode
                Me.auth_wsSaleService.UserName = cSession.UserName
                Me.auth_wsSaleService.Password = cSession.Password
            End If
            Return Me.auth_wsSaleService
        End Get
        Set(ByVal value As wsSaleServiceAPI.Authentication)
            Me.auth_wsSaleService = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same lazy pattern for the utility service. It keeps a separate field because each
    ''' service proxy defines its own Authentication type.
    ''' </summary>
    Private Property AuthWsUtilityAPI() As wsUtilityAPI.Authentication
        Get
            If Me.auth_wsUtilityAPI Is Nothing Then
                Me.auth_wsUtilityAPI = New wsUtilityAPI.Authentication()
                Me.auth_wsUtilityAPI.DealerCode = cSession.DealerCode
                Me.auth_wsUtilityAPI.UserName = cSession.UserName
                Me.auth_wsUtilityAPI.Password = cSession.Password
            End If
            Return Me.auth_wsUtilityAPI
        End Get
        Set(ByVal value As wsUtilityAPI.Authentication)
            Me.auth_wsUtilityAPI = value
        End Set
    End Property
#End Region

#Region "Property"
    Public Property LoyaltyCardNumber() As String
        Get
            Return mLoyaltyCardNumber
        End Get
        Set(ByVal Value As String)
            mLoyaltyCardNumber = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the field's dictionary object itself, so callers share it with the form
    ''' and can change it.
    ''' </summary>
    Public Property NetworkExistingNumbers() As Dictionary(Of Integer, String)
        Get
            Return listDictionaryExistingNumbers
        End Get
        Set(ByVal Value As Dictionary(Of Integer, String))
            listDictionaryExistingNumbers = Value
        End Set
    End Property
    ''' <summary>
    ''' Opens an existing order. The form stops being a new sale, setting 1072 and right 1078 are
    ''' read for the kit-fund feature, and ListSale fills the tables. With bDisplaySaleOrder False
    ''' the order is prepared for editing: its rows are stamped, its items are re-flagged, and its
    ''' trackable items are cached. With True the order is only shown and the kit-fund controls are
    ''' disabled.
    ''' </summary>
    Public WriteOnly Property SaleOrderID(Optional ByVal bDisplaySaleOrder As Boolean = False) As Integer

        Set(ByVal Value As Integer)
            bNewSale = False

            iSaleOrderID = Value
            ' The setting is read only when its row exists; otherwise
            ' bAllowRetailKitFundSystemSetting keeps whatever value it already had.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072").Length > 0 Then
                bAllowRetailKitFundSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072")(0)("Value")
            End If
            ' This right is checked for the logged-in employee rather than the sale person, and
            ' its result only gates the kit-fund lookup further down.
            bAllowToAddKitFundkDiscount = frmUserRightsValidate.VerifyUserRight(1078, 2, cSession.LogedInEmployeeID, False)
            mbDisplaySaleOrder = bDisplaySaleOrder


            Me.ListSale(iSaleOrderID)
            If Not mbDisplaySaleOrder Then
                Dim dr As DataRow
                ' Selecting CurrentRows skips rows already deleted from dtSaleOrderDetail, because
                ' writing to a deleted row would throw.
                For Each dr In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                Next
                ' Comparing an Integer with Nothing compares it with 0, so a nonzero fulfilment
                ' site is used and otherwise the logged-in site. The merged rows go into the
                ' shared cache table that dtTrackableItem then points to.
                If Not iFullfilmentSiteID = Nothing Then
                    cSession.dsCache.Merge(Common.oWS.TrackableItemList(iFullfilmentSiteID, 0, 0, 0, iSaleOrderID, cSession.DealerCode).Tables("tblTrackableItem"))
                Else
                    cSession.dsCache.Merge(Common.oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, 0, iSaleOrderID, cSession.DealerCode).Tables("tblTrackableItem"))

                End If
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")

                Dim drItem As DataRow
                Dim drInventory As DataRow
                ' Every order item, and each cached trackable row with the same TrackableItemID,
                ' is set to ItemStatusID 3 so the two tables stay in step.
                For Each drItem In dtSaleOrderItem.Rows
                    drItem("ItemStatusID") = 3
                    Dim drTrackableItem As DataRow() = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID=" & drItem("TrackableItemID"))
                    Dim i As Integer
                    For i = 0 To drTrackableItem.Length - 1
                        drInventory = drTrackableItem(i)
                        drInventory("ItemStatusID") = 3
                    Next
                Next

                ' The buttons are enabled only when the detail view has rows; for an empty order
                ' they are left as they were.
                If dvSOD.Count > 0 Then
                    Me.ChangeButtonState(True, True, True, True)
                End If
            End If

            ' The kit-fund balance is fetched only for a customer with a positive ID, and only
            ' when both the setting and the right are on. Only the first summary row is used.
            If iCustomerID > 0 AndAlso bAllowRetailKitFundSystemSetting AndAlso bAllowToAddKitFundkDiscount Then
                Dim dtKitFund As DataTable = Common.oWS.CustomerKitFundSummary(iCustomerID, iSaleOrderID, cSession.DealerCode).Tables("tblCustomerKitFundSummary")
                drCustomerKitFund = If(dtKitFund.Rows.Count > 0, dtKitFund.Rows(0), Nothing)
                If Not drCustomerKitFund Is Nothing Then
                    ' A null balance counts as 0. The value is rounded to two places with halves
                    ' going away from zero, so 7.125 becomes 7.13 and displays as "7.13", while
                    ' 0.5 displays as "0.50".
                    iIntitialKitFndBalance = Math.Round(IIf(IsDBNull(drCustomerKitFund("Balance")), 0, drCustomerKitFund("Balance")), 2, MidpointRounding.AwayFromZero)
                    lnkKitfundBalance.Text = Format(Math.Round(IIf(IsDBNull(drCustomerKitFund("Balance")), 0, drCustomerKitFund("Balance")), 2, MidpointRounding.AwayFromZero), "#0.00")
                End If


                ' A display-only order keeps its balance visible, but the kit fund cannot be
                ' applied to it.
                If mbDisplaySaleOrder Then
                    btnApplyKitfund.Enabled = False
                    txtKitfundAmount.Enabled = False
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' SetNavigationButton runs only for a non-null array. Assigning Nothing clears the field but
    ''' leaves the navigation as it was.
    ''' </summary>
    Public Property ConnectionIDs() As Integer()
        Get
            Return iConnectionIDs
        End Get
        Set(ByVal Value As Integer())
            iConnectionIDs = Value
            If iConnectionIDs IsNot Nothing Then
                Me.SetNavigationButton()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Handles each ID in turn. AddTrackableItem receives a one-element array, and only when it
    ''' returns True is the product added through AddItem and stock adjusted, so a rejected ID adds
    ''' nothing. Buy-back items pass 1 as the third UpdateInventory argument; ordinary items leave
    ''' it out.
    ''' </summary>
    Public WriteOnly Property SelectedTrackableItemIDs(Optional ByVal bDeal As Boolean = False, Optional ByVal IsBuyBackProduct As Boolean = False) As Integer()

        Set(ByVal Value As Integer())

            Try
                Dim drTrackableItem As DataRow
                Dim iTrackableItemIDs(), iProductIDs() As Integer


                iSelectedTrackableItemIDs = Value

                For Each i As Integer In Value

                    ' Each ID must already be in dtTrackableItem; indexing an empty Select result
                    ' throws, and the Catch rethrows that exception.
                    drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & i)(0)
                    If Not drTrackableItem Is Nothing Then

                        iTrackableItemIDs = New Integer(0) {CType(drTrackableItem("TrackableItemID"), Integer)}

                        If AddTrackableItem(iTrackableItemIDs,, IsBuyBackProduct) Then


                            iProductIDs = New Integer(0) {CType(drTrackableItem("ProductID"), Integer)}
                            AddItem(iProductIDs,, i,,,,,,,,,,,, bDeal,,,, IsBuyBackProduct)
                            If IsBuyBackProduct Then
                                UpdateInventory(CType(drTrackableItem("ProductID"), Integer), i, 1)
                            Else
                                UpdateInventory(CType(drTrackableItem("ProductID"), Integer), i)
                            End If
                        End If


                    End If
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Stores the row first so that the customer display and both promotion calls, which run in
    ''' that order, all see the new drSaleCustomer.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal Value As DataRow)

            drSaleCustomer = Value
            Me.SetCustomer()
            Me.FormatAndPopulatePromotions()
            Me.ReCalculateAndApplyPromotions()
        End Set
    End Property

    Public WriteOnly Property CustomerDetails() As DataSet
        Set(ByVal Value As DataSet)
            dsCustomerDetail = Value
        End Set
    End Property



    ''' <summary>
    ''' An omitted iConnectionID is Nothing, which for an Integer means 0. All products go through a
    ''' single AddItem call, then UpdateInventory runs once per product with 0 as the trackable ID.
    ''' </summary>
    Public WriteOnly Property SelectedProductIDs(Optional ByVal iConnectionID As Integer = Nothing, Optional ByVal bDeal As Boolean = False, Optional ByVal isbuyBack As Boolean = False) As Integer()

        Set(ByVal Value As Integer())

            iSelectedProductIDs = Value
            miConnectionID = iConnectionID

            AddItem(Value,,,,,,,,,,,,,, bDeal,,,, isbuyBack)
            For Each iProductID As Integer In Value
                UpdateInventory(iProductID, 0)
            Next
        End Set
    End Property

    Public WriteOnly Property IsConnectionEdit() As Boolean

        Set(ByVal Value As Boolean)
            bIsConnectionEdit = Value
        End Set
    End Property

    Public Property IsFromRepairOrder() As Boolean
        Get
            Return bFromRepairOrder
        End Get
        Set(ByVal Value As Boolean)
            bFromRepairOrder = Value
        End Set
    End Property

    Public Property IsRepairOrderProcessComplete() As Boolean
        Get
            Return bRepairOrderProcessComplete
        End Get
        Set(ByVal Value As Boolean)
            bRepairOrderProcessComplete = Value
        End Set
    End Property
    Public WriteOnly Property IsConnection() As Boolean

        Set(ByVal Value As Boolean)
            bIsConnection = Value
        End Set
    End Property
    Public WriteOnly Property SetNonConnectableTrackableItem() As DataSet
        Set(ByVal Value As DataSet)
            ' AddNonConnectableTrackableDealItem runs only when a non-null DataSet is assigned.
            mdsNonConnectableTrackableItem = Value
            If Value IsNot Nothing Then
                Me.AddNonConnectableTrackableDealItem()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Removes one tracked item, Value(0), from the product on the selected dvSOD row; Value must
    ''' not be empty, and any later elements are ignored. Ordinary lines hold positive quantities
    ''' and buy-back lines negative ones. That is why the ordinary branch tests 1 and Quantity - 1,
    ''' while the buy-back branch tests -1 and Quantity + 1.
    ''' </summary>
    Public WriteOnly Property RemoveTrackableItemIDs(Optional ByVal IsbuyBack As Boolean = False) As Integer()

        Set(ByVal Value As Integer())

            Try
                Dim cmSaleOrderDetail As CurrencyManager
                Dim dr() As DataRow
                Dim bOutOfStock As Boolean

                ' Product, type and detail ID all come from the binding's current position, so a
                ' detail row must be selected before this setter is assigned.
                cmSaleOrderDetail = CType(BindingContext.Item(dvSOD), CurrencyManager)
                Dim iProductID As Integer = CType(CType(cmSaleOrderDetail.Current, DataRowView)("ProductID"), Integer)

                Dim iProductTypeID As Integer = CType(CType(cmSaleOrderDetail.Current, DataRowView)("ProducttypeID"), Integer)
                Dim iSaleorderdetailID As Integer = CType(CType(cmSaleOrderDetail.Current, DataRowView)("SaleOrderDetailId"), Integer)
                ' In voucher mode the match is narrowed to the selected detail line, so only that
                ' line is affected. Otherwise any non-connectable line for the product matches.
                If IsVoucherMeAllowed = True AndAlso iProductTypeID = EnumProductType.Voucher Then
                    dr = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & iProductID & "and saleorderdetailid=" & iSaleorderdetailID)
                Else
                    dr = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & iProductID)
                End If

                If Not IsbuyBack Then
                    If dr.Length > 0 Then
                        ' Only the first matching line, dr(0), decides which branch runs.
                        If dr(0)("Quantity") = 1 Then
                            Dim dr1() As DataRow
                            Dim dr2() As DataRow
                            Dim iSaleorderdetailID1 As Integer
                            If IsVoucherMeAllowed = True AndAlso iProductTypeID = EnumProductType.Voucher Then
                                dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0) & "and saleorderdetailid=" & iSaleorderdetailID)
                            Else
                                dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0))
                            End If

                            If dr1.Length > 0 Then
                                ' The item's detail ID is saved before the item row is deleted,
                                ' because it is needed afterwards to find the parent line. A
                                ' non-null bOutOfStock value marks the removal, and the stock
                                ' restore below is then skipped.
                                iSaleorderdetailID1 = CType(IIf(CStr(dr1(0)("SaleOrderDetailID") & "") = "", 0, CInt(dr1(0)("SaleOrderDetailID"))), Integer)
                                bOutOfStock = CType(IIf(IsDBNull(dr1(0)("bOutOfStock")), False, True), Boolean)
                                dr1(0).Delete()
                            End If

                            If IsVoucherMeAllowed = True AndAlso iProductTypeID = EnumProductType.Voucher Then
                                dr2 = dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleorderdetailID)
                            Else
                                dr2 = dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleorderdetailID1)
                            End If

                            If Not dr2 Is Nothing AndAlso dr2.Length > 0 Then
                                ' The parent line is deleted only when removing this item leaves
                                ' it at zero, as with a quantity of 1.
                                If dr2(0)("Quantity") - 1 = 0 Then
                                    dr2(0).Delete()
                                End If
                            Else
                                ' If no parent line was found by ID, the first product match found
                                ' earlier is deleted instead.
                                dr(0).Delete()
                            End If
                        Else
                            Dim dr1() As DataRow
                            Dim dr2() As DataRow
                            Dim iSaleorderdetailID1 As Integer
                            dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0))
                            If dr1.Length > 0 Then
                                iSaleorderdetailID1 = CType(IIf(CStr(dr1(0)("SaleOrderDetailID") & "") = "", 0, CInt(dr1(0)("SaleOrderDetailID"))), Integer)
                                bOutOfStock = CType(IIf(IsDBNull(dr1(0)("bOutOfStock")), False, True), Boolean)
                                dr1(0).Delete()
                            End If

                            dr2 = dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleorderdetailID1)
                            If Not dr2 Is Nothing AndAlso dr2.Length > 0 Then
                                If dr2(0)("Quantity") - 1 = 0 Then
                                    dr2(0).Delete()
                                End If
                            End If

                            ' Resets the line's ActualCost to the average of its remaining items,
                            ' counting null costs as 0. The deleted item is left out because
                            ' Select returns only current rows by default. Remaining costs of
                            ' 10.00 and 14.00 give 12.00; with no items left the cost is
                            ' unchanged.
                            If Not dtSaleOrderItem Is Nothing Then
                                If dtSaleOrderItem.Rows.Count > 0 Then
                                    Dim dSum As Decimal = 0
                                    Dim iCount As Decimal = 0
                                    Dim dr3() As DataRow = dtSaleOrderItem.Select("SaleOrderDetailID=" & iSaleorderdetailID1)
                                    If dr3.Length > 0 Then
                                        Dim drOI As DataRow
                                        For Each drOI In dr3
                                            dSum = dSum + (IIf(IsDBNull(drOI("ActualCost")), 0, drOI("ActualCost")))
                                            iCount = iCount + 1
                                        Next
                                    End If
                                    If dr2.Length > 0 AndAlso iCount > 0 Then
                                        dr2(0)("ActualCost") = dSum / iCount
                                    End If
                                End If
                            End If

                        End If
                        ' Stock is restored, with 1 as the third argument, only for items not
                        ' marked out of stock.
                        If Not bOutOfStock Then


                            UpdateInventory(iProductID, Value(0), 1)
                        End If
                    End If

                Else
                    If dr.Length > 0 Then
                        ' This mirrors the ordinary branch for buy-back lines: a quantity of -1
                        ' plays the role of 1, and a line is deleted when adding 1 brings it to
                        ' zero.
                        If dr(0)("Quantity") = -1 Then
                            Dim dr1() As DataRow
                            Dim dr2() As DataRow
                            dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0))
                            Dim iSaleorderdetailID1 As Integer
                            If dr1.Length > 0 Then
                                iSaleorderdetailID1 = CType(IIf(CStr(dr1(0)("SaleOrderDetailID") & "") = "", 0, CInt(dr1(0)("SaleOrderDetailID"))), Integer)
                                bOutOfStock = CType(IIf(IsDBNull(dr1(0)("bOutOfStock")), False, True), Boolean)
                                dr1(0).Delete()
                            End If
                            dr2 = dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleorderdetailID1)
                            If Not dr2 Is Nothing AndAlso dr2.Length > 0 Then
                                If dr2(0)("Quantity") + 1 = 0 Then
                                    dr2(0).Delete()
                                End If
                            Else
                                dr(0).Delete()
                            End If
                        Else
                            Dim dr1() As DataRow
                            Dim dr2() As DataRow
                            dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0))
                            Dim iSaleorderdetailID1 As Integer
                            If dr1.Length > 0 Then
                                iSaleorderdetailID1 = CType(IIf(CStr(dr1(0)("SaleOrderDetailID") & "") = "", 0, CInt(dr1(0)("SaleOrderDetailID"))), Integer)
                                bOutOfStock = CType(IIf(IsDBNull(dr1(0)("bOutOfStock")), False, True), Boolean)
                                dr1(0).Delete()
                            End If

                            dr2 = dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleorderdetailID1)
                            If Not dr2 Is Nothing AndAlso dr2.Length > 0 Then
                                If dr2(0)("Quantity") + 1 = 0 Then
                                    dr2(0).Delete()
                                End If
                            End If
                        End If
                        ' Buy-back removal makes no UpdateInventory call. Instead, a nonzero ID
                        ' that is not out of stock is deleted from dtTrackableItem and from both
                        ' buy-back cache tables.
                        If Not bOutOfStock Then
                            If Value(0) <> 0 Then
                                dr = dtTrackableItem.Select("TrackableItemID=" & Value(0))
                                If dr.Length > 0 Then
                                    dr(0).Delete()
                                End If
                                Dim drTrackableItem() As DataRow = cSession.dsCache.Tables("tblTrackableItemBuyBack").Select("TrackableItemID=" & Value(0))
                                Dim drTBN() As DataRow = cSession.dsCache.Tables("tblTrackableNumberBuyBack").Select("TrackableItemID=" & Value(0))
                                For Each row As DataRow In drTrackableItem
                                    row.Delete()
                                Next
                                For Each row As DataRow In drTBN
                                    row.Delete()
                                Next

                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Unlike RemoveTrackableItemIDs, this matches any detail line for the product, connectable or
    ''' not. It deletes only the item row for Value(0) and leaves the detail line's quantity and
    ''' cost untouched.
    ''' </summary>
    Public WriteOnly Property RemoveTrackableItemIDsAll(Optional ByVal IsbuyBack As Boolean = False) As Integer()

        Set(ByVal Value As Integer())

            Try
                Dim cmSaleOrderDetail As CurrencyManager
                Dim dr() As DataRow
                Dim bOutOfStock As Boolean

                cmSaleOrderDetail = CType(BindingContext.Item(dvSOD), CurrencyManager)
                Dim iProductID As Integer = CType(CType(cmSaleOrderDetail.Current, DataRowView)("ProductID"), Integer)

                dr = dtSaleOrderDetail.Select("ProductID=" & iProductID)

                If dr.Length > 0 Then
                    Dim dr1() As DataRow
                    dr1 = dtSaleOrderItem.Select("TrackableItemID=" & Value(0))

                    Dim iSaleorderdetailID1 As Integer
                    If dr1.Length > 0 Then
                        iSaleorderdetailID1 = CType(IIf(CStr(dr1(0)("SaleOrderDetailID") & "") = "", 0, CInt(dr1(0)("SaleOrderDetailID"))), Integer)
                        bOutOfStock = CType(IIf(IsDBNull(dr1(0)("bOutOfStock")), False, True), Boolean)
                        dr1(0).Delete()
                    End If
                    ' Out-of-stock items are skipped here as well. Ordinary items have their stock
                    ' restored with 1, while buy-back items are removed from dtTrackableItem and
                    ' from both buy-back cache tables.
                    If Not bOutOfStock Then
                        If Not IsbuyBack Then
                            UpdateInventory(iProductID, Value(0), 1)
                        Else
                            If Value(0) <> 0 Then
                                dr = dtTrackableItem.Select("TrackableItemID=" & Value(0))
                                If dr.Length > 0 Then
                                    dr(0).Delete()
                                End If
                                Dim drTrackableItem() As DataRow = cSession.dsCache.Tables("tblTrackableItemBuyBack").Select("TrackableItemID=" & Value(0))
                                Dim drTBN() As DataRow = cSession.dsCache.Tables("tblTrackableNumberBuyBack").Select("TrackableItemID=" & Value(0))
                                For Each row As DataRow In drTrackableItem
                                    row.Delete()
                                Next
                                For Each row As DataRow In drTBN
                                    row.Delete()
                                Next
                            End If

                        End If
                    End If

                End If


            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property

#End Region

End Class
