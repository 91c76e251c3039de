' Builds the in-memory return and exchange records for a sale that is being reversed, and loads or
' saves the sale data the form edits. The two auto-return routines take the active connection
' component for a product from mdsExistingSaleOder. They reload that order's header and detail
' tables from the web service when no detail row with a positive quantity is found. They then copy
' the detail into mdsExchangeItem and mdsSaleReturn, importing it once and raising its quantity on
' later calls, and add a new component row that points back to the returned one. CheckDisconnect
' writes the disconnect choices held on mdsSaleReturn back onto mdsExistingSaleOder. The helpers
' fill payment terms, test connection multiplicity and price a handset-tariff pair, and Option
' Compare Text makes string comparisons in the file ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports callarel.mCommon
Imports System.Web.mail
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class frmAddRemoveConnectionComponent
    Inherits callarel.frmBase
#Region "Member"

#End Region

#Region "Methods"

    Private Function AutoReturnTariff(ByVal iConnectionID As Integer, ByVal iTariffID As Integer)
        Try
            Dim iTariffComponentID As Integer
            Dim iRow As Integer

            Dim iConnectionComponentID As Object

            Dim iSaleOrderID As Integer = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleorderID")
            ' The Quantity > 0 filter skips detail rows already brought down to zero. When every
            ' matching row is at zero, the reload below is taken.
            Dim drExistingSaleOrderDetail() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID & " AND Quantity > 0")
            Dim drReturnedComponent() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent"). _
                Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iTariffID & " AND bActive = 1")
            Dim drExistingComponentList() As DataRow
            Dim drReturnComponentList() As DataRow
            ' Both tables are copied out of dsSaleOrder because a DataTable can belong to only one
            ' DataSet. The old tables are removed first because table names must be unique within
            ' mdsExistingSaleOder.Tables.
            If drExistingSaleOrderDetail.Length = 0 Then
                Dim dsSaleOrder As New DataSet
                dsSaleOrder.Merge(oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsSaleOrder.Merge(oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))
                Dim tblSaleOrder As DataTable = dsSaleOrder.Tables("tblSaleOrder").Copy
                Dim tblSaleOrderDetail As DataTable = dsSaleOrder.Tables("tblSaleOrderDetail").Copy
                mdsExistingSaleOder.Tables.Remove("tblSaleOrder")
                mdsExistingSaleOder.Tables.Remove("tblSaleOrderDetail")
                mdsExistingSaleOder.Tables.Add(tblSaleOrder)
                mdsExistingSaleOder.Tables.Add(tblSaleOrderDetail)
                ' The reselect drops the Quantity > 0 filter, so a freshly loaded row is found
                ' whatever its quantity.
                drExistingSaleOrderDetail = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID)
            End If
            iConnectionComponentID = drReturnedComponent(0)("ConnectionComponentID")

            ' Setting the source row to 1 makes each import carry exactly one unit. Later calls
            ' for the same detail add 1 to the copy instead.
            drExistingSaleOrderDetail(0)("Quantity") = 1
            drReturnComponentList = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistingSaleOrderDetail(0)("SaleOrderDetailID"))
            If drReturnComponentList.Length = 0 Then
                ' The link back to the original detail is written on the source row before
                ' ImportRow, so the imported copy carries it.
                drExistingSaleOrderDetail(0)("ExistingSaleOrderDetailID") = drExistingSaleOrderDetail(0)("SaleOrderDetailID")
                mdsExchangeItem.Tables("tblSaleOrderDetail").ImportRow(drExistingSaleOrderDetail(0))
            Else
                ' If the same detail was already imported, one more unit is returned. For example,
                ' the first call imports Quantity 1, and the second call finds that copy and
                ' raises it to 2.
                drReturnComponentList(0)("Quantity") += 1
            End If

            Dim dRowInsert As DataRow
            ' The new exchange component points back to the returned component through
            ' ExistingComponentID and to its sale detail through ReturnOrderDetailID.
            dRowInsert = mdsExchangeItem.Tables("tblConnectionComponent").NewRow
            With dRowInsert
                .Item("ConnectionID") = drReturnedComponent(0)("ConnectionID")
                .Item("ProductID") = drReturnedComponent(0)("ProductID")
                .Item("TrackableItemID") = drReturnedComponent(0)("TrackableItemID")
                .Item("ExistingComponentID") = iConnectionComponentID
                .Item("CommissionproviderID") = drReturnedComponent(0)("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drReturnedComponent(0)("SaleOrderDetailID")

            End With
            mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(dRowInsert)

            ' The return data set keeps its own detail copy, with the same import-or-increment
            ' rule as the exchange detail above.
            drExistingComponentList = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistingSaleOrderDetail(0)("SaleOrderDetailID"))
            If drExistingComponentList.Length = 0 Then
                mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drExistingSaleOrderDetail(0))
            Else
                drExistingComponentList(0)("Quantity") += 1
            End If

            iRow = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Handset version of AutoReturnTariff. It also records the serialised item's stock location
    ''' and costs, and copies the matching sale order item into the return. Unlike the tariff
    ''' version, it leaves quietly when the connection has no active component for the handset.
    ''' </summary>
    Private Function AutoReturnHandSet(ByVal iConnectionID As Integer, ByVal iHandSetID As Integer)
        Dim dRowInsert As DataRow
        Dim iTrackableItemID, iLocationID As Integer
        Dim drExistingSaleOrderItem As DataRow
        Dim drExistingSaleOrderDetail(), drReturnComponent(), drReturnComponentList() As DataRow

        Dim iConnectionComponentID As Object
        Try
            Dim iSaleOrderID As Integer = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleOrderID")
            drExistingSaleOrderDetail = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID & " AND Quantity > 0")
            drReturnComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iHandSetID & " AND bActive = 1")
            If drReturnComponent.Length = 0 Then Exit Function

            iTrackableItemID = drReturnComponent(0)("TrackableItemID")
            If drExistingSaleOrderDetail.Length = 0 Then
                Dim dsSaleOrder As New DataSet
                dsSaleOrder.Merge(oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsSaleOrder.Merge(oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))
                Dim tblSaleOrder As DataTable = dsSaleOrder.Tables("tblSaleOrder").Copy
                Dim tblSaleOrderDetail As DataTable = dsSaleOrder.Tables("tblSaleOrderDetail").Copy
                mdsExistingSaleOder.Tables.Remove("tblSaleOrder")
                mdsExistingSaleOder.Tables.Remove("tblSaleOrderDetail")
                mdsExistingSaleOder.Tables.Add(tblSaleOrder)
                mdsExistingSaleOder.Tables.Add(tblSaleOrderDetail)
                drExistingSaleOrderDetail = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID)
            End If
            ' Picks the sale order item for the exact tracked unit on the component's detail. If
            ' no item matches, the (0) index throws.
            drExistingSaleOrderItem = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & drReturnComponent(0)("SaleOrderDetailID") & " AND TrackableItemID = " & iTrackableItemID)(0)
            iConnectionComponentID = drReturnComponent(0)("ConnectionComponentID")
            ' The return location is the trackable item's current LocationID from dtTrackableItem.
            iLocationID = dtTrackableItem.Select("TrackableItemID = " & drReturnComponent(0)("TrackableItemID"))(0)("LocationID")
            drExistingSaleOrderDetail(0)("ReturnLocationID") = iLocationID
            drExistingSaleOrderDetail(0)("ReturnStatusID") = 1
            drExistingSaleOrderDetail(0)("Quantity") = 1
            If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
            ElseIf cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then

                ' A DBNull setting value counts as 1, so CostPrice is overwritten only when
                ' setting 124 exists and equals 2. When the settings table is missing, the first
                ' branch does nothing.
                If CInt(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value")), 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value"))) = 2 Then '1 Cost, 2 Actual Price
                    Dim decCostPriceforAiurtime As Decimal = dtTrackableItem.Select("TrackableItemID = " & drReturnComponent(0)("TrackableItemID"))(0)("CostPrice")

                    drExistingSaleOrderDetail(0)("CostPrice") = decCostPriceforAiurtime
                End If
            End If

            Dim decActualCost As Decimal = 0
            decActualCost = dtTrackableItem.Select("TrackableItemID = " & drReturnComponent(0)("TrackableItemID"))(0)("ActualCost")
            drExistingSaleOrderDetail(0)("ActualCost") = decActualCost
            drReturnComponentList = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistingSaleOrderDetail(0)("SaleOrderDetailID"))
            If drReturnComponentList.Length = 0 Then
                drExistingSaleOrderDetail(0)("ExistingSaleOrderDetailID") = drExistingSaleOrderDetail(0)("SaleOrderDetailID")
                mdsExchangeItem.Tables("tblSaleOrderDetail").ImportRow(drExistingSaleOrderDetail(0))
            Else
                drReturnComponentList(0)("Quantity") += 1
            End If

            dRowInsert = mdsExchangeItem.Tables("tblConnectionComponent").NewRow
            With dRowInsert
                .Item("ConnectionID") = drReturnComponent(0)("ConnectionID")
                .Item("ProductID") = drReturnComponent(0)("ProductID")
                .Item("TrackableItemID") = drReturnComponent(0)("TrackableItemID")
                .Item("ExistingComponentID") = iConnectionComponentID
                .Item("CommissionproviderID") = drReturnComponent(0)("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drReturnComponent(0)("SaleOrderDetailID")
                .Item("ActualCost") = decActualCost

            End With
            mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(dRowInsert)
            Dim drExistingComponentList() As DataRow
            drExistingComponentList = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistingSaleOrderDetail(0)("SaleOrderDetailID"))
            If drExistingComponentList.Length = 0 Then
                mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drExistingSaleOrderDetail(0))
            Else
                drExistingComponentList(0)("Quantity") += 1
            End If

            ' The item row is imported on every call, one per tracked unit, while the detail row
            ' above is only imported once and then counted up.
            mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drExistingSaleOrderItem)
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Applies the disconnect answers stored on the return's component rows to mdsExistingSaleOder,
    ''' using the date part of dtpEffectiveDate. Rows whose DisconnectMsgResult is DBNull are
    ''' skipped.
    ''' </summary>
    Private Function CheckDisconnect() As Boolean
        Dim dr, drConnection As DataRow
        Dim drConnectionComponent() As DataRow
        Dim iConnectionID As Integer
        Dim drInventory As DataRow

        Try
            For Each dr In mdsSaleReturn.Tables("tblConnectionComponent").Rows
                If dr("DisconnectMsgResult") Is DBNull.Value Then
                Else
                    ' A result of 1 closes the whole connection. It sets ConnectionStatusID 6 and
                    ' ClawbackReasonID 1 on the connection, then closes every component on it that
                    ' is still active.
                    If dr("DisconnectMsgResult") = 1 Then
                        iConnectionID = dr("ConnectionID")
                        drConnection = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)
                        With drConnection
                            .Item("DisconnectedDate") = dtpEffectiveDate.Value.Date
                            .Item("bActive") = 0
                            .Item("ClawbackReasonID") = 1
                            .Item("ConnectionStatusID") = 6
                        End With
                        drConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID)
                        For Each drInventory In drConnectionComponent
                            ' Components that are already inactive keep their earlier
                            ' DisconnectedDate and bManuallyRemoved values.
                            If Not drInventory("bActive") = 0 Then
                                'Main Packages
                                With drInventory
                                    .Item("DisconnectedDate") = dtpEffectiveDate.Value.Date
                                    .Item("bActive") = 0
                                    .Item("bManuallyRemoved") = 1
                                End With
                            End If

                        Next
                    ElseIf dr("DisconnectMsgResult") = 0 Then
                        'Component
                        Dim drComponent As DataRow
                        ' A result of 0 closes only this one component, matched by
                        ' ConnectionComponentID. If the ID is not in mdsExistingSaleOder, the (0)
                        ' index throws.
                        drComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & dr("ConnectionComponentID"))(0)
                        With drComponent
                            .Item("DisconnectedDate") = dtpEffectiveDate.Value.Date
                            .Item("bActive") = 0
                            .Item("bManuallyRemoved") = 1
                        End With
                    End If
                End If


            Next
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies each exchange component's PaymentTermID from its product in dtProduct. It does
    ''' nothing when the data set, the table or the column is missing.
    ''' </summary>
    Private Function InsertPaymentTermID()
        Dim drConnectionComponent(), drProduct() As DataRow
        Dim iPaymentTermID, iProductID, iRow As Integer

        Try
            If mdsExchangeItem IsNot Nothing AndAlso mdsExchangeItem.Tables("tblConnectionComponent") IsNot Nothing AndAlso _
            mdsExchangeItem.Tables("tblConnectionComponent").Columns("PaymentTermID") IsNot Nothing Then
                For Each dr As DataRow In mdsExchangeItem.Tables("tblConnectionComponent").Rows
                    iProductID = dr("ProductID")
                    drProduct = dtProduct.Select("ProductID = " & iProductID)
                    If Not drProduct.Length = 0 Then
                        ' A product whose PaymentTermID is DBNull fails the Integer assignment and
                        ' throws. Rows whose product is not in dtProduct keep their current value.
                        iPaymentTermID = drProduct(0)("PaymentTermID")
                        dr("PaymentTermID") = iPaymentTermID
                    End If
                Next
            End If
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resolves connection to ConnectionDefinitionID, then product to class to ProductTypeID, then
    ''' reads the MultiplicityID for that definition and type. The function returns True for 4 or 5
    ''' and False otherwise.
    ''' </summary>
    Private Function CheckConnectionDefinitionForReturn(ByVal iConnectionID As Integer, ByVal iProductID As Integer, Optional ByVal bValidateOnly As Boolean = False) As Boolean
        Dim iConnectionDefinitionID, iProductClassID, iProductTypeID, iMultiplicityID As Integer
        Try
            iConnectionDefinitionID = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)("ConnectionDefinitionID")
            ' Rows.Find needs a primary key on dtProduct and dtProductClass. If the key value is
            ' missing, Find returns Nothing and the indexer throws.
            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
            iMultiplicityID = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " And ProductTypeID = " & iProductTypeID)(0)("MultiplicityID")
            If bValidateOnly Then
                If iMultiplicityID = 4 Or iMultiplicityID = 5 Then
                    Return True
                End If
            End If
            If iMultiplicityID = 4 Or iMultiplicityID = 5 Then
                Return True

            End If
        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Prices the component named by iConnectionComponentID, which is not a parameter and must be
    ''' set before the call. A type 1 product is priced against the first type 2 component on the
    ''' same connection.
    ''' </summary>
    Private Function GetPriceForCombination(Optional ByVal iExchangedProductID As Integer = 0, Optional ByVal drCurrentRow As DataRow = Nothing) As Decimal
        Dim iHandSetByThis As Integer
        Dim drConnectionComponent As DataRow
        Dim dsPriceByThis As DataSet
        Dim iConnectionDefinitionID As Integer
        Dim iSiteTariffID As Integer
        Dim iConnectionID As Integer
        Dim iProductID As Integer
        Dim iProductClassID As Integer
        Dim iProductTypeID As Integer
        Dim drComponent() As DataRow
        Dim drHandSetRow As DataRow
        Dim iHandSetID As Integer
        Dim iServiceProviderID As Integer

        Try
            dsPriceByThis = New DataSet
            drConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & iConnectionComponentID)(0)

            iProductID = drConnectionComponent("ProductID")
            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")

            iConnectionID = drConnectionComponent("ConnectionID")
            iConnectionDefinitionID = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)("ConnectionDefinitionID")
            iServiceProviderID = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID)("ServiceProviderID")
            ' Any product type other than 1 returns 0 without calling the web service.
            If iProductTypeID = 1 Then
                drComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID)
                ' Only the first type 2 component found is used. The loop reuses iProductClassID
                ' and iProductTypeID, but the branch on type 1 has already been taken.
                For Each drHandSetRow In drComponent
                    iHandSetID = drHandSetRow("ProductID")
                    iProductClassID = dtProduct.Rows.Find(iHandSetID)("ProductClassID")
                    iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
                    If iProductTypeID = 2 Then
                        iHandSetByThis = iHandSetID
                        Exit For
                    End If
                Next

                If Not iHandSetByThis = 0 Then
                    ' For an exchange, the replacement product ID is sent in place of the
                    ' component's own product, while the handset stays the same. For example, with
                    ' iExchangedProductID 0 the query uses the component's ProductID.
                    If iExchangedProductID = 0 Then
                        'Normal case 
                        dsPriceByThis.Merge(oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iProductID, iHandSetByThis, iServiceProviderID, cSession.DealerCode))
                    Else
                        'In the case of exchange
                        dsPriceByThis.Merge(oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iExchangedProductID, iHandSetByThis, iServiceProviderID, cSession.DealerCode))
                    End If

                    ' If there is no price row or the price is DBNull, the result is 0. If there
                    ' is no handset at all, -9999 is returned so callers can tell that case apart
                    ' from a zero price.
                    If dsPriceByThis.Tables("tblHandsetTariffPriceCommissionCashBack").Rows.Count = 0 Then Return 0
                    If Not dsPriceByThis.Tables("tblHandsetTariffPriceCommissionCashBack").Rows(0)("HandSetTariffPrice") Is DBNull.Value Then
                        Return dsPriceByThis.Tables("tblHandsetTariffPriceCommissionCashBack").Rows(0)("HandSetTariffPrice")
                    Else
                        Return 0
                    End If

                Else
                    'only Tariff - > no need to deal with Price
                    Return -9999

                End If
            Else
                Return 0

            End If
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the sale with the given ID into dsCurrentSale and repoints the form's table variables
    ''' at it. Any ID of zero or less gives an empty copy of the cached schema.
    ''' </summary>
    Private Sub ListSale(ByVal SaleOrderID As Integer)
        Try
            ' Clear empties the tables of the data set being replaced, so any earlier reference to
            ' those tables also sees no rows.
            dsCurrentSale.Clear()
            If SaleOrderID > 0 Then
                dsCurrentSale = oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)
            Else
                ' Clone copies only the structure of the cached empty sale, so the session cache
                ' is never edited through the form.
                dsCurrentSale = cSession.dsSaleEmptyCache.Clone
            End If

            dtConnection = dsCurrentSale.Tables("tblConnection")
            ' Set whenever it does not already point at the current data set, so the component
            ' table follows the new data set like every other table.
            If dtConnectionComponent Is Nothing OrElse dtConnectionComponent IsNot dsCurrentSale.Tables("tblConnectionComponent") Then
                dtConnectionComponent = dsCurrentSale.Tables("tblConnectionComponent")
            End If

            dtSaleOrder = dsCurrentSale.Tables("tblSaleOrder")
            dtSaleOrderDetail = dsCurrentSale.Tables("tblSaleOrderDetail")
            dtSaleOrderItem = dsCurrentSale.Tables("tblSaleOrderItem")
            dtInvoice = dsCurrentSale.Tables("tblInvoice")
            dtInvoiceDetail = dsCurrentSale.Tables("tblInvoiceDetail")
            ' The audit tables are copies of the session's blank tables, so rows added here stay
            ' out of cSession.BlankData.
            dtInventoryAudit = cSession.BlankData.Tables("tblInventoryAudit").Copy
            dtInventoryAuditDetail = cSession.BlankData.Tables("tblInventoryAuditDetail").Copy


        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller carries on with whatever table
            ' references were set before the failure.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current sale order header and reads back its SaleOrderID. SetSaleOrder runs first
    ''' so its edits are among the changes sent.
    ''' </summary>
    Private Sub ListSaleOrderNew()
        Try
            SetSaleOrder()
            dsSaleChanges.Clear()
            ' Only the changed tblSaleOrder rows are sent to UpdateSale, not the detail or
            ' connection tables.
            dsSaleChanges.Merge(dsCurrentSale.Tables("tblSaleOrder").GetChanges())
            UpdateSale(dsSaleChanges)
            ' The saved order is read from the first table of dsReturn after UpdateSale, and the
            ' new ID from its first row. Any failure is only shown in a message box.
            dtSaleOrder = dsReturn.Tables(0)
            iSaleOrderID = dtSaleOrder.Rows(0)("SaleOrderID")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


#End Region


End Class
