' Helpers for the retail sale form that work on in-memory DataTables: company details from the
' session, stock and location lookups in the session cache, merged inventory audit rows, stock
' discrepancy rows, removal of the grid's current sale line, a trackable-item picker dialog, and
' VAT arithmetic. Most lookups build DataTable.Select expressions by concatenating integer IDs.
' The site used is iFullfilmentSiteID when it is nonzero, otherwise the logged-in site. Errors are
' rethrown, except in GetProductTypeID and the two VAT helpers, which return 0 instead. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.UserControls
Imports Salestar.CardTransactions
Imports calritro.cardtransaction


Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Fills the three ByRef outputs from the first row of the session's company data, using "" for
    ''' any DBNull column; an empty table sets all three to "". Registration receives the
    ''' RegisteredName column.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim ds As DataSet = cSession.CompanyData
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")), "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddress")), "", dr("FullAddress"))
                Registration = IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the LocationID of a trackable item, or 0 when the ID is 0 or no row matches. For
    ''' returns, dtSaleOrderItem is searched first and its answer is final, even 0, so the cache is
    ''' not consulted. If dtSaleOrderItem is Nothing, the search falls through to the cached
    ''' tblTrackableItem. If that table is missing too, the function ends without a Return and
    ''' yields the Integer default 0.
    ''' </summary>
    Private Function GetTrackableLocationID(ByVal iTrackableItemID As Integer, Optional ByVal bIsReturn As Boolean = False) As Integer
        Try
            Dim drLoc() As DataRow
            If Not iTrackableItemID = 0 Then
                If bIsReturn = True Then
                    If dtSaleOrderItem IsNot Nothing Then
                        drLoc = dtSaleOrderItem.Select("TrackableItemID=" & iTrackableItemID)
                        If drLoc.Length > 0 Then
                            Return CInt(drLoc(0)("LocationID"))
                        Else
                            Return 0
                        End If

                    End If
                End If
                If cSession.dsCache.Tables("tblTrackableItem") Is Nothing = False Then
                    drLoc = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID=" & iTrackableItemID)
                    If drLoc.Length > 0 Then
                        Return CInt(drLoc(0)("LocationID"))
                    Else
                        Return 0
                    End If
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Records one inventory movement, merging into an existing audit row when site, location,
    ''' product, object type, object ID, old status and new status all match. Zero location or old
    ''' status is stored as DBNull and matched with isnull(...,0), so 0 and DBNull count as the same
    ''' key. Example: two calls for the same key with quantities 1 and 2 leave one row with Quantity
    ''' 3. The call returns True or throws.
    ''' </summary>
    Private Function InventoryAuditAdd(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iLocationQty As Integer, ByVal iObjectTypeID As Integer, ByVal iObjectID As Integer, ByVal iOldStatusID As Integer, ByVal iNewStatusID As Integer, Optional ByVal iTrackableItemID As Integer = 0) As Boolean
        Try
            Dim dr As DataRow
            Dim dra() As DataRow = dtInventoryAudit.Select("OriginalSiteID = " & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & " and ProductID = " & iProductID & " and ObjectTypeID = " & iObjectTypeID & " and ObjectID = " & iObjectID & " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & " and NewStatusID = " & iNewStatusID)
            If dra IsNot Nothing AndAlso dra.Length > 0 Then
                dr = dra(0)
            Else
                dr = dtInventoryAudit.NewRow()
            End If

            ' The key columns are rewritten even on a merged row; EventDate and the employee
            ' columns take the latest call's values.
            dr("OriginalSiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
            dr("OriginalLocationID") = IIf(iLocationID = 0, DBNull.Value, iLocationID)
            dr("ProductID") = iProductID
            dr("ObjectTypeID") = iObjectTypeID
            dr("ObjectID") = iObjectID
            dr("OldStatusID") = IIf(iOldStatusID = 0, DBNull.Value, iOldStatusID)
            dr("NewStatusID") = iNewStatusID
            dr("EventDate") = Date.Now()
            dr("EmployeeID") = cSession.LogedInEmployeeID
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            If dra IsNot Nothing AndAlso dra.Length > 0 Then
                dr("Quantity") += iLocationQty
            Else
                dr("Quantity") = iLocationQty
            End If
            If dra Is Nothing OrElse dra.Length <= 0 Then
                dtInventoryAudit.Rows.Add(dr)
            End If

            ' A detail row is added on every call with a nonzero trackable ID, even when the audit
            ' row was merged, so one audit row can own several detail rows.
            If iTrackableItemID <> 0 Then
                Dim drD As DataRow

                drD = dtInventoryAuditDetail.NewRow()
                ' The detail row links to its parent through the InventoryAuditID held by the
                ' audit row.
                drD("InventoryAuditID") = dr("InventoryAuditID")
                drD("TrackableItemID") = iTrackableItemID

                dtInventoryAuditDetail.Rows.Add(drD)

            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Counts the cached discrepancy rows for the product rather than summing their DiscrepancyQty.
    ''' If the cache has no tblStockDiscrepancy table, the function ends without a Return and yields
    ''' 0.
    ''' </summary>
    Private Function GetDiscrepancyQty(ByVal iProductID As Integer) As Integer
        Try
            If cSession.dsCache.Tables("tblStockDiscrepancy") Is Nothing = False Then
                Dim Rows() As DataRow = cSession.dsCache.Tables("tblStockDiscrepancy").Select("ProductID=" & iProductID)

                Return Rows.Length
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds a discrepancy row to the cached tblStockDiscrepancy for the current sale order and
    ''' returns its StockDiscrepancyID. The product must exist in dtProduct, because its
    ''' DefaultLocationID supplies the location.
    ''' </summary>
    Private Function DiscrepancyAdd(ByVal iProductID As Integer, ByVal iQty As Integer) As Integer
        Dim dr As DataRow
        Dim Productrow() As DataRow
        Productrow = dtProduct.Select("ProductID=" & iProductID)
        Try
            dr = cSession.dsCache.Tables("tblStockDiscrepancy").NewRow
            dr("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
            ' Productrow(0) throws when dtProduct has no row for the product, so no discrepancy
            ' row is added in that case.
            dr("LocationID") = Productrow(0)("DefaultLocationID")
            dr("Date") = Now()
            dr("EmployeeID") = cSession.LogedInEmployeeID
            dr("ProductID") = iProductID
            dr("ItemStatusID") = 3
            dr("DiscrepancyTypeID") = 3
            dr("DiscrepancyQty") = iQty
            dr("SaleOrderID") = iSaleOrderID
            dr("bIsResolved") = 0
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            cSession.dsCache.Tables("tblStockDiscrepancy").Rows.Add(dr)
            Return dr("StockDiscrepancyID")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Calls UpdateInventory once for every sale order item row, passing its TrackableItemID with
    ''' the fixed arguments 0 and 1.
    ''' </summary>
    Private Sub ReleaseItem()
        Dim dr As DataRow

        Try
            For Each dr In dtSaleOrderItem.Rows

                UpdateInventory(0, dr("TrackableItemID"), 1)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function GetProductTypeID(ByVal iProductID As Integer) As Integer
        Try
            ' A missing product makes the (0) index throw, and a missing tblProduct table fails
            ' too; both are caught and give 0.
            Return cSession.dsCache.Tables("tblProduct").Select("ProductID =" & iProductID)(0)("ProductTypeID")
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns the stock available at the active site: located rows add to QtyInStock, while a row
    ''' with no LocationID supplies the reserved quantity. When there are several unlocated rows,
    ''' the last one read sets the reservation.
    ''' </summary>
    Private Function GetQtyInStock(ByVal iProductID As Integer) As Integer
        Dim iQtyS As Integer
        Dim iQtyR As Integer

        Try
            Dim drs() As DataRow = dtInventory.Select("ProductID=" & iProductID & " and SiteID=" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID))

            Dim dr As DataRow
            For Each dr In drs
                If IsDBNull(dr("LocationID")) = True Then
                    iQtyR = IIf(IsDBNull(dr("QtyReserved")), 0, dr("QtyReserved"))
                Else
                    iQtyS += IIf(IsDBNull(dr("QtyInStock")), 0, dr("QtyInStock"))
                End If
            Next

            ' Clamped at zero. Example: located quantities 5 and 3 with 2 reserved give 6; with 10
            ' reserved the result is 0.
            Return IIf((iQtyS - iQtyR) > 0, iQtyS - iQtyR, 0)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Removes a row from the datagrid
    ''' </summary>
    ''' <param name="ProductID"></param>
    Private Sub RemoveItem(ByVal ProductID As Integer)
        ' The line acted on comes from the grid's current row through the dvSOD CurrencyManager;
        ' the ProductID argument is not read.
        Dim SelectedProductTypeID As Integer
        Dim SelectedProductID As Integer
        Dim cmItems As CurrencyManager
        Dim drItem() As DataRow
        Dim SaleOrderDetailID As Integer
        Dim drItemSaleOrderItem() As DataRow
        Dim bBuyBack As Boolean
        Try
            cmItems = CType(BindingContext(dvSOD), CurrencyManager)

            SelectedProductID = CInt(CType(cmItems.Current, DataRowView)("ProductID"))
            SelectedProductTypeID = CInt(CType(cmItems.Current, DataRowView)("ProducttypeID"))
            SaleOrderDetailID = CType(cmItems.Current, DataRowView)("SaleOrderDetailId")
            ' For product type 20 with IsVoucherMeAllowed set, the filter also matches the current
            ' SaleOrderDetailID, so the selected line is targeted. Otherwise the first
            ' non-connectable detail row for the product is used.
            If IsVoucherMeAllowed = True AndAlso SelectedProductTypeID = 20 Then
                drItem = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & SelectedProductID & "and saleorderdetailid=" & SaleOrderDetailID)
            Else
                drItem = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & SelectedProductID)
            End If

            If drItem.Length > 0 Then
                If Not drItem(0)("bIsConnectable") Then
                    ' Trackable lines are not deleted here. Instead, one trackable item ID is
                    ' handed to the RemoveTrackableItemIDs property, keyed by the buy-back flag.
                    ' Non-trackable lines are deleted directly.
                    If CBool(drItem(0)("IsTrackable")) = True Then
                        ' If dtSaleOrderItem is Nothing or empty, drItemSaleOrderItem stays
                        ' Nothing and the status-based fallback below runs.
                        If Not dtSaleOrderItem Is Nothing AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                            drItemSaleOrderItem = dtSaleOrderItem.Select("SaleOrderDetailID=" & drItem(0)("SaleOrderDetailID"))
                        End If
                        If Not drItemSaleOrderItem Is Nothing AndAlso drItemSaleOrderItem.Length > 0 Then
                            ' A DBNull bBuyBack is treated as False.
                            If Information.IsDBNull(drItem(0)("bBuyBack")) Then
                                bBuyBack = False
                            Else
                                bBuyBack = CBool(drItem(0)("bBuyBack"))
                            End If

                            ' Only the first sale order item of the detail line is passed on.
                            RemoveTrackableItemIDs(bBuyBack) = New Integer() {CInt(drItemSaleOrderItem(0)("TrackableItemID"))}
                        Else
                            'If above condition fails in case DBnull it is newly added
                            Dim drNewTrackable() As DataRow
                            ' Picks the product's first trackable item whose status is 3 or 2 and
                            ' passes it with buy-back False.
                            drNewTrackable = dtTrackableItem.Select("ProductID=" & SelectedProductID & " and (ItemStatusID=3 or ItemStatusID=2)")
                            If drNewTrackable.Length > 0 Then
                                RemoveTrackableItemIDs(False) = New Integer() {drNewTrackable(0)("TrackableItemID")}
                            End If
                        End If
                    Else
                        drItem(0).Delete()
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Selects the line the same way as RemoveItem, but passes every trackable item of the line to
    ''' RemoveTrackableItemIDsAll, one property assignment per item.
    ''' </summary>
    Private Sub RemoveMultipleItems(ByVal ProductID As Integer)
        Dim SelectedProductTypeID As Integer
        Dim SelectedProductID As Integer
        Dim cmItems As CurrencyManager
        Dim drItem() As DataRow
        Dim SaleOrderDetailID As Integer
        Dim drItemSaleOrderItem() As DataRow
        Dim drItemSaleOrderItem1 As DataRow
        Dim bBuyBack As Boolean
        Try
            cmItems = CType(BindingContext(dvSOD), CurrencyManager)

            SelectedProductID = CInt(CType(cmItems.Current, DataRowView)("ProductID"))
            SelectedProductTypeID = CInt(CType(cmItems.Current, DataRowView)("ProducttypeID"))
            SaleOrderDetailID = CType(cmItems.Current, DataRowView)("SaleOrderDetailId")
            If IsVoucherMeAllowed And SelectedProductTypeID = 20 Then
                drItem = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & SelectedProductID & "and saleorderdetailid=" & SaleOrderDetailID)
            Else
                drItem = dtSaleOrderDetail.Select("bIsConnectable=0 and ProductID=" & SelectedProductID)
            End If
            If drItem.Length > 0 Then
                If Not drItem(0)("bIsConnectable") Then
                    If CBool(drItem(0)("IsTrackable")) = True Then
                        If Not dtSaleOrderItem Is Nothing AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                            drItemSaleOrderItem = dtSaleOrderItem.Select("SaleOrderDetailID=" & drItem(0)("SaleOrderDetailID"))
                        End If
                        If Not drItemSaleOrderItem Is Nothing AndAlso drItemSaleOrderItem.Length > 0 Then
                            If Information.IsDBNull(drItem(0)("bBuyBack")) Then
                                bBuyBack = False
                            Else
                                bBuyBack = CBool(drItem(0)("bBuyBack"))
                            End If

                            ' For getting all items
                            For Each drItemSaleOrderItem1 In drItemSaleOrderItem
                                RemoveTrackableItemIDsAll(bBuyBack) = New Integer() {CInt(drItemSaleOrderItem1("TrackableItemID"))}
                            Next
                        Else
                            'If above condition fails in case DBnull it is newly added
                            Dim drNewTrackable() As DataRow
                            ' The fallback passes all trackable items of the product with status 3
                            ' or 2, not just the first.
                            drNewTrackable = dtTrackableItem.Select("ProductID=" & SelectedProductID & " and (ItemStatusID=3 or ItemStatusID=2)")
                            If Not drNewTrackable Is Nothing AndAlso drNewTrackable.Length > 0 Then
                                For Each dr As DataRow In drNewTrackable
                                    RemoveTrackableItemIDsAll(False) = New Integer() {CInt(dr("TrackableItemID"))}
                                Next
                            End If
                        End If
                    Else
                        drItem(0).Delete()
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resets the four print-option check boxes.
    ''' </summary>
    Private Sub ClearCheckBoxes()
        chkPrintInvoice.Checked = False
        chkPrintConnection.Checked = False
        chkPrintCashBackVoucher.Checked = False
        chkPrintEmailInvoice.Checked = False
    End Sub

    ''' <summary>
    ''' Shows the trackable-item search dialog for one product and returns True only when the user
    ''' confirms with OK. Any other result returns the Boolean default False. The dt argument must
    ''' be supplied, because the first Select runs on it.
    ''' </summary>
    Private Function RemoveTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String, Optional ByVal dt As DataTable = Nothing, Optional ByVal bBuyback As Boolean = False) As Boolean
        Dim dRST As frmProductTrackableSearch
        Dim drs() As DataRow
        Dim dr As DataRow
        Dim sFilter As String = ""
        Dim iCount As Integer

        Try
            ' Buy-back candidates are items with status 1; otherwise status 3 is used.
            drs = dt.Select("ItemStatusID=" & IIf(bBuyback = True, 1, 3) & " And ProductID=" & iProductID)
            For Each dr In drs
                If bBuyback = True Then
                    iCount += 1 : sFilter &= IIf(iCount = 1, "", " OR ") & "TrackableItemID=" & dr("TrackableItemID")
                Else
                    ' Outside buy-back, items already present in dtConnectionComponent are left
                    ' out of the filter. When that table is absent or empty, every status-matched
                    ' item is included.
                    If Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Rows.Count > 0 Then
                        Dim drsCC() As DataRow = dtConnectionComponent.Select("TrackableItemID=" & dr("TrackableItemID"))
                        If drsCC.Length <= 0 Then
                            iCount += 1 : sFilter &= IIf(iCount = 1, "", " OR ") & "TrackableItemID=" & dr("TrackableItemID")
                        End If
                    Else
                        iCount += 1 : sFilter &= IIf(iCount = 1, "", " OR ") & "TrackableItemID=" & dr("TrackableItemID")
                    End If
                End If
            Next

            If iCount > 0 Then
                ' Example: items 11 and 12 give "(TrackableItemID=11 OR TrackableItemID=12)". With
                ' no items the filter stays "".
                sFilter = "(" & sFilter & ")"
            End If

            If bBuyback = True Then
                ' These DefaultView row filters on dtTrackableItem and dtProductClassTracking are
                ' not cleared afterwards, so they stay in effect after the method returns.
                dtTrackableItem.DefaultView.RowFilter = "ItemStatusID = 1 and  ProductID=" & iProductID
            Else
                dtTrackableItem.DefaultView.RowFilter = "ProductID=" & iProductID
            End If
            dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
            If bBuyback = True Then
                ' The status passed to the dialog matches the filter status, 1 for buy-back or 3
                ' otherwise, and addbuybackproduct is set only for buy-back.
                dRST = New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, 0, sFilter, Nothing)
                dRST.addbuybackproduct = True
            Else
                dRST = New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 3, 0, sFilter, Nothing)

            End If
            dRST.SalestarOwner = Me
            dRST.StartPosition = FormStartPosition.CenterParent
            If dRST.ShowDialog() = DialogResult.OK Then
                dRST.Dispose()
                RemoveTrackableItemScreen = True
                Exit Function
            End If
            dRST.Dispose()

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Returns address of the customer
    Private Function ListCustomerAddress(ByVal iCustomerID) As DataTable
        Try
            ' Returns the first table of the web service's address list for the customer under the
            ' session's dealer code.
            Return Calritro.View.Common.Common.oWS.CustomerAddressList(iCustomerID, cSession.DealerCode).Tables(0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' To add Vat to the values Subtotal, Total, ItemTotal
    ''' </summary>
    ''' <param name="dValue">The amount to be modified</param>
    ''' <returns>The Modified value</returns>
    ''' <remarks></remarks>
    Private Function FiguresWithVAT(ByVal dValue As Decimal) As Decimal
        Try
            ' Adds dTaxRate percent. Example: 100 at rate 20 gives 100 + 20 = 120. Any exception
            ' yields 0.
            dValue += (dValue * dTaxRate) / 100
            FiguresWithVAT = dValue
        Catch
            FiguresWithVAT = 0
        End Try
    End Function
    ''' <summary>
    ''' To Remove VAT from the Total values  Subtotal, Total, ItemTotal
    ''' </summary>
    ''' <param name="dValue">The amount to be modified.</param>
    ''' <returns>The modified Value</returns>
    ''' <remarks></remarks>
    Private Function FiguresWithoutVAT(ByVal dValue As Decimal) As Decimal
        Try
            ' The inverse of FiguresWithVAT. Example: 120 at rate 20 gives 12000 / 120 = 100. A
            ' rate of -100 divides by zero and is caught, giving 0.
            dValue = (dValue * 100) / (dTaxRate + 100)
            FiguresWithoutVAT = dValue
        Catch
            FiguresWithoutVAT = 0
        End Try
    End Function

End Class
