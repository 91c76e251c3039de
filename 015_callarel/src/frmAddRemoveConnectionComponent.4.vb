Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmAddRemoveConnectionComponent
    Inherits callarel.frmBase


#Region "Private Member Variables"

    'Referance data tables
    'Stores the new products to be exchanged.
    'Exisitng sale Oder
    'Sale return  Oder
    'Parent connection-component id

    Private Function AddItemsToReturnOrder(ByVal drReturnedItes() As DataRow, Optional ByVal iReturningTrackableItemID As Integer = -1, Optional ByVal bFromExchange As Boolean = False)
        ' Processes each returned row in turn and returns no value, so callers rely only on its
        ' changes to mdsSaleReturn and mdsExistingSaleOder; any exception is rethrown to the
        ' caller.
        Try

            Dim bTrackable As Boolean
            Dim iPassedTrackableItemID As Integer = iReturningTrackableItemID
            For iIndex As Integer = 0 To drReturnedItes.Length - 1
                If Not drReturnedItes(iIndex).RowState = DataRowState.Deleted Then
                    ' The trackable id comes from the row when it has a non-null TrackableItemID,
                    ' and falls back to the passed default when the value is null; if the column
                    ' is absent, the variable keeps whatever value it already holds.
                    If Not drReturnedItes(iIndex).Table.Columns("TrackableItemID") Is Nothing Then
                        If Not drReturnedItes(iIndex)("TrackableItemID") Is DBNull.Value Then
                            iReturningTrackableItemID = drReturnedItes(iIndex)("TrackableItemID")
                        Else
                            iReturningTrackableItemID = iPassedTrackableItemID
                        End If
                    End If
                    Dim iProductID As Object = drReturnedItes(iIndex)("ProductID")
                    Dim iReturnLocationID As Object = drReturnedItes(iIndex)("ReturnLocationID")
                    ' Connectable rows are passed, one at a time as a one-element array together
                    ' with their component rows from the existing order, to
                    ' SendConnectedItemsToReturnOrder; exchange callers skip this step.
                    If Not bFromExchange Then
                        If drReturnedItes(iIndex)("bIsConnectable") Then
                            Dim drConnectionComponent As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drReturnedItes(iIndex)("ConnectionComponentID"))
                            Dim drConnected(0) As DataRow
                            drConnected(0) = drReturnedItes(iIndex)
                            SendConnectedItemsToReturnOrder(drConnected, drConnectionComponent, drReturnedItes(iIndex)("DisconnectMsgResult"), False)
                        End If
                    End If

                    Dim drOrginal As DataRow = drReturnedItes(iIndex)
                    ' Matching on both ProductID and SaleOrderDetailID decides the branch: with no
                    ' match the row is added as a new return line, otherwise it is merged into an
                    ' existing line.
                    Dim drOrder() As DataRow = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iProductID & " AND SaleOrderDetailID = " & drOrginal("SaleOrderDetailID"))
                    'Check Wether the returning product is already available in the return order .
                    'if not available insert product on returnDetail and der details
                    'else update returnDetail deetails with sales deatil, also in the oriiginal data set update item details
                    If drOrder.Length = 0 Then
                        ' The product must exist in dtProduct, because the first element of the
                        ' Select result is indexed directly.
                        bTrackable = dtProduct.Select("ProductID = " & iProductID)(0).Item("bTrackable")
                        drReturnedItes(iIndex)("isTrackable") = bTrackable
                        ' A newly added line always starts at quantity 1, and later rows for the
                        ' same product and location add to it in the merge branch.
                        drReturnedItes(iIndex)("Quantity") = 1
                        ' ImportRow copies the row into the return table, so the caller's row
                        ' stays in its own table.
                        mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iIndex))
                        If bTrackable Then
                            Dim iOriginalSaleOderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iProductID & " AND SaleOrderDetailID = " & drOrginal("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                            ' The item row must match both the original detail id and the resolved
                            ' trackable id.
                            Dim drSaleOrderItem() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iOriginalSaleOderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                            If Not drSaleOrderItem.Length = 0 Then
                                If drReturnedItes(iIndex)("ReturnItemStatus") Is DBNull.Value Then
                                    ' Status 6 is written when the returned row carries no
                                    ' ReturnItemStatus.
                                    drSaleOrderItem(0)("ItemStatusID") = 6
                                Else
                                    drSaleOrderItem(0)("ItemStatusID") = drReturnedItes(iIndex)("ReturnItemStatus")
                                End If
                                drSaleOrderItem(0)("LocationID") = drReturnedItes(iIndex)("ReturnLocationID")
                                drSaleOrderItem(0)("SiteID") = cSession.LogedInSiteID
                                drSaleOrderItem(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drSaleOrderItem(0)("RANumber") = drReturnedItes(iIndex)("RANumber")
                                ' The item row is edited in the existing order first and then
                                ' copied, so both datasets hold the updated values.
                                mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drSaleOrderItem(0))
                            Else
                                Dim iSaleOrderID As Integer = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleOrderID")
                                Dim dsData As New DataSet
                                ' When no matching item row is cached, the whole item list for the
                                ' order is fetched from the web service and added to or merged
                                ' into the existing order's tables.
                                dsData.Merge(Common.oWS.SaleOrderItemList(iSaleOrderID, cSession.DealerCode))
                                Dim dtSaleOrderData As DataTable = dsData.Tables("tblSaleorderItem").Copy
                                ' The fetched table is attached when no tblSaleOrderItem
                                ' exists yet; otherwise its rows are merged into the existing table.
                                If mdsExistingSaleOder.Tables("tblSaleOrderItem") Is Nothing Then
                                    mdsExistingSaleOder.Tables.Add(dtSaleOrderData)
                                Else
                                    ' Merge with preserveChanges set to True keeps the local edits
                                    ' already made to item rows that also arrive from the service.
                                    mdsExistingSaleOder.Tables("tblSaleOrderItem").Merge(dtSaleOrderData, True)
                                End If
                                ' This second lookup filters on TrackableItemID alone, without the
                                ' detail id used above; when it also finds nothing, the row gets
                                ' no item update.
                                drSaleOrderItem = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("TrackableItemID = " & CStr(iReturningTrackableItemID))

                                If Not drSaleOrderItem.Length = 0 Then
                                    ' Same defaulting as above: status 6 when ReturnItemStatus is
                                    ' null.
                                    drSaleOrderItem(0)("ItemStatusID") = IIf(drReturnedItes(iIndex)("ReturnItemStatus") Is DBNull.Value, 6, drReturnedItes(iIndex)("ReturnItemStatus"))
                                    drSaleOrderItem(0)("LocationID") = drReturnedItes(iIndex)("ReturnLocationID")
                                    drSaleOrderItem(0)("SiteID") = cSession.LogedInSiteID
                                    drSaleOrderItem(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drSaleOrderItem(0)("RANumber") = drReturnedItes(iIndex)("RANumber")
                                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drSaleOrderItem(0))
                                Else
                                End If

                            End If
                        End If
                    Else
                        'if product is already there insert only details, assuming there will not be 2 different itemstatuses for a product in the return list.
                        iTempDetailID -= 1
                        ' This lookup is keyed on ProductID and ReturnLocationID, so the same
                        ' product returned to two locations becomes two lines.
                        Dim drExistingReturnOreder() As DataRow = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iProductID & " AND ReturnLocationID = " & iReturnLocationID)
                        If drExistingReturnOreder.Length = 0 Then
                            ' The temporary id is written before ImportRow so the copied line
                            ' carries it as its SaleOrderDetailID.
                            drReturnedItes(iIndex)("SaleOrderDetailID") = iTempDetailID
                            mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iIndex))
                            bTrackable = dtProduct.Select("ProductID = " & iProductID)(0).Item("bTrackable")
                            Dim iOriginalSaleOderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iProductID & " AND SaleOrderDetailID = " & drOrginal("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                            Dim drSaleOrderItem() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iOriginalSaleOderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)

                            If Not drSaleOrderItem.Length = 0 Then

                                ' Unlike the first branch, the status is copied as given, with no
                                ' default of 6.
                                drSaleOrderItem(0)("ItemStatusID") = drReturnedItes(iIndex)("ReturnItemStatus")
                                drSaleOrderItem(0)("LocationID") = drReturnedItes(iIndex)("ReturnLocationID")
                                drSaleOrderItem(0)("SiteID") = cSession.LogedInSiteID
                                drSaleOrderItem(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drSaleOrderItem(0)("RANumber") = drReturnedItes(iIndex)("RANumber")
                                mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drSaleOrderItem(0))
                            End If
                        Else
                            'Update the quantity and the trackable item details
                            bTrackable = dtProduct.Select("ProductID = " & iProductID)(0).Item("bTrackable")
                            If bTrackable Then
                                ' For example, an existing line of quantity 2 becomes 3 for a
                                ' trackable product, or 5 for a non-trackable row whose own
                                ' quantity is 3.
                                drExistingReturnOreder(0)("Quantity") = drExistingReturnOreder(0)("Quantity") + 1
                            Else
                                drExistingReturnOreder(0)("Quantity") = drExistingReturnOreder(0)("Quantity") + drReturnedItes(iIndex)("Quantity")
                            End If
                            drReturnedItes(iIndex)("isTrackable") = bTrackable
                            If bTrackable Then
                                Dim iOriginalSaleOderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iProductID & " AND SaleOrderDetailID = " & drOrginal("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                Dim drOrginalTrackable As DataRow = Nothing


                                ' A trackable id of -1 means no specific item was resolved, so the
                                ' first item row of the original detail is used instead.
                                If Not iReturningTrackableItemID = -1 Then
                                    Dim drMatchingItems() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iOriginalSaleOderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                                    If Not drMatchingItems.Length = 0 Then
                                        drOrginalTrackable = drMatchingItems(0)
                                    End If
                                Else

                                    ' At least one item row must exist for the detail here, since
                                    ' the first result is indexed directly.
                                    drOrginalTrackable = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iOriginalSaleOderDetailID)(0)
                                End If

                                'Handset will come as a trackable qty o 1, simcard will  come as qty 1, now qty will be summ up and entered to the data table.
                                If Not drOrginalTrackable Is Nothing Then
                                    drOrginalTrackable("ItemStatusID") = drReturnedItes(iIndex)("ReturnItemStatus")
                                    drOrginalTrackable("LocationID") = drReturnedItes(iIndex)("ReturnLocationID")
                                    drOrginalTrackable("SiteID") = cSession.LogedInSiteID
                                    drOrginalTrackable("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drOrginalTrackable("RANumber") = drReturnedItes(iIndex)("RANumber")
                                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drOrginalTrackable)
                                End If
                            End If

                        End If
                    End If
                End If 'Marked for delete check

            Next
        Catch ex As Exception
            Throw (ex)
        Finally

        End Try
    End Function

    Private Function AddItemExchange()
        ' Adds one exchange component for the first selected product, linked to the component held
        ' in iConnectionComponentID, then shows the product's name in txtTariff with its id in
        ' Tag.
        Try

            ' Constraint checking on the exchange dataset is switched off before the row is added,
            ' so the row is not validated against that dataset's keys or relations.
            mdsExchangeItem.EnforceConstraints = False
            Dim iFakeTariffID As Decimal = -9999
            If Not iSelectedProductIDs Is Nothing Then
                Dim iSelectedProductID As Integer = iSelectedProductIDs(0)
                ' Passing -1 asks for a provider without a specific trackable item; a result of 0
                ' leaves CommissionProviderID unset.
                Dim iServiceProvoderID As Integer = GetServiceProviderForConnectedItems(-1)

                Dim drReference As DataRow
                ' The reference row is taken from the existing order when it holds the component,
                ' and otherwise from the dtConnectionComponent reference table.
                If mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & iConnectionComponentID).Length = 0 Then
                    drReference = dtConnectionComponent.Select("ConnectionComponentID =" & iConnectionComponentID)(0)
                Else
                    drReference = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & iConnectionComponentID)(0)
                End If
                Dim dr As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").NewRow
                With dr
                    .Item("TrackableItemID") = DBNull.Value
                    ' ExistingComponentID and ReturnConnectionComponentID both point at the
                    ' replaced component, which is how CheckConnectedHandSetReturn finds exchanged
                    ' components.
                    .Item("ExistingComponentID") = drReference("ConnectionComponentID")
                    .Item("ConnectionID") = drReference("ConnectionID")
                    .Item("ProductID") = iSelectedProductID
                    If Not iServiceProvoderID = 0 Then
                        .Item("CommissionProviderID") = iServiceProvoderID
                    End If
                    ' A null voucher reference counts as empty, so cashback is carried over only
                    ' when the checkbox is enabled and checked and the reference has a non-empty
                    ' voucher.
                    If chkRemainExistingCashback.Enabled AndAlso chkRemainExistingCashback.Checked AndAlso IIf(IsDBNull(drReference("CashBackVoucherRefference")), "", drReference("CashBackVoucherRefference")) <> "" Then
                        .Item("CashBackVoucherRefference") = drReference("CashBackVoucherRefference")
                        .Item("CashBack") = drReference("CashBack")
                        ' The amount still due on the new row starts equal to the reference's full
                        ' CashBack value.
                        .Item("TotalCashBackDue") = drReference("CashBack")
                        .Item("TotalCashBackPaid") = drReference("TotalCashBackPaid")
                        .Item("bRemainExistingCashBack") = 1
                        drReference("bRemainExistingCashBack") = 1
                        ' Clearing the voucher on the reference leaves it only on the new exchange
                        ' row, while both rows are flagged with bRemainExistingCashBack.
                        drReference("CashBackVoucherRefference") = DBNull.Value
                    End If
                    .Item("ReturnConnectionComponentID") = drReference("ConnectionComponentID")
                    ' KitFundAmount is copied only when the existing order's component table has
                    ' that column.
                    If mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Contains("KitFundAmount") Then
                        .Item("KitFundAmount") = drReference("KitFundAmount")
                    End If

                End With
                mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(dr)

                txtTariff.Text = dtProduct.Select("ProductID = " & iSelectedProductIDs(0))(0)("Name")
                txtTariff.Tag = iSelectedProductIDs(0)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Function GetServiceProviderForConnectedItems(ByVal iTrackableItemID As Integer, Optional ByVal drCurrentItem As DataRow = Nothing) As Integer

        ' Chooses the commission provider for the current reference component: the connection
        ' definition's service provider for product types 1, 2 and 4, otherwise a rule from the
        ' matching definition component; the result is 0 when no definition component matches the
        ' type.
        Try
            Dim mbTariff As Boolean
            Dim drCurrentReference As DataRow
            ' Same reference lookup as in AddItemExchange: the existing order first, then
            ' dtConnectionComponent.
            If mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & iConnectionComponentID).Length = 0 Then
                drCurrentReference = dtConnectionComponent.Select("ConnectionComponentID =" & iConnectionComponentID)(0)
            Else
                drCurrentReference = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & iConnectionComponentID)(0)
            End If
            Dim iProductID As Integer = drCurrentReference("ProductID")
            ' Rows.Find needs a primary key on dtProduct and dtProductClass; an unknown id leaves
            ' nothing to index and raises an exception.
            Dim iProductClassID As Integer = dtProduct.Rows.Find(iProductID)("ProductClassID")
            Dim iProductType As Integer = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
            Dim iExistingConnectionID As Integer = drCurrentReference("ConnectionID")
            ' The connection must be present in the existing order's tblConnection to supply its
            ' definition id.
            Dim iConnectionDefinitionID As Integer = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iExistingConnectionID)(0)("ConnectionDefinitionID")
            Dim iServiceProviderID As Integer = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID).Item("ServiceProviderID")
            Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID)
            Dim drConnecitonDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID)

            ' mbTariff is True only when the reference component carries a TrackableItemID.
            If drCurrentReference("TrackableItemID") Is DBNull.Value Then
                mbTariff = False
            Else
                mbTariff = True
            End If

            'find the requested catogory and check whether it can come from connection component definition. to find that check whether its tariff.
            Select Case iProductType
                Case 2
                    Return iServiceProviderID
                Case 1
                    Return iServiceProviderID
                Case 4
                    Return iServiceProviderID
                Case Else
                    ' When no definition component matches the product type, no Return runs and
                    ' the function yields the Integer default 0.
                    Dim drConnecitonDefinitionComponentforProductType() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " AND ProductTypeID = " & iProductType)
                    If Not drConnecitonDefinitionComponentforProductType.Length = 0 Then
                        ' Precedence: a commission paid by the service provider comes first, then
                        ' the component's own SupplierID, then the trackable item's supplier, and
                        ' last the supplier chosen on ShowProductSupplierScreen.
                        If drConnecitonDefinitionComponentforProductType(0).Item("bCommissionPaidByServiceProvider") Then
                            Return iServiceProviderID
                        ElseIf Not drConnecitonDefinitionComponentforProductType(0)("SupplierID") Is DBNull.Value Then
                            Return drConnecitonDefinitionComponentforProductType(0)("SupplierID")
                        ElseIf mbTariff AndAlso Not dtTrackableItem.Rows.Find(iTrackableItemID) Is Nothing Then
                            Return dtTrackableItem.Rows.Find(iTrackableItemID)("SupplierID")
                        Else
                            Return ShowProductSupplierScreen(drCurrentReference.Item("ProductID"), 0, 0)
                        End If
                    End If

            End Select
        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Checks status changes in existing cahnbin componenet
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CheckConnectionExchange()
        ' For each type 1 component in the exchange, AutoReturnTariff is called for the tariff of
        ' its connection unless the exchange already holds that tariff on the same connection.
        Try
            ' Enumerating a copy lets AutoReturnTariff change the live exchange table without
            ' disturbing the loop.
            Dim dtConnectionComponent = mdsExchangeItem.Tables("tblConnectionComponent").Copy

            For Each drConnectionComponent As DataRow In dtConnectionComponent.Rows
                Dim iProductType As Integer = GetProductType(drConnectionComponent("ProductID"))
                If iProductType = 1 Then
                    ' The tariff is the first active type 2 or 3 product on the connection in the
                    ' existing order, or 0 when there is none.
                    Dim iTariffID As Integer = GetReleventTariffID(drConnectionComponent("ConnectionID"), True)
                    Dim drConnectionComponents() As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ProductID = " & iTariffID)
                    If drConnectionComponents.Length = 0 Then
                        AutoReturnTariff(drConnectionComponent("ConnectionID"), iTariffID)
                    ElseIf drConnectionComponents(0)("ConnectionID") <> drConnectionComponent("ConnectionID") Then
                        AutoReturnTariff(drConnectionComponent("ConnectionID"), iTariffID)
                    End If
                End If
                If iProductType = 2 Or iProductType = 3 Then
                    Dim iCOreItemID As Integer = GetReleventTariffID(drConnectionComponent("ConnectionID"), False)
                    Dim drConnectionComponents() As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ProductID = " & iCOreItemID)
                    If drConnectionComponents.Length = 0 Then

                    ElseIf drConnectionComponents(0)("ConnectionID") <> drConnectionComponent("ConnectionID") Then

                    End If
                End If
            Next

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Function CheckConnectedHandSetReturn()
        ' For each type 1 component in the return, AutoReturnTariff is called for its connection's
        ' tariff, but only when CheckConnectionDefinitionForReturn is False and no exchange row
        ' replaces the component.
        Try
            'Step -1 Get the Selected exhnage
            Dim dtConnectionComponent = mdsSaleReturn.Tables("tblConnectionComponent").Copy

            For Each drConnectionComponent As DataRow In dtConnectionComponent.Rows
                Dim iProductID As Integer = drConnectionComponent("ProductID")
                Dim iProductType As Integer = GetProductType(iProductID)
                Dim idexionID As Integer = drConnectionComponent("ConnectionID")
                If iProductType = 1 Then
                    If Not CheckConnectionDefinitionForReturn(idexionID, iProductID, True) Then
                        ' This local variable hides the class member of the same name, so the
                        ' member used by the other methods is left unchanged.
                        Dim iConnectionComponentID As Integer = drConnectionComponent("ConnectionComponentID")
                        Dim drExhangeComponent() As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ExistingComponentID = " & iConnectionComponentID)

                        ' A component referenced by an exchange row through ExistingComponentID is
                        ' being replaced, and so it is left alone.
                        If drExhangeComponent.Length = 0 Then
                            Dim drReturnCoponent() As DataRow = mdsSaleReturn.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & iConnectionComponentID)
                            If Not drReturnCoponent.Length = 0 AndAlso mdsSaleReturn.Tables("tblConnectionComponent").Columns("DisconnectMsgResult") IsNot Nothing Then
                                If Not drReturnCoponent(0)("DisconnectMsgResult") Is DBNull.Value Then
                                    ' A DisconnectMsgResult of 1 skips only this component; later
                                    ' components are still checked.
                                    If drReturnCoponent(0)("DisconnectMsgResult") = 1 Then
                                        Continue For
                                    End If
                                End If

                            End If
                            ' A tariff id of 0 means the connection has no active tariff in the
                            ' existing order, so nothing is returned.
                            Dim iTariffID As Integer = GetReleventTariffID(idexionID, True)
                            Dim drTariffCoponent() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & idexionID & " AND ProductID = " & iTariffID)

                            If iTariffID = 0 Then
                                Continue For
                            ElseIf Not drTariffCoponent.Length = 0 Then
                                ' A tariff component marked inactive in the existing order is
                                ' skipped.
                                If Not drTariffCoponent(0)("bActive") Then
                                    Continue For
                                End If
                            End If
                            'Auto add the tariff to returenOrder/Partial order
                            AutoReturnTariff(idexionID, iTariffID)
                        End If

                    End If
                End If
            Next

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Function GetProductType(ByVal iProductID As Integer) As Integer
        ' Reads the product's class from dtProduct and then the class's ProductTypeID from
        ' dtProductClass; either id missing raises an exception, which is rethrown.
        Try
            Dim iProductClassID As Integer = dtProduct.Rows.Find(iProductID)("ProductClassID")
            Return dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Function GetReleventTariffID(ByVal iConnectionID As Integer, ByVal bTariff As Boolean) As Integer
        ' Scans the active components of a connection in the existing order and returns the first
        ' product of type 2 or 3 when bTariff is True, or of type 1 when it is False.
        Try
            ' The bare bActive column in the filter keeps only rows where that Boolean is True.
            Dim drConnectionComponents() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " And bActive")
            ' Rows are checked in the order Select returns them; with no match the loop ends and
            ' the function returns 0, which callers treat as none found.
            For Each drCoponent As DataRow In drConnectionComponents
                Dim iProductID As Integer = drCoponent("ProductID")
                Dim iProductClassID As Integer = dtProduct.Rows.Find(iProductID)("ProductClassID")
                Dim iProductType As Integer = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
                If bTariff Then
                    If iProductType = 2 Then
                        Return iProductID
                    ElseIf iProductType = 3 Then
                        Return iProductID
                    End If
                Else
                    If iProductType = 1 Then
                        Return iProductID
                    End If
                End If

            Next
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

#End Region

End Class
