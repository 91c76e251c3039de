Option Compare Text
Imports Calritro.View.Common
Imports System.Windows.Forms.MouseButtons
Imports System.Data.SqlClient
Imports Calritro.View.Presenter
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Salestar.Reports
Imports Calritro.View.Common.Constants
Imports callarel.BLL.AccountingSystem
Imports callarel.BLL
Imports callarel.BLL.ClawBack

Partial Public Class frmSaleReturn
    Inherits frmBase


    Private Enum SelectedType
        ConnectedItem
        NonConnectedTrackable
        NonConnectedNonTrackable
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so NotConnectable = 1, Mandatory = 2 and Optionaly = 3. Inserting or
    ''' reordering members changes these values.
    ''' </summary>
    Private Enum ConnectableType
        NotConnectable = 1
        Mandatory
        Optionaly
    End Enum

    ''' <summary>
    ''' checks whether intangible proucts are in return list
    ''' </summary>
    ''' <param name="drReturnItem">list of products which are being  returned </param>
    ''' <returns>returns True if intangible items has in return list</returns>
    ''' <remarks></remarks>
    Private Function CheckForIntangibleItem(ByVal drReturnItem() As DataRow) As Boolean
        ' Only the first row is checked. An empty array, a missing primary key on dtProduct or an
        ' unknown product all land in the empty Catch and return False. An unknown product class
        ' also returns False.
        Try

            Dim oProductRow As DataRow
            Dim drProductClass() As DataRow
            Dim iIntangible As Boolean

            'does not handle case, if no item is being returned
            oProductRow = dtProduct.Rows.Find(drReturnItem(0)("ProductID"))
            drProductClass = dtProductClass.Select("ProductClassID = " & oProductRow("ProductClassID"))
            If drProductClass.Length <> 0 Then
                iIntangible = drProductClass(0)("bIntangible")
                Return iIntangible
            End If

        Catch oEx As Exception
        End Try
    End Function

    ''' <summary>
    ''' checks whether item is intangible
    ''' </summary>
    ''' <param name="drReturnItem">product which is returning </param>
    ''' <returns>returns True if the product is intangible</returns>
    ''' <remarks></remarks>
    Private Function CheckForIntangibleItem(ByVal drReturnItem As DataRow) As Boolean
        ' Any lookup failure lands in the empty Catch and returns False. An unknown product class
        ' also returns False.
        Try

            Dim oProductRow As DataRow
            Dim drProductClass() As DataRow
            Dim iIntangible As Boolean

            'does not handle case, if no item is being returned
            oProductRow = dtProduct.Rows.Find(drReturnItem("ProductID"))
            drProductClass = dtProductClass.Select("ProductClassID = " & oProductRow("ProductClassID"))
            If drProductClass.Length <> 0 Then
                iIntangible = drProductClass(0)("bIntangible")
                Return iIntangible
            End If

        Catch oEx As Exception
        End Try
    End Function

    ''' <summary>
    ''' updates exchange datset with paymentterm id and paymentID
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InsertPaymentTermID()
        Try

            Dim dr As DataRow
            Dim iProductID As Integer
            Dim iPaymentTermID As Integer
            Dim drProduct() As DataRow
            ' A missing dataset, table or PaymentTermID column makes this a no-op. Rows whose
            ' product is not found keep their value. A DBNull PaymentTermID on the product fails
            ' the Integer conversion, and the error is rethrown.
            If Not mdsExchangeItem Is Nothing Then
                If Not mdsExchangeItem.Tables("tblConnectionComponent") Is Nothing Then
                    If Not mdsExchangeItem.Tables("tblConnectionComponent").Columns("PaymentTermID") Is Nothing Then
                        For Each dr In mdsExchangeItem.Tables("tblConnectionComponent").Rows
                            iProductID = dr("ProductID")
                            drProduct = dtProduct.Select("ProductID = " & iProductID)
                            If drProduct.Length <> 0 Then
                                iPaymentTermID = drProduct(0)("PaymentTermID")
                                dr("PaymentTermID") = iPaymentTermID
                            End If
                        Next
                    End If
                End If
            End If

        Catch oEx As Exception
            Throw oEx
        End Try
    End Function

    ''' <summary>
    ''' build disconnect meassage if user wants to remove connected items which are being renewed
    ''' </summary>
    ''' <param name="iConnectionID">connected items with trackable item </param>
    ''' <returns>returns the list of products which requires disconnect message</returns>
    ''' <remarks></remarks>
    Private Function BuildMsgForConnectedItemDisconnect(ByVal iConnectionID As Integer) As String
        Try

            'shows the disconnect message where trx item is renewing.if user selects do not give manually return to trx item and foc item have any components
            'it will show msg and get re-confirmation (if yes remove whole connection)

            Dim drConnectionComponent As DataRow
            Dim oConnectionComponent As DataTable
            Dim iRemoveTrx, iRemoveFoc, iRemoveContract, iItemHasAnyCompunnt As Boolean

            Dim sItem As String
            oConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent")

            For Each drConnectionComponent In oConnectionComponent.Rows
                If drConnectionComponent("ConnectionID") = iConnectionID Then
                    ' CheckForIntangibleItem returns False on any lookup failure, so such rows
                    ' count as tangible.
                    If Not CheckForIntangibleItem(drConnectionComponent) = True Then iRemoveFoc = True
                    If drConnectionComponent("bActive") Then iRemoveTrx = True
                    If Not drConnectionComponent("Select") Then iRemoveContract = True
                    If Not drConnectionComponent("DisconnectMsgResult") Is DBNull.Value Then
                        ' A confirmed disconnect on any row of this connection returns Nothing at
                        ' once. Any names gathered before that point are discarded.
                        If drConnectionComponent("DisconnectMsgResult") = 1 Then Return Nothing
                    End If
                End If

                ' The flags are reset for every row, so all three must come from the same row:
                ' tangible, active and not selected. Rows of other connections never set them.
                If iRemoveFoc And iRemoveTrx And iRemoveContract Then
                    Dim sProduct As String
                    sProduct = dtProduct.Rows.Find(drConnectionComponent("ProductID"))("Name")
                    sItem = sItem & sProduct & (ControlChars.CrLf)
                End If
                iRemoveFoc = False : iRemoveTrx = False : iRemoveContract = False : iItemHasAnyCompunnt = False
            Next
            ' Returns Nothing when no row qualifies. Otherwise each product name is followed by
            ' CrLf.
            Return sItem
        Catch oEx As Exception
            Throw oEx
        End Try

    End Function

    ''' <summary>
    ''' checks whether the user confirmed the disconnect message for the selected connection
    ''' </summary>
    ''' <param name="iConnectionID">Connected item</param>
    ''' <returns>returns true only if a component of the given connection has the disconnect message confirmed</returns>
    ''' <remarks></remarks>
    Private Function CheckForActiveConnOnlyWithHandSetAndTariff(ByVal iConnectionID As Integer) As Boolean
        Try

            Dim drConnectionComponent As DataRow
            Dim oConnectionComponent As DataTable
            Dim bRemoveActiveItem As Boolean

            oConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent")

            For Each drConnectionComponent In oConnectionComponent.Rows
                ' Scans every row without stopping and returns True if any component of the
                ' connection has DisconnectMsgResult 1. Errors are swallowed and give False.
                If drConnectionComponent("ConnectionID") = iConnectionID Then
                    If Not drConnectionComponent("DisconnectMsgResult") Is DBNull.Value Then
                        If drConnectionComponent("DisconnectMsgResult") = 1 Then
                            bRemoveActiveItem = True
                        End If
                    End If
                End If
            Next
            Return bRemoveActiveItem

        Catch oEx As Exception

        End Try

    End Function

    ''' <summary>
    ''' any active connected components which are not given in sales proceed will automatically return
    ''' </summary>
    ''' <remarks>all components which are not selected but connected will return if the item is active and not in return order</remarks>
    Private Sub FetchRelevantActiveConnectionsComponents()
        Dim drExistingChildConnectionComponent() As DataRow
        Dim drRemainingConnectionComponent() As DataRow
        Dim sFilter As String
        Dim drConnectionComponent As DataRow
        Dim drReturnConnectionComponent As DataRow
        Dim dsNewSO As DataSet

        'this process is due to complete returns of childs connections when tick the return fully on parant connection
        Try
            ' A sale order with no connections skips the whole fetch.
            If mdsExistingSaleOder.Tables("tblConnection").Rows.Count = 0 Then
                Exit Try
            End If

            ' Connections with status 4 or 10 are left out, and CurrentRows excludes deleted rows.
            Dim drConnection() As DataRow = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionStatusID <> 4 AND ConnectionStatusID <> 10", "", DataViewRowState.CurrentRows)

            Dim iCnt As Integer
            For iCnt = 0 To drConnection.Length - 1
                drConnectionComponent = drConnection(iCnt)

                dsNewSO = oWS.ConnectionComponentList(drConnectionComponent("ConnectionID"), cSession.DealerCode)

                ' The service table is looked up by the existing table's name. Only active
                ' components are taken, ordered by ConnectionComponentID.
                Dim objNewSo() As DataRow = dsNewSO.Tables(mdsExistingSaleOder.Tables("tblConnectionComponent").TableName).Select("bActive = 1", "ConnectionComponentID", DataViewRowState.CurrentRows)

                If objNewSo.Length > 0 Then

                    For Each drReturnConnectionComponent In objNewSo
                        sFilter = "ConnectionComponentID = " & drReturnConnectionComponent("ConnectionComponentID")
                        drExistingChildConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select(sFilter)

                        ' A component is skipped if it is already in the sale order or already in
                        ' the exchange set. Only active components absent from both get copied in.
                        If drExistingChildConnectionComponent.Length > 0 Then
                            'these are existing items
                        Else
                            drRemainingConnectionComponent = mdsExchangeItem.Tables("tblConnectionComponent").Select(sFilter)
                            If drRemainingConnectionComponent.Length > 0 Then

                            Else
                                Dim drNewCC As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").NewRow
                                Dim dc As DataColumn
                                For Each dc In mdsExistingSaleOder.Tables("tblConnectionComponent").Columns
                                    'if column is equal to return item, put those values (=childconnection)
                                    If Not IsNothing(dsNewSO.Tables(mdsExistingSaleOder.Tables("tblConnectionComponent").TableName).Columns(dc.ColumnName)) Then
                                        drNewCC(dc.ColumnName) = drReturnConnectionComponent(dc.ColumnName)
                                    ElseIf Not IsNothing(mdsExistingSaleOder.Tables("tblConnection").Columns(dc.ColumnName)) Then
                                        drNewCC(dc.ColumnName) = drConnectionComponent(dc.ColumnName)
                                    End If
                                Next
                                mdsExistingSaleOder.Tables("tblConnectionComponent").Rows.Add(drNewCC)
                                ' AcceptChanges acts on the whole table. The copied row is left
                                ' Unchanged rather than Added, and any pending edits in other rows
                                ' of tblConnectionComponent are committed as well. Those edits
                                ' then no longer show up in GetChanges. Later Select calls in this
                                ' loop also see the new row, so a component listed twice is only
                                ' added once.
                                mdsExistingSaleOder.Tables("tblConnectionComponent").AcceptChanges()
                            End If
                        End If

                    Next
                End If

            Next

        Catch ex As Exception
            ' Errors are shown to the user, not raised. Rows added before the failure stay in the
            ' table.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' manually removed item will automatically return
    ''' </summary>
    ''' <param name="iConnectionID">connection id selected</param>
    ''' <param name="iTariffID">component id which is being returning</param>
    ''' <param name="drTariffCCToBeReturned">new connection component created after return of existing item</param>
    ''' <returns>Nothing</returns>
    ''' <remarks>componts which are manually removed by the user will automaticaly return</remarks>
    Private Function AutoReturnTariffForManuallyAddedTariff(ByVal iConnectionID As Integer, ByVal iTariffID As Integer, Optional ByRef drTariffCCToBeReturned As DataRow = Nothing)
        Try

            Dim drNewConnectionComponent As DataRow
            Dim drProduct As DataRow
            Dim drExistingConnectionComponent() As DataRow
            Dim oExistingConnectionComponent As DataTable
            Dim iOldConnectionComponentID As Object

            oExistingConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent")

            drExistingConnectionComponent = oExistingConnectionComponent.Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iTariffID & " AND bActive = 1")

            ' If no active component matches, this line throws and the error is rethrown. If
            ' several match, only the first is used.
            iOldConnectionComponentID = drExistingConnectionComponent(0)("ConnectionComponentID")

            drNewConnectionComponent = mdsExchangeItem.Tables("tblConnectionComponent").NewRow

            With drNewConnectionComponent
                .Item("ConnectionID") = drExistingConnectionComponent(0)("ConnectionID")
                .Item("ProductID") = drExistingConnectionComponent(0)("ProductID")
                .Item("TrackableItemID") = drExistingConnectionComponent(0)("TrackableItemID")
                ' ExistingComponentID and ReturnConnectionComponentID both hold the old component
                ' ID. ReturnOrderDetailID points at the original sale order detail.
                .Item("ExistingComponentID") = iOldConnectionComponentID
                .Item("CommissionproviderID") = drExistingConnectionComponent(0)("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drExistingConnectionComponent(0)("SaleOrderDetailID")

                ''''''''''''''Return cashback voucher'''''''''''''
                If IIf(IsDBNull(drExistingConnectionComponent(0)("CashBackVoucherRefference")), "", drExistingConnectionComponent(0)("CashBackVoucherRefference")) <> "" Then

                    .Item("CashBackVoucherRefference") = drExistingConnectionComponent(0)("CashBackVoucherRefference")
                    .Item("CashBack") = drExistingConnectionComponent(0)("CashBack")
                    .Item("TotalCashBackDue") = drExistingConnectionComponent(0)("CashBack")
                    .Item("TotalCashBackPaid") = drExistingConnectionComponent(0)("TotalCashBackPaid")
                    .Item("bRemainExistingCashBack") = 1
                    '''''''''''''makes null in existing SO constraint is return item only have one return record''''''''''
                    drExistingConnectionComponent(0)("bRemainExistingCashBack") = 1
                    drExistingConnectionComponent(0)("CashBackVoucherRefference") = DBNull.Value
                    ''''''''''''''''''end'''''''''''''''''''
                End If
                .Item("ReturnConnectionComponentID") = drExistingConnectionComponent(0)("ConnectionComponentID") '@13.1
                ' The existing row is changed in place before the new row is added. A later
                ' failure is rethrown with these changes still on the row.
                drExistingConnectionComponent(0)("bManuallyRemoved") = 1
                drExistingConnectionComponent(0)("bManuallyAdded") = DBNull.Value
                drExistingConnectionComponent(0)("DisconnectedDate") = Now  '@13.0
                drExistingConnectionComponent(0)("bActive") = 0
                drExistingConnectionComponent(0)("bReturned") = 1
                .Item("TotalCommissionDueForGP") = drExistingConnectionComponent(0)("TotalCommissionDueForGP")
                .Item("TotalNonSaleStaffCommissionForGP") = drExistingConnectionComponent(0)("TotalNonSaleStaffCommissionForGP")
                drProduct = dtProduct.Rows.Find(drExistingConnectionComponent(0)("ProductID"))
                If drProduct IsNot Nothing AndAlso drProduct.ItemArray.Length > 0 Then .Item("Cost") = drProduct("CostPrice")
                ' A DBNull ActualCost becomes 0. Cost is taken from the product's current
                ' CostPrice, not from the sold row.
                .Item("ActualCost") = IIf(IsDBNull(drExistingConnectionComponent(0)("ActualCost")), 0, drExistingConnectionComponent(0)("ActualCost"))

                .Item("bManuallyAdded") = 1
                .Item("bActive") = 1
                .Item("ActivatedDate") = drExistingConnectionComponent(0)("ActivatedDate")
                ' KitFundAmount is copied only when the existing table has that column.
                If mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Contains("KitFundAmount") Then
                    .Item("KitFundAmount") = drExistingConnectionComponent(0)("KitFundAmount")
                End If

                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End With

            mdsExchangeItem.Tables("tblConnectionComponent").Rows.Add(drNewConnectionComponent)
        Catch oEx As Exception
            Throw oEx
        End Try
    End Function


End Class
