' Builds sale-return and exchange data for items sold on a connection: the tariff and handset
' routines find the sold detail row in mdsExistingSaleOder, copy it into both mdsExchangeItem and
' mdsSaleReturn, and add an exchange connection-component row carrying voucher, commission and
' cost values. CheckDisconnect writes the DisconnectMsgResult choices from the return components
' back to the existing connection and component rows. AutoReturnIntanibleItems walks one
' connection's components and passes qualifying intangible ones on through
' SendConnectedItemsToReturnOrder. All routines share the form's datasets and
' dtProduct/dtTrackableItem, and expect the existing sale order to be loaded, with a first row in
' tblSaleOrder. Option Compare Text makes string comparisons in the file case-insensitive.
Option Compare Text

#Region " Imports "

Imports Calritro.View.Common
Imports System.Math
Imports Calritro.View.Common.HtmlHelper
Imports Calritro.View.Common.Week
Imports Calritro.View.Utility
Imports Calritro.View.Common.Common
Imports Calritro.View.Sale
Imports Calritro.Reports
Imports calritro.cardtransaction
Imports Calritro.View.Stock

#End Region

Partial Public Class frmSaleReturn
    Inherits frmBase

#Region " Private Variables "

#End Region

#Region " Controls "
#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Puts one unit of a tariff from a connection into both the exchange and the return sets. It
    ''' ends with False when no detail row or no active component for the tariff can be found.
    ''' drTariffCCToBeReturned is read only as a last fallback, when the detail line is still
    ''' missing after a reload.
    ''' </summary>
    Private Function AutoReturnTariff(ByVal iConnectionID As Integer, ByVal iTariffID As Integer, Optional ByRef drTariffCCToBeReturned As DataRow = Nothing)
        Try

            Dim iSaleOrderID As Integer
            Dim drReturnedCC As DataRow
            Dim drExistAutoReturnTariff(), drExistTariffExchange() As DataRow
            Dim drExistTariffReturn() As DataRow
            Dim drExistComponent() As DataRow
            Dim ExistAutoReturnId As Object
            Dim iResult As Integer
            Dim dsClone As DataSet
            Dim dtTariff As DataTable
            Dim dtComponent As DataTable

            ' Reading Rows(0) requires a loaded sale order; an empty tblSaleOrder raises an index
            ' error, which the Catch rethrows.
            iSaleOrderID = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleorderID")

            ' The filter is built by concatenation, so iSaleOrderID 12 and iTariffID 7 give
            ' "SaleOrderID = 12 AND ProductID = 7 AND Quantity > 0". Lines with nothing left on
            ' them are skipped.
            drExistAutoReturnTariff = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select( _
              "SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID & " AND Quantity > 0")

            ' Only components still active on this connection match, and only the first match is
            ' used further down.
            drExistComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select( _
              "ConnectionID = " & iConnectionID & " AND ProductID = " & iTariffID & " AND bActive = 1")

            If drExistAutoReturnTariff.Length = 0 Then

                'This scenario occurs when the user adds items to sale return through search, and
                'tries to auto return

                dsClone = New DataSet
                ' Both service results are merged into an empty DataSet so that tables with the
                ' expected names can be copied out of it.
                dsClone.Merge(oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsClone.Merge(oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))

                dtTariff = dsClone.Tables("tblSaleOrder").Copy
                dtComponent = dsClone.Tables("tblSaleOrderDetail").Copy

                ' A DataSet cannot hold two tables with the same name, so the old tables are
                ' removed before the copies are added. Remove refuses a table that takes part in a
                ' DataRelation, so this depends on these tables having none.
                mdsExistingSaleOder.Tables.Remove("tblSaleOrder")
                mdsExistingSaleOder.Tables.Remove("tblSaleOrderDetail")

                mdsExistingSaleOder.Tables.Add(dtTariff)
                mdsExistingSaleOder.Tables.Add(dtComponent)

                ' This second query drops the Quantity > 0 test, so a line whose quantity has
                ' already reached zero can still be found after the reload.
                drExistAutoReturnTariff = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select( _
                    "SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID)

            End If
            If drExistAutoReturnTariff.Length = 0 AndAlso Not drTariffCCToBeReturned Is Nothing Then

                'If the item the tariff is returned because of (eg. sale price or handset is returned)
                'Invalidate the validation of tariff return the last print out
                'when 'Return item' button is clicked flow reaches here

                dsOriginalSaleOrderDetail = New DataSet

                ' This replaces the form-level dsOriginalSaleOrderDetail with the detail fetched
                ' for the component's SaleOrderDetailID.
                dsOriginalSaleOrderDetail.Merge(oWS.GetSaleOrderDetailList(drTariffCCToBeReturned("SaleOrderDetailID"), False, cSession.DealerCode))

                If Not dsOriginalSaleOrderDetail Is Nothing AndAlso dsOriginalSaleOrderDetail.Tables(0).Rows.Count > 0 Then

                    ' The matching row is looked up in the freshly fetched table, so later writes
                    ' go to that table rather than to mdsExistingSaleOder.
                    drExistAutoReturnTariff = frmConsumerReturnOptions.FindSaleOrderDetail(drTariffCCToBeReturned("SaleOrderDetailID"), dsOriginalSaleOrderDetail.Tables(0))
                End If
            End If

            If drExistAutoReturnTariff.Length = 0 Then Return False
            If drExistComponent.Length = 0 Then Return False

            ExistAutoReturnId = drExistComponent(0)("ConnectionComponentID")

            ' The source row is set to quantity 1 before it is copied, so each call returns
            ' exactly one unit of the tariff.
            drExistAutoReturnTariff(0)("Quantity") = 1

            'Add it to exchange dataset
            drExistTariffExchange = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistAutoReturnTariff(0)("SaleOrderDetailID"))

            ' If the exchange set already holds this detail line, its quantity is raised instead
            ' of adding a duplicate row. For example, two connections on one line give an import
            ' with Quantity 1 and then an increase to 2.
            If drExistTariffExchange.Length = 0 Then
                'If tariff is included in existing sale

                drExistAutoReturnTariff(0)("ExistingSaleOrderDetailID") = drExistAutoReturnTariff(0)("SaleOrderDetailID")

                ' ExistingSaleOrderDetailID is written before ImportRow, so the copy keeps the
                ' link back to the sold line.
                mdsExchangeItem.Tables("tblSaleOrderDetail").ImportRow(drExistAutoReturnTariff(0))

            Else
                'If tariff is not included in existing sale
                drExistTariffExchange(0)("Quantity") += 1

            End If

            'Add the tariff CC to the exchange CC
            drReturnedCC = mdsExchangeItem.Tables("tblConnectionComponent").NewRow()
            ' The new component mirrors the existing one, and ExistingComponentID and
            ' ReturnOrderDetailID tie it to the original component and its sale line.
            With drReturnedCC

                .Item("ConnectionID") = drExistComponent(0)("ConnectionID")
                .Item("ProductID") = drExistComponent(0)("ProductID")
                .Item("TrackableItemID") = drExistComponent(0)("TrackableItemID")
                .Item("ExistingComponentID") = ExistAutoReturnId
                .Item("CommissionproviderID") = drExistComponent(0)("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drExistComponent(0)("SaleOrderDetailID")

                ' IIf evaluates both branches, and a null voucher becomes "" here, so only a
                ' non-empty reference moves cash back. For tariffs this happens without asking the
                ' user.
                If (IIf(IsDBNull(drExistComponent(0)("CashBackVoucherRefference")), "", drExistComponent(0)("CashBackVoucherRefference"))) <> "" Then

                    .Item("CashBackVoucherRefference") = drExistComponent(0)("CashBackVoucherRefference")
                    .Item("CashBack") = drExistComponent(0)("CashBack")
                    ' The due amount restarts from the full original CashBack value, while the
                    ' amount already paid is carried across as it stands.
                    .Item("TotalCashBackDue") = drExistComponent(0)("CashBack")
                    .Item("TotalCashBackPaid") = drExistComponent(0)("TotalCashBackPaid")
                    .Item("bRemainExistingCashBack") = 1

                    'When generating tbllocalconnections I don't need to display ReturnConnectionComponentID as a new component
                    .Item("ReturnConnectionComponentID") = drExistComponent(0)("ConnectionComponentID")

                    ' The existing component is flagged and its voucher reference cleared, so the
                    ' voucher now belongs only to the exchange component.
                    drExistComponent(0)("bRemainExistingCashBack") = 1
                    drExistComponent(0)("CashBackVoucherRefference") = DBNull.Value

                End If

                .Item("TotalCommissionDueForGP") = drExistComponent(0)("TotalCommissionDueForGP")
                .Item("TotalNonSaleStaffCommissionForGP") = drExistComponent(0)("TotalNonSaleStaffCommissionForGP")

                ' Rows.Find requires a primary key on dtProduct. If the product is not found, Cost
                ' is left unset.
                Dim drProduct As DataRow = dtProduct.Rows.Find(drExistComponent(0)("ProductID"))

                If drProduct IsNot Nothing AndAlso drProduct.ItemArray.Length > 0 Then
                    .Item("Cost") = drProduct("CostPrice")
                End If

                ' A null ActualCost is stored as 0.
                .Item("ActualCost") = IIf(IsDBNull(drExistComponent(0)("ActualCost")), 0, drExistComponent(0)("ActualCost"))

            End With

            ' The row is added only once every field has been set.
            mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(drReturnedCC)

            'Add the tartiff to the sale return ds
            drExistTariffReturn = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drExistAutoReturnTariff(0)("SaleOrderDetailID"))

            ' The same import-or-increment rule keeps one row per detail line in the return set.
            If drExistTariffReturn.Length = 0 Then
                'If tariff is included in existing sale

                mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drExistAutoReturnTariff(0))

            Else
                'If tariff is not included in existing sale
                drExistTariffReturn(0)("Quantity") += 1

            End If

            iResult = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Works like the tariff routine but also sets the return location from the trackable item and
    ''' copies the matching sale-order-item row into the return set. It asks before carrying cash
    ''' back across, and it has no early exits.
    ''' </summary>
    Private Function AutoReturnHandSet(ByVal iConnectionID As Integer, ByVal iHandSetID As Integer)

        Try

            Dim iSaleOrderID As Integer
            Dim iTrackableItemID As Integer

            Dim drExistAutoReturnHandSet(), drExistHandsetExchange() As DataRow
            Dim drExistHandsetReturn() As DataRow
            Dim drExistComponent() As DataRow
            Dim drExistSaleOrderItem As DataRow
            Dim ExistAutoReturnId As Object

            Dim drReturnedCC As DataRow

            Dim iLocationID As Integer

            Dim dsClone As DataSet
            Dim dtHandset As DataTable
            Dim dtComponent As DataTable

            iSaleOrderID = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleOrderID")

            drExistAutoReturnHandSet = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select( _
             "SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID & " AND Quantity > 0")

            drExistComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select( _
                "ConnectionID = " & iConnectionID & " AND ProductID = " & iHandSetID & " AND bActive = 1")

            ' At least one active handset component must exist on the connection; if none does,
            ' this index fails and the error is rethrown.
            iTrackableItemID = drExistComponent(0)("TrackableItemID")

            If drExistAutoReturnHandSet.Length = 0 Then

                dsClone = New DataSet
                dsClone.Merge(oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsClone.Merge(oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))

                dtHandset = dsClone.Tables("tblSaleOrder").Copy
                dtComponent = dsClone.Tables("tblSaleOrderDetail").Copy

                mdsExistingSaleOder.Tables.Remove("tblSaleOrder")
                mdsExistingSaleOder.Tables.Remove("tblSaleOrderDetail")

                mdsExistingSaleOder.Tables.Add(dtHandset)
                mdsExistingSaleOder.Tables.Add(dtComponent)
                drExistAutoReturnHandSet = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select( _
                    "SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID)
            End If

            ' The item row is matched on both the component's detail line and its trackable item,
            ' and a match must exist because (0) is taken directly.
            drExistSaleOrderItem = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select( _
                "SaleOrderDetailID = " & drExistComponent(0)("SaleOrderDetailID") & " AND TrackableItemID = " & iTrackableItemID)(0)

            ExistAutoReturnId = drExistComponent(0)("ConnectionComponentID")

            ' The handset goes back to the location recorded for its trackable item in
            ' dtTrackableItem.
            iLocationID = dtTrackableItem.Select("TrackableItemID = " & drExistComponent(0)("TrackableItemID"))(0)("LocationID")
            drExistAutoReturnHandSet(0)("ReturnLocationID") = iLocationID

            drExistAutoReturnHandSet(0)("ReturnStatusID") = 1
            drExistAutoReturnHandSet(0)("Quantity") = 1

            'Add it to exchange dataset
            drExistHandsetExchange = mdsExchangeItem.Tables("tblSaleOrderDetail").Select( _
                "SaleOrderDetailID = " & drExistAutoReturnHandSet(0)("SaleOrderDetailID"))

            If drExistHandsetExchange.Length = 0 Then
                'If handset is included in existing sale

                drExistAutoReturnHandSet(0)("ExistingSaleOrderDetailID") = drExistAutoReturnHandSet(0)("SaleOrderDetailID")

                mdsExchangeItem.Tables("tblSaleOrderDetail").ImportRow(drExistAutoReturnHandSet(0))

            Else
                'If handset is not included in existing sale
                drExistHandsetExchange(0)("Quantity") += 1

            End If
            'Add the handset CC to the exchange CC
            drReturnedCC = mdsExchangeItem.Tables("tblConnectionComponent").NewRow()

            With drReturnedCC

                .Item("ConnectionID") = drExistComponent(0)("ConnectionID")
                .Item("ProductID") = drExistComponent(0)("ProductID")
                .Item("TrackableItemID") = drExistComponent(0)("TrackableItemID")
                .Item("ExistingComponentID") = ExistAutoReturnId
                .Item("CommissionproviderID") = drExistComponent(0)("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drExistComponent(0)("SaleOrderDetailID")

                If (IIf(IsDBNull(drExistComponent(0)("CashBackVoucherRefference")), "", drExistComponent(0)("CashBackVoucherRefference"))) <> "" Then
                    ' If the user answers No, the new component gets no voucher fields and the
                    ' existing component keeps its voucher reference.
                    If MessageBox.Show("Do you want to remain existing cash back of returned items with new items?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                        .Item("CashBackVoucherRefference") = drExistComponent(0)("CashBackVoucherRefference")
                        .Item("CashBack") = drExistComponent(0)("CashBack")
                        .Item("TotalCashBackDue") = drExistComponent(0)("CashBack")
                        .Item("TotalCashBackPaid") = drExistComponent(0)("TotalCashBackPaid")

                        'When generating tbllocalconnections I don't need to display ReturnConnectionComponentID as a new component
                        .Item("ReturnConnectionComponentID") = drExistComponent(0)("ConnectionComponentID")
                        .Item("bRemainExistingCashBack") = 1
                        drExistComponent(0)("bRemainExistingCashBack") = 1
                        drExistComponent(0)("CashBackVoucherRefference") = DBNull.Value


                    End If
                End If
                .Item("TotalCommissionDueForGP") = drExistComponent(0)("TotalCommissionDueForGP")
                .Item("TotalNonSaleStaffCommissionForGP") = drExistComponent(0)("TotalNonSaleStaffCommissionForGP")
                Dim drProduct As DataRow = dtProduct.Rows.Find(drExistComponent(0)("ProductID"))

                If drProduct IsNot Nothing AndAlso drProduct.ItemArray.Length > 0 Then
                    .Item("Cost") = drProduct("CostPrice")
                End If

                .Item("ActualCost") = IIf(IsDBNull(drExistComponent(0)("ActualCost")), 0, drExistComponent(0)("ActualCost"))

            End With

            mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(drReturnedCC)

            'Add the handset to the sale return ds
            drExistHandsetReturn = mdsSaleReturn.Tables("tblSaleOrderDetail").Select( _
                "SaleOrderDetailID = " & drExistAutoReturnHandSet(0)("SaleOrderDetailID"))

            If drExistHandsetReturn.Length = 0 Then

                mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drExistAutoReturnHandSet(0))

            Else
                ' Each further unit on an already returned line raises the quantity by one.
                drExistHandsetReturn(0)("Quantity") += 1

            End If

            'Add the item to the sale return ds

            mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drExistSaleOrderItem)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Only the trackable branch changes data: when TrackableItemID is not 0, the matching row in
    ''' dtTrackableItem gets ItemStatusID, which defaults to 3. Errors are shown in a message box
    ''' rather than passed to the caller.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, _
        Optional ByVal ItemStatusID As Integer = 3)

        Try

            Dim drRow() As DataRow

            'check whether trackable or non trackable
            drRow = dtProduct.Select("ProductID=" & ProductID)
            If drRow.Length > 0 Then
                'this is a non trackable hence do nothing in inventory
            End If

            'if trackable item then update the status of the item in dtTrackableItem
            'since item is returned from customer
            If TrackableItemID <> 0 Then
                drRow = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If drRow.Length > 0 Then
                    drRow(0)("ItemStatusID") = ItemStatusID
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the return-set detail row for the component on this connection whose ProductID
    ''' equals GetReleventTariffID's result, or Nothing if no such row exists or any exception is
    ''' swallowed.
    ''' </summary>
    Private Function GetReturnLocationIDForHandSet(ByVal iConnectionID) As DataRow

        Try
            Dim iResult As Integer
            Dim iTariffID As Integer
            Dim iSaleOrderDetailID As Integer

            Dim drExistComponent() As DataRow
            Dim drExistHandset() As DataRow

            iTariffID = GetReleventTariffID(iConnectionID, True, Nothing)

            'This find returns only handset details
            drExistComponent = mdsSaleReturn.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & _
                    " AND ProductID = " & iTariffID)

            ' With several matching components, only the first one's SaleOrderDetailID is used.
            If Not drExistComponent.Length = 0 Then

                iSaleOrderDetailID = drExistComponent(0)("SaleOrderDetailID")
                drExistHandset = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & iSaleOrderDetailID)

                If Not drExistHandset.Length = 0 Then

                    ' Assigning to the function name sets the result, and Exit Function returns it
                    ' at once.
                    GetReturnLocationIDForHandSet = drExistHandset(0)

                    Exit Function

                End If
            End If

            iResult = 0

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Each call discards the previous mdsOriginalConnection and refills it from the service for
    ''' one sale order detail.
    ''' </summary>
    Private Function LoadOriginalConnection(ByVal iSaleOrderDetailID As Integer)
        Try
            mdsOriginalConnection = New DataSet
            mdsOriginalConnection.Merge(oWS.SaleReturnConnectionList(iSaleOrderDetailID, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Walks every return component: a DisconnectMsgResult of 1 disconnects the whole connection
    ''' and its components, 0 disconnects only that component, and null or other values are skipped.
    ''' Exceptions are swallowed, so earlier updates stay applied, and the Boolean result is never
    ''' assigned, so callers get False.
    ''' </summary>
    Private Function CheckDisconnect() As Boolean

        Try

            Dim drRowDisconnected As DataRow
            Dim iConnectionID As Integer
            Dim drExistConnection, drExistConnectionComponent() As DataRow
            Dim drExistConnectionList, drExist As DataRow

            For Each drRowDisconnected In mdsSaleReturn.Tables("tblConnectionComponent").Rows

                If Not drRowDisconnected("DisconnectMsgResult") Is DBNull.Value Then

                    If drRowDisconnected("DisconnectMsgResult") = 1 Then

                        'Find the exist connection
                        iConnectionID = drRowDisconnected("ConnectionID")

                        ' The connection must exist in the existing set, or (0) raises an error
                        ' that ends the whole loop silently.
                        drExistConnection = mdsExistingSaleOder.Tables("tblConnection").Select( _
                            "ConnectionID = " & iConnectionID)(0)

                        'Update it
                        With drExistConnection

                            ' The connection is marked disconnected with the current local time
                            ' and made inactive.
                            .Item("DisconnectedDate") = Now()
                            .Item("bActive") = 0
                            .Item("ClawbackReasonID") = 1 'Customer requested
                            .Item("ConnectionStatusID") = 6 'Disconnected

                        End With

                        'Find the exist connection components
                        drExistConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select( _
                            "ConnectionID = " & iConnectionID)

                        For Each drExist In drExistConnectionComponent

                            ' Not binds more loosely than =, so this reads Not (bActive = 0).
                            ' Components that are already inactive keep their original
                            ' DisconnectedDate.
                            If Not drExist("bActive") = 0 Then

                                With drExist

                                    .Item("DisconnectedDate") = Now()
                                    .Item("bActive") = 0

                                End With

                            End If

                        Next

                    ElseIf drRowDisconnected("DisconnectMsgResult") = 0 Then

                        'Find the exist connection component
                        drExistConnectionList = mdsExistingSaleOder.Tables("tblConnectionComponent").Select( _
                            "ConnectionComponentID = " & drRowDisconnected("ConnectionComponentID"))(0)

                        'Update it
                        With drExistConnectionList

                            ' Only this single component is deactivated; its connection row stays
                            ' active.
                            .Item("DisconnectedDate") = Now()
                            .Item("bActive") = 0

                        End With

                    End If

                End If

            Next drRowDisconnected

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' When the return set holds no detail lines, Complete is disabled and both search paths are
    ''' enabled again. A non-empty set changes nothing here.
    ''' </summary>
    Private Function CheckNoItemsReturned()
        Try
            If mdsSaleReturn.Tables("tblSaleOrderDetail").Rows.Count = 0 Then
                btnComplete.Enabled = False
                btnBarcodeSearch.Enabled = True
                btnInvoiceSearch.Enabled = True
                txtInvoiceRef.Enabled = True
                txtBarcode.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' For each component on the connection for which both checks below return False, it finds a
    ''' sold line with the same product. If CheckForIntangibleItem accepts that line, the component
    ''' is deactivated and both are sent to the return order. Errors are shown in a message box, and
    ''' the result is never assigned.
    ''' </summary>
    Private Function AutoReturnIntanibleItems(ByVal iConnectionID As Integer) As Boolean
        Try

            Dim dsExistingSaleOrder As DataSet
            Dim drExistDisconnectCC As DataRow
            Dim drExistensItems(), drExistIntangibleItems() As DataRow

            ' The detail lookup and the ReturnLocationID write use this copy, so
            ' mdsExistingSaleOder's detail rows are not changed by them.
            dsExistingSaleOrder = mdsExistingSaleOder.Copy()

            'Autoreturn and disconnect intangible items
            For Each drExistDisconnectCC In mdsExistingSaleOder.Tables("tblConnectionComponent").Rows
                If drExistDisconnectCC("ConnectionID") = iConnectionID Then
                    ' And, not AndAlso, is used here, so CheckConnectionDefinitionForReturn runs
                    ' even when the first test already fails.
                    If Not ValidateAlreadyReturnForAutoReturn(drExistDisconnectCC) And
                        Not CheckConnectionDefinitionForReturn(iConnectionID, drExistDisconnectCC("ProductID"), True) Then

                        ' Re-selecting by ConnectionComponentID yields the current row as an
                        ' array, which is the form SendConnectedItemsToReturnOrder takes.
                        drExistensItems = mdsExistingSaleOder.Tables("tblConnectionComponent").Select( _
                            "ConnectionComponentID = " & drExistDisconnectCC("ConnectionComponentID"))

                        ' The match uses ProductID alone, not the sale order or detail line, and
                        ' the first line with stock left is used. If none exists, (0) fails and
                        ' the remaining components are not processed.
                        drExistIntangibleItems = dsExistingSaleOrder.Tables("tblSaleOrderDetail").Select( _
                            "ProductID =" & drExistensItems(0)("ProductID") & " AND Quantity > 0")
                        drExistIntangibleItems(0)("ReturnLocationID") = 1
                        If CheckForIntangibleItem(drExistIntangibleItems) Then

                            ' Only field values of the row being iterated are changed; no rows are
                            ' added or removed, so the For Each continues normally.
                            drExistensItems(0)("DisconnectedDate") = Now()
                            drExistensItems(0)("bActive") = 0

                            SendConnectedItemsToReturnOrder(drExistIntangibleItems, drExistensItems, -1, False)

                        End If

                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Treats a component as already returned when it already carries a ReturnOrderDetailID or
    ''' already appears in the return set's components. Otherwise it ends without an explicit return
    ''' value, and errors are rethrown unchanged.
    ''' </summary>
    Private Function ValidateAlreadyReturnForAutoReturn(ByVal drRow As DataRow)
        Try
            Dim drAlreadyReturnReturnCC() As DataRow
            If Not drRow("ReturnOrderDetailID") Is DBNull.Value Then
                Return True
            End If
            drAlreadyReturnReturnCC = mdsSaleReturn.Tables("tblConnectionComponent").Select( _
        "ConnectionComponentID = " & drRow("ConnectionComponentID"))

            If Not drAlreadyReturnReturnCC.Length = 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
