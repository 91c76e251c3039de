' Handles the tariff part of the connection component form: checking tariff options, opening the
' linked customer or dealer, and exchanging the current tariff component through a return order. A
' tariff change runs as a fixed chain of calls that share form-level datasets.
' ExistingSaleOrderList loads the existing sale order and picks the component.
' LoadSaleReturnWithLookUps and LoadEmptySaleReturnOrder build empty return and exchange datasets.
' SendForExchange shows the tariff change dialog. SendConnectedItemsToReturnOrder then marks the
' old component disconnected and copies it into the return dataset. Each step reads fields set by
' the earlier ones, so the order cannot change.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

#Region " Tariff Change "

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so setting e.NewValue back to Unchecked
    ''' cancels the tick. The product built for a ticked option is stored on the list item's
    ''' ItemData, and unticking clears it to Nothing.
    ''' </summary>
    Private Sub chkTariffOptions_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkTariffOptions.ItemCheck
        Dim iAttributeOptionID As Integer = CType(Me.chkTariffOptions.Items.Item(e.Index), cListItems).ID
        Dim rSupplierStartValue As Decimal
        If e.NewValue = CheckState.Checked Then
            Dim iSupplierID As Integer
            ' While a connection is being loaded, the plain supplier lookup is used. For changes
            ' made by the user, the restricted lookup is used with 0 as its last argument.
            If bIsLoadingConnection = True Then
                iSupplierID = GetSupplier(iAttributeOptionID, rSupplierStartValue)
            Else
                iSupplierID = GetRestrictedSupplier(iAttributeOptionID, rSupplierStartValue, 0)
            End If
            ' A supplier ID of 0 means no supplier matches, so the user is told and the option
            ' stays unticked with no product added.
            If iSupplierID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "calritro connect")
                e.NewValue = CheckState.Unchecked
                Exit Sub
            End If
            ' rSupplierStartValue, the value filled by the supplier lookup, is passed on to
            ' AddProduct. The three -1D arguments are passed as they stand.
            CType(Me.chkTariffOptions.Items.Item(e.Index), cListItems).ItemData = AddProduct(iAttributeOptionID, iServiceProviderID, rSupplierStartValue, -1D, -1D, -1D)

            ' The tooltip text is built first, and the title is assigned afterwards from
            ' sToolTipTitle.
            ToolTip1.SetToolTip(Me.chkTariffOptions, GetToolTip(iAttributeOptionID, sToolTipTitle))
            ToolTip1.ToolTipTitle = sToolTipTitle

        Else
            CType(Me.chkTariffOptions.Items.Item(e.Index), cListItems).ItemData = Nothing
        End If
    End Sub

    Private Sub lnkCustomer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCustomer.LinkClicked
        Try
            ' Nothing happens when no customer is set, or when the service returns no tblCustomer
            ' row for it.
            If iCustomerID > 0 Then
                Dim diaCustomer As frmCustomer
                ' The session's credentials are placed on the shared web service client before the
                ' customer lookup, so this call and later calls on the same client carry them.
                Dim oAuth As New calritro.View.Common.ws.cCalritroAuthentication
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oAuth
                Dim tmpds As DataSet = Common.oWS.CustomerList(iCustomerID, cSession.DealerCode)
                Dim bIsTrue As Boolean = True
                If Not (tmpds.Tables("tblCustomer") Is Nothing) AndAlso tmpds.Tables("tblCustomer").Rows.Count > 0 Then
                    ' Customers whose CustomerTypeID is 2 are opened through
                    ' OpenB2BCustomerFromWebApplication, and the handler returns without building
                    ' the local customer dialog.
                    If CType(tmpds.Tables("tblCustomer").Rows(0)("CustomerTypeID"), Integer) = 2 Then
                        OpenB2BCustomerFromWebApplication(iCustomerID, Me)
                        Exit Sub
                    End If
                    diaCustomer = New frmCustomer
                    diaCustomer.CustomerID = iCustomerID
                    diaCustomer.CalritroOwner = Me
                    diaCustomer.StartPosition = FormStartPosition.CenterParent
                    ' The customer dialog is modal and is disposed once it closes. Any failure
                    ' along the way is shown as a critical message instead of being raised.
                    diaCustomer.ShowDialog()
                    diaCustomer.Dispose()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnkDealer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDealer.LinkClicked
        Try
            If miDealerID > 0 Then
                ' bEditDealer starts True and is given to the frmDealer constructor. It is checked
                ' afterwards, and when it is False the dialog is dropped without being shown.
                Dim bEditDealer As Boolean = True
                Dim diaDealer As New frmDealer(miDealerID, bEditDealer)
                If bEditDealer = True Then
                    diaDealer.DealerID = miDealerID
                    diaDealer.CalritroOwner = Me
                    diaDealer.StartPosition = FormStartPosition.CenterParent
                    diaDealer.ShowDialog()
                    diaDealer.Dispose()
                Else
                    diaDealer = Nothing
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnChangeTarrif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeTarrif.Click

        Try
            ' An empty tariff text box ends the handler before the busy cursor is set, so there is
            ' nothing to restore.
            If txtTariff.Text.Length = 0 Then
                Exit Sub
            End If

            Me.Cursor = cSession.BusyMousePointer

            ' False here means the active tariff component has no sale order detail and was not
            ' added by hand. The change stops quietly and only the cursor is restored.
            If ExistingSaleOrderList() = False Then
                Me.Cursor = cSession.NormalMousePointer
                Exit Sub

            End If

            ' Order matters. The lookup load creates mdsSaleReturn, the empty-order step clears it
            ' and copies it into mdsExchangeItem, and SendForExchange needs both of these plus the
            ' sale order loaded above.
            LoadSaleReturnWithLookUps()
            LoadEmptySaleReturnOrder()
            SendForExchange()
            ' bTariffChanged decides whether the dialog's result is applied. Only then do the
            ' connection, handset and disconnect checks run, the payment term get set, and the
            ' return order get created from mdsExchangeItem.
            If bTariffChanged = True Then
                CheckConnectionExchange()
                CheckConnectedHandSetReturn()
                CheckDisconnect()
                InsertPaymentTermID()
                SaleReturnNew(mdsExchangeItem)
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            ' Any exception from the chain, including ones rethrown by the helper functions, ends
            ' here. The cursor is restored and the message is shown.
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub

    Private Function ExistingSaleOrderList() As Boolean

        Try
            mdsExistingSaleOder = New DataSet
            mdsOriginalConnection = New DataSet
            ' The first active component row with ProductTypeID 2 or 3 is the one being exchanged.
            ' If no such row exists, indexing (0) throws, and the exception reaches the click
            ' handler. A null bManuallyAdded counts as False.
            bManuallyAdded = IIf(IsDBNull(dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("bManuallyAdded")), False, dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("bManuallyAdded"))

            ' The first inactive component of type 2 or 3 that was removed by hand supplies a
            ' fallback detail ID. When there is no such row, the fallback is 0.
            If dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=0 and ISNULL(bManuallyRemoved,0)=1").Length > 0 Then
                iReturnedSaleOrderDetailID = IIf(IsDBNull(dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=0 and ISNULL(bManuallyRemoved,0)=1")(0)("SaleOrderDetailID")), 0, dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=0 and ISNULL(bManuallyRemoved,0)=1")(0)("SaleOrderDetailID"))

            Else
                iReturnedSaleOrderDetailID = 0
            End If
            ' Both detail ID fields take the active row's SaleOrderDetailID, with null read as 0.
            iSaleOrderDetailID = IIf(IsDBNull(dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("SaleOrderDetailID")), 0, dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("SaleOrderDetailID"))

            iExistingActiveSaleOrderDetailID = IIf(IsDBNull(dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("SaleOrderDetailID")), 0, dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("SaleOrderDetailID"))

            ' An active component with no detail ID is accepted only if it was added by hand.
            ' Otherwise the method returns False and no dataset below is filled.
            If iSaleOrderDetailID = 0 Then
                If bManuallyAdded = False Then
                    Return False
                End If
            End If

            iConnectionComponentID = dtConnectionComponent.Select("(ProductTypeID=2 OR ProductTypeID=3) AND bActive=1")(0)("ConnectionComponentID")

            ' Example: the active row has a null SaleOrderDetailID and bManuallyAdded is True, and
            ' a manually removed row has SaleOrderDetailID 57. The existing order is then loaded
            ' through detail 57.
            If iSaleOrderDetailID = 0 Then
                mdsExistingSaleOder = Common.oWS.SaleReturnListExistingSaleOrderBySaleOrderDetailID(iReturnedSaleOrderDetailID, cSession.DealerCode)
            Else
                mdsExistingSaleOder = Common.oWS.SaleReturnListExistingSaleOrderBySaleOrderDetailID(iSaleOrderDetailID, cSession.DealerCode)
            End If

            ' The tblSaleOrder table must hold a row, with SaleOrderID and ChannelID set. Null
            ' address IDs become 0.
            Dim iSaleOrderID As Integer = CType(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleOrderID"), Integer)
            iChannelID = CType(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("ChannelID"), Integer)

            iInvoiceAddressID = CType(IIf(IsDBNull(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("InvoiceAddressID")), 0, mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("InvoiceAddressID")), Integer)
            iDeliveryAddressID = CType(IIf(IsDBNull(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID")), 0, mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID")), Integer)

            ' Working columns for the return flow are added to the freshly loaded order. Each call
            ' replaces mdsExistingSaleOder with a new dataset, so adding them again on a later run
            ' does not clash.
            Dim dcReplacementID As New DataColumn("ReplacementComponentID", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcReplacementID)

            Dim dcReplacementLocation As New DataColumn("ReturnLocationID", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementLocation)
            Dim dcReplacementLocationName As New DataColumn("ReturnLocationName", System.Type.GetType("System.String"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementLocationName)

            Dim dcReplacementStatus As New DataColumn("ReturnStatusID", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementStatus)

            Dim dcDisconnectMsgResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectMsgResult)

            Dim dcConnectionDisconnectMsgResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcConnectionDisconnectMsgResult)

            Dim dcRANumber As New DataColumn("RANumber", System.Type.GetType("System.String"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcRANumber)

            ' Trackable items for this sale order are merged into the session cache, and
            ' dtTrackableItem refers to that cached table, not to a copy of it.
            cSession.dsCache.Merge(Common.oWS.TrackableItemList(0, 0, 0, 0, iSaleOrderID, cSession.DealerCode).Tables("tblTrackableItem"))


            Dim dstrackableID As New DataSet

            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")

            Dim drList() As DataRow
            drList = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iChannelID)

            ' The tax rule comes from the order's channel, with null read as 2. If the channel is
            ' not in the session list, TaxRuleID keeps its previous value.
            If drList.Length > 0 Then
                TaxRuleID = IIf(IsDBNull(drList(0)("TaxRuleID")), 2, drList(0)("TaxRuleID"))
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Function LoadSaleReturnWithLookUps()

        Try
            ' A new mdsSaleReturn is built from the service's lookup data each time, so the
            ' columns added below are never added twice to the same table.
            mdsSaleReturn = New DataSet
            ' The added columns all allow null and default to DBNull, so rows already present or
            ' imported later get empty values instead of failing.
            mdsSaleReturn.Merge(Common.oWS.SaleReturnLoadWithLookUps(cSession.DealerCode))

            Dim dcRefund As New DataColumn
            With dcRefund
                .ReadOnly = False
                .ColumnName = "bRefund"
                .DataType = System.Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcRefund)

            Dim dcConnectionActive As New DataColumn
            With dcConnectionActive
                .ReadOnly = False
                .ColumnName = "bConnectionActive"
                .DataType = System.Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcConnectionActive)

            Dim dcLinkID As New DataColumn
            With dcLinkID
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = System.Type.GetType("System.Int32")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcLinkID)

            ' ExchangeLinkID is added to both the detail table and the item table, so rows in both
            ' can carry the same link value.
            Dim dcOrderItemLinkID As New DataColumn
            With dcOrderItemLinkID
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = System.Type.GetType("System.Int32")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderItem").Columns.Add(dcOrderItemLinkID)

            Dim dcTrackable As New DataColumn
            With dcTrackable
                .ReadOnly = False
                .ColumnName = "TrackableItemID"
                .DataType = System.Type.GetType("System.Int64")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcTrackable)


            Dim dcReplacementLocation As New DataColumn("ReturnLocationID", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementLocation)

            Dim dcReplacementLocationName As New DataColumn("ReturnLocationName", System.Type.GetType("System.String"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementLocationName)

            Dim dcReplacementStatus As New DataColumn("ReturnStatusID", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReplacementStatus)

            Dim dcDisconnectMsgResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectMsgResult)

            ' The component table also gets DisconnectMsgResult, because
            ' SendConnectedItemsToReturnOrder sets it on rows that it imports into this table.
            Dim dcConnectionDisconnectMsgResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblConnectionComponent").Columns.Add(dcConnectionDisconnectMsgResult)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Function LoadEmptySaleReturnOrder()
        Try
            ' Rows are cleared table by table: components, items, details, then the order header.
            ' Delete marks each row, and AcceptChanges below removes the marked rows for good.
            For Each drConParent As DataRow In mdsSaleReturn.Tables("tblConnectionComponent").Rows
                drConParent.Delete()
            Next

            For Each drOrderItem As DataRow In mdsSaleReturn.Tables("tblSaleOrderItem").Rows
                drOrderItem.Delete()
            Next

            For Each drSaleOrderDetail As DataRow In mdsSaleReturn.Tables("tblSaleOrderDetail").Rows
                drSaleOrderDetail.Delete()
            Next

            For Each drSaleOrder As DataRow In mdsSaleReturn.Tables("tblSaleOrder").Rows
                drSaleOrder.Delete()
            Next

            ' After AcceptChanges, no deletions are pending, so the dataset keeps its schema and
            ' lookup tables but holds empty order tables.
            mdsSaleReturn.AcceptChanges()

            mdsExchangeItem = New DataSet
            ' mdsExchangeItem is a separate copy of the emptied return dataset. The
            ' ExistingComponentID column is added only to this copy's component table.
            mdsExchangeItem = mdsSaleReturn.Copy

            Dim dcLinkID As New DataColumn("ExistingComponentID", System.Type.GetType("System.Int32"))
            mdsExchangeItem.Tables("tblConnectionComponent").Columns.Add(dcLinkID)

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    Private Function SendForExchange()
        Dim diaTariffChange As New frmTariffChange
        Try
            'At the moment only one handset or one sim can send for exchange
            'so we only take the index = 0


            Dim drConnectionComponents() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & iConnectionComponentID)

            If drConnectionComponents.Length = 0 Then
                drConnectionComponents = dtConnectionComponent.Select("ConnectionComponentID =" & iConnectionComponentID)
            End If

            ' The array has one slot per matching component row, and the loop fills the slot with
            ' the same index.
            Dim drReturnItem(drConnectionComponents.Length - 1) As DataRow

            Dim iIndex As Integer = 0
            For iIndex = 0 To drConnectionComponents.Length - 1
                ' If the exchange dataset already holds this component, the user is told it was
                ' exchanged and the function ends before the dialog is shown. The Finally block
                ' still disposes the dialog.
                Dim drReturnItemExit() As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & iConnectionComponentID)
                If drReturnItemExit.Length = 0 Then

                    'Add Return Status Column, Location Column Name and Location ID to ds Exist Sale Order

                    If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing = False Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                    End If

                    Dim dcStatus As New DataColumn("ReturnItemStatus", System.Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcStatus)

                    If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnLocationID") Is Nothing = False Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationID")
                    End If

                    Dim dcLocationID As New DataColumn("ReturnLocationID", System.Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcLocationID)

                    If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnLocationName") Is Nothing = False Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationName")
                    End If

                    Dim dcLocationName As New DataColumn("ReturnLocationName", System.Type.GetType("System.String"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcLocationName)

                    If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnStatusID") Is Nothing = False Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnStatusID")
                    End If

                    Dim dcReturnStatusID As New DataColumn("ReturnStatusID", System.Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnStatusID)


                    If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("RANumber") Is Nothing = False Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("RANumber")
                    End If

                    Dim dcRANumber As New DataColumn("RANumber", System.Type.GetType("System.String"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcRANumber)

                    Dim dsExistSaleOrder As DataSet = mdsExistingSaleOder.Copy

                    Dim dsBefore As DataSet = mdsExistingSaleOder.Copy
                    Dim drReturnItemRow As DataRow

                    ' A component added by hand has no sale order detail, so the component row
                    ' itself is sent. Otherwise the positive-quantity detail row for the same
                    ' product and detail ID is taken from a copy of the order, and that row must
                    ' exist.
                    If iSaleOrderDetailID = 0 Then
                        drReturnItemRow = drConnectionComponents(0)
                    Else
                        drReturnItemRow = dsBefore.Tables("tblSaleOrderDetail").Select("ProductID =" & drConnectionComponents(iIndex)("ProductID") & " AND SaleOrderDetailID = " & iSaleOrderDetailID & " AND Quantity > 0")(0)
                    End If

                    'when trackable sim is sending to Exchange, add IsTrackable=True column 
                    If Not drConnectionComponents(iIndex)("TrackableItemID") Is DBNull.Value Then
                        If drReturnItemRow.Table.Columns.Contains("IsTrackable") = True Then
                            drReturnItemRow("IsTrackable") = 1
                        End If
                    End If

                    drReturnItem(iIndex) = drReturnItemRow
                Else
                    MessageBox.Show("Selected item has already Exchanged.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            Next iIndex

            ' The dialog receives the chosen return rows together with the form's product,
            ' tracking and connection definition tables and the network ID.
            diaTariffChange.drReturnItems = drReturnItem
            diaTariffChange.CalritroOwner = Me
            diaTariffChange.StartPosition = FormStartPosition.CenterScreen
            diaTariffChange.dtProduct = Me.dtProduct
            diaTariffChange.dtTrackableItem = dtTrackableItem
            diaTariffChange.dtProductClassTracking = dtProductClassTracking
            diaTariffChange.ConnectionDefinition = iConnectionDefinitionID
            diaTariffChange.ConnectionDefinitionComponent = dtConnectionDefinitionComponent
            diaTariffChange.ConnectionDefinitionProductClass = dtConnectionDefinitionComponentProductClass
            diaTariffChange.NetworkID = iNetworkID

            diaTariffChange.ShowDialog()

            If bTariffChanged = True Then

                ' When the dialog returns no dataset, nothing is applied. When the dataset has no
                ' tblSaleOrderDetail table, Nothing is passed as the returned rows, so the
                ' component is still disconnected but no return items are added.
                Dim ds As DataSet = diaTariffChange.mdsReturnItems
                If ds Is Nothing Then
                    Exit Function
                Else
                    If ds.Tables.Contains("tblSaleOrderDetail") Then
                        ' If the table has no rows, the array is empty but not Nothing, so the
                        ' call below still runs. Only the disconnect part then has rows to work
                        ' on.
                        Dim dr(ds.Tables("tblSaleOrderDetail").Rows.Count - 1) As DataRow
                        For i As Integer = 0 To ds.Tables("tblSaleOrderDetail").Rows.Count - 1
                            dr(i) = ds.Tables("tblSaleOrderDetail").Rows(i)
                        Next
                        If Not dr Is Nothing Then
                            SendConnectedItemsToReturnOrder(dr, drConnectionComponents, -1, True)
                        End If
                    Else
                        'means canceled from Exchange Transaction window 
                        SendConnectedItemsToReturnOrder(Nothing, drConnectionComponents, -1, True)
                    End If
                End If

            End If


        Catch ex As Exception
            Throw ex
        Finally
            ' The dialog is disposed on every path out of the Try, including the early Exit
            ' Function branches.
            diaTariffChange.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' The default iDisconnectConnection of -1 is what gets written to DisconnectMsgResult unless a
    ''' caller passes another value.
    ''' </summary>
    Private Function SendConnectedItemsToReturnOrder(ByVal drReturnedItes() As DataRow, ByVal drConnectedItems() As DataRow, Optional ByVal iDisconnectConnection As Integer = -1, Optional ByVal bFromExchange As Boolean = False)
        Dim idx As Integer
        Dim varConnectionComponentID
        Dim drLocalConnection As DataRow

        Try
            If Not drReturnedItes Is Nothing Then
                'here we check whether tracking is enabled or not for the item to be added to return order
                If bFromExchange = True Then
                    ' Returned items are added only for exchanges. The first connected item's
                    ' TrackableItemID is passed on, or -1 when it is null.
                    If drConnectedItems(0)("TrackableItemID") Is DBNull.Value Then
                        AddItemsToReturnOrder(drReturnedItes, -1, True)
                    Else
                        AddItemsToReturnOrder(drReturnedItes, CType(drConnectedItems(0)("TrackableItemID"), Integer), True)

                    End If

                End If

            End If

            For idx = 0 To drConnectedItems.Length - 1
                ' Deleted rows are skipped, because reading their columns would throw.
                If drConnectedItems(idx).RowState <> DataRowState.Deleted Then

                    varConnectionComponentID = drConnectedItems(idx)("ConnectionComponentID")
                    ' Only components found in the existing sale order are processed. A component
                    ' row taken from the form's own table that has no match there is left alone.
                    If mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & varConnectionComponentID).Length <> 0 Then
                        drLocalConnection = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & varConnectionComponentID)(0)
                        With drLocalConnection
                            ' The matching row is changed in place: it is disconnected on the date
                            ' part of the effective date, marked inactive, and flagged as removed
                            ' by hand.
                            .Item("disconnectedDate") = dtpEffectiveDate.Value.Date
                            .Item("bActive") = 0
                            .Item("bManuallyRemoved") = 1
                        End With
                        drLocalConnection("DisconnectMsgResult") = iDisconnectConnection
                        ' ImportRow copies the changed row, along with its values and row state,
                        ' into the return dataset's component table. Both tables carry
                        ' DisconnectMsgResult because of the columns added in the earlier steps.
                        mdsSaleReturn.Tables("tblConnectionComponent").ImportRow(drLocalConnection)
                    End If
                End If
            Next idx
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

End Class
