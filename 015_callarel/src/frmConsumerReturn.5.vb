' Applies a return to two in-memory DataSets: the original sale order (dsOriginalSaleOrder) and
' the return order being built (dsReturnOrder). CheckDisconnect copies each return component's
' DisconnectMsgResult back onto the original connection and component rows.
' CheckConnectedHandSetReturn and CheckConnectionExchange pair handsets (product type 1) with
' tariffs (types 2 or 3) on the same connection, and call AutoReturnTariff to add the paired
' tariff to the return order. Product types are resolved through dtProduct and dtProductClass,
' keyed by ProductID and then ProductClassID. AutoReturnTariff can swap the original order's
' tblSaleOrder and tblSaleOrderDetail tables for fresh copies from the web service, so rows taken
' from those tables before a call belong to the removed tables afterwards. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmConsumerReturn
    Inherits callarel.frmBase


#Region "Return Variables"


#End Region

#Region "Data tables"
#End Region
#Region "Return Related Functions"


    ''' <summary>For disconnected customers or the original subscriber is given if the sub is alive</summary>
    Private Function CheckDisconnect() As Boolean
        ' Return rows with a null DisconnectMsgResult are skipped. Any exception is caught and
        ' dropped, so rows already changed before the failure keep their changes.
        Try
            For Each dr As DataRow In dsReturnOrder.Tables("tblConnectionComponent").Rows
                If Not dr("DisconnectMsgResult") Is DBNull.Value Then
                    ' Result 1 disconnects the whole connection. For example, for connection 10
                    ' holding a handset and a tariff, the connection row and both component rows
                    ' are deactivated. Result 0 deactivates only the one matching component row.
                    If dr("DisconnectMsgResult") = 1 Then
                        Dim iConnectionID As Integer = CInt(dr("ConnectionID"))
                        ' Select(...)(0) throws when the original order has no such connection.
                        ' The outer Catch then ends the loop.
                        Dim drConnection As DataRow = dsOriginalSaleOrder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)
                        With drConnection
                            ' These edits go to the original order's rows, not to the return
                            ' order's rows.
                            .Item("DisconnectedDate") = Now
                            .Item("bActive") = 0
                            .Item("ClawbackReasonID") = 1
                            .Item("ConnectionStatusID") = 6
                        End With
                        Dim drsConnectionComponents() As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID)
                        For Each drConnectionComponent As DataRow In drsConnectionComponents
                            ' Only components that are still active get a new DisconnectedDate, so
                            ' earlier disconnection dates are kept.
                            If Not drConnectionComponent.Item("bActive") = 0 Then
                                With drConnectionComponent
                                    .Item("DisconnectedDate") = Now
                                    .Item("bActive") = 0
                                End With
                            End If
                        Next

                    ElseIf dr("DisconnectMsgResult") = 0 Then
                        ' Matches on ConnectionComponentID, which ties a return row to its
                        ' original component. The connection row itself stays active.
                        Dim drConnectionComponent As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & dr("ConnectionComponentID"))(0)
                        With drConnectionComponent
                            .Item("DisconnectedDate") = Now
                            .Item("bActive") = 0
                        End With
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>Checks if a sub return can be done for an existing connection;
    ''' Original Sub Prod Def is returned/Original Product Def is returned
    ''' The Connection definition will be returned for special connection defnitons(2 lines+2 handsets)
    ''' </summary>
    Private Function CheckConnectionDefinitionForReturn(ByVal iConnectionID As Integer, ByVal iProductID As Integer, Optional ByVal bValidateOnly As Boolean = False) As Boolean
        Try
            ' Walks connection to definition, and product to class to type. It then reads
            ' MultiplicityID from the first definition component of that type. A missing row makes
            ' Find return Nothing or Select(...)(0) fail, and the exception is rethrown to the
            ' caller.
            Dim iConnectionDefinitionID As Integer = dsOriginalSaleOrder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0).Item("ConnectionDefinitionID")
            Dim iProductClassID As Integer = dtProduct.Rows.Find(iProductID).Item("ProductClassID")
            Dim iProductTypeID As Integer = dtProductClass.Rows.Find(iProductClassID).Item("ProductTypeID")
            Dim iCount As Integer = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " And ProductTypeID = " & iProductTypeID)(0).Item("MultiplicityID")
            If bValidateOnly Then
                If iCount = 4 Or iCount = 5 Then Return True
            End If
            ' Any multiplicity other than 4 or 5 falls through to the Boolean default, False.
            If iCount = 4 Or iCount = 5 Then Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>given ConnectionID of returned tariff, Checks the returned handset and return it normally</summary>
    Private Function CheckConnectedHandSetReturn()
        Try
            ' Loops over a copy, so AutoReturnTariff's edits to the live component table do not
            ' change the values read in this loop.
            Dim dt As DataTable = dsOriginalSaleOrder.Tables("tblConnectionComponent").Copy
            For Each dr As DataRow In dt.Rows
                Dim rProductID As Integer = dr("ProductID")
                Dim rProductTypeID As Integer = GetProductType(rProductID, dtProduct, dtProductClass)
                Dim rConnectionID As Integer = dr("ConnectionID")
                If rProductTypeID = 1 Then
                    ' Only handsets on connections whose multiplicity check gives False go on to
                    ' the tariff auto-return.
                    If Not CheckConnectionDefinitionForReturn(rConnectionID, rProductID, True) Then

                        'decide if a HS has been returned
                        Dim rConnectionComponentID As Integer = dr("ConnectionComponentID")

                        ' ExistingComponentID is the link AutoReturnTariff writes onto return
                        ' rows. A handset that some return row already references is not processed
                        ' again.
                        If dsReturnOrder.Tables("tblConnectionComponent").Select("ExistingComponentID = " & rConnectionComponentID).Length = 0 Then
                            Dim drsReturnedComponent() As DataRow = dsReturnOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & rConnectionComponentID)
                            If Not drsReturnedComponent.Length = 0 Then
                                ' Columns.Item returns Nothing for an absent column, so this guard
                                ' stops the field read from throwing.
                                If Not (dsReturnOrder.Tables("tblConnectionComponent").Columns.Item("DisconnectMsgResult") Is Nothing) Then
                                    If Not drsReturnedComponent(0).Item("DisconnectMsgResult") Is DBNull.Value Then
                                        ' Continue For skips only this handset, so later
                                        ' components are still checked.
                                        If drsReturnedComponent(0).Item("DisconnectMsgResult") = 1 Then Continue For
                                    End If
                                End If
                            End If
                            ' Returns 0 when the connection has no type 2 or 3 component.
                            Dim iReleventTariffID As Integer = GetReleventTariffID(rConnectionID, True)
                            Dim drsTariff() As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionID = " & rConnectionID & " AND ProductID = " & iReleventTariffID)
                            If iReleventTariffID = 0 Then Continue For 'Tariff not found

                            If Not drsTariff.Length = 0 Then
                                ' An inactive tariff component means the tariff has already been
                                ' returned.
                                If Not drsTariff(0).Item("bActive") Then Continue For 'Already returned
                            End If
                            Dim iBusinessTypeID As Integer = GetBusinessType(iReleventTariffID, dtProduct, dtProductClass)
                            ' Tariffs of business type 1 are auto-returned; other business types
                            ' only when bUseCombinationCommissionsforCorporateConnections is set.
                            If iBusinessTypeID = 1 Or bUseCombinationCommissionsforCorporateConnections Then
                                AutoReturnTariff(rConnectionID, iReleventTariffID)
                            End If
                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the ProductID of the first component, in Select order, that matches. With bTariff
    ''' True it matches type 2 or 3; with bTariff False it matches type 1. For example, components
    ''' [handset 501, tariff 702] give 702 for True and 501 for False. No match, or any exception,
    ''' gives the Integer default 0.
    ''' </summary>
    Private Function GetReleventTariffID(ByVal iConnectionID As Integer, ByVal bTariff As Boolean) As Integer
        Try
            Dim drsConnectionComponents() As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID)
            For Each drConnectionComponent As DataRow In drsConnectionComponents
                Dim iProductID As Integer = drConnectionComponent.Item("ProductID")
                Dim iProductClassID As Integer = dtProduct.Rows.Find(iProductID).Item("ProductClassID")
                Dim iProductTypeID As Integer = dtProductClass.Rows.Find(iProductClassID).Item("ProductTypeID")
                If bTariff Then
                    If iProductTypeID = 2 Then
                        Dim iTariffID As Integer = iProductID
                        Return iTariffID
                    ElseIf iProductTypeID = 3 Then
                        Dim iTariffID As Integer = iProductID 'Mobile Broadband
                        Return iTariffID
                    End If
                Else
                    If iProductTypeID = 1 Then
                        Dim iHandSetID As Integer = iProductID
                        Return iHandSetID
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>automatically returns a the relevent tariffs for a retun handset</summary>
    Private Function AutoReturnTariff(ByVal iConnectionID As Integer, ByVal iTariffID As Integer)
        Try
            'first check the saleorderdetail
            Dim iSaleOrderID As Integer = dsOriginalSaleOrder.Tables("tblSaleOrder").Rows(0).Item("SaleorderID")
            Dim drsSaleOrderDetail() As DataRow = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID & " AND Quantity > 0")
            Dim drsConnectionComponent() As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iTariffID & " AND bActive = 1")
            ' Without an active tariff component there is nothing left to return, and the call
            ' does nothing.
            If drsConnectionComponent.Length = 0 Then Exit Function
            If drsSaleOrderDetail.Length = 0 Then 'Not in original detail
                Dim dsNew As New DataSet
                ' Merge collects the web-service results into a scratch DataSet. The tables are
                ' copied because a DataTable can belong to only one DataSet at a time.
                dsNew.Merge(Common.oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsNew.Merge(Common.oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))

                Dim dtSalOrd As DataTable = dsNew.Tables("tblSaleOrder").Copy
                Dim dtSalOrdDet As DataTable = dsNew.Tables("tblSaleOrderDetail").Copy

                ' The old tables are removed first because table names in a DataSet must be
                ' unique.
                dsOriginalSaleOrder.Tables.Remove("tblSaleOrder")
                dsOriginalSaleOrder.Tables.Remove("tblSaleOrderDetail")
                dsOriginalSaleOrder.Tables.Add(dtSalOrd)
                dsOriginalSaleOrder.Tables.Add(dtSalOrdDet)
                ' The Quantity > 0 filter is dropped here. If even the reloaded detail has no row,
                ' drsSaleOrderDetail(0) throws and the exception is rethrown.
                drsSaleOrderDetail = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iTariffID)
            End If
            'if not returned, return it
            Dim oExistingComponentID = drsConnectionComponent(0).Item("ConnectionComponentID")
            ' Quantity is set on the original row before ImportRow, so the imported copy carries
            ' 1.
            drsSaleOrderDetail(0).Item("Quantity") = 1
            Dim drReturnSaleOrderDetail() As DataRow = dsReturnOrder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drsSaleOrderDetail(0).Item("SaleOrderDetailID"))
            If drReturnSaleOrderDetail.Length = 0 Then
                ' ExistingSaleOrderDetailID is written before ImportRow so the return copy keeps
                ' its link to the original detail row. The original row gets the value too.
                drsSaleOrderDetail(0).Item("ExistingSaleOrderDetailID") = drsSaleOrderDetail(0).Item("SaleOrderDetailID")
                dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drsSaleOrderDetail(0))
            Else
                ' A second connection returning the same tariff raises the existing return line
                ' from 1 to 2 instead of importing it again.
                drReturnSaleOrderDetail(0).Item("Quantity") += 1
            End If
            If bRetailReturn Then
                If Not dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") Then
                    Dim cExistingComponentID As New DataColumn("ExistingComponentID", Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(cExistingComponentID)
                End If
            End If


            ' NewRow takes the return table's schema but stays detached until Rows.Add below.
            Dim drConnComp As DataRow = dsReturnOrder.Tables("tblConnectionComponent").NewRow

            With drConnComp
                .Item("ConnectionID") = drsConnectionComponent(0).Item("ConnectionID")
                .Item("ProductID") = drsConnectionComponent(0).Item("ProductID")
                .Item("TrackableItemID") = drsConnectionComponent(0).Item("TrackableItemID")
                ' This link is what CheckConnectedHandSetReturn looks up through
                ' ExistingComponentID.
                .Item("ExistingComponentID") = oExistingComponentID
                .Item("CommissionproviderID") = drsConnectionComponent(0).Item("CommissionproviderID")
                .Item("ReturnOrderDetailID") = drsConnectionComponent(0).Item("SaleOrderDetailID")

                ' IIf maps a null voucher to "" before the test. When a voucher exists, it moves
                ' to the return row together with its cash-back totals, and the original component
                ' keeps only the bRemainExistingCashBack flag.
                If IIf(IsDBNull(drsConnectionComponent(0).Item("CashBackVoucherRefference")) = True, "", drsConnectionComponent(0).Item("CashBackVoucherRefference")) <> "" Then
                    .Item("ReturnConnectionComponentID") = drsConnectionComponent(0).Item("ConnectionComponentID")
                    .Item("bRemainExistingCashBack") = 1
                    .Item("CashBackVoucherRefference") = drsConnectionComponent(0).Item("CashBackVoucherRefference")

                    .Item("TotalCashBackDue") = drsConnectionComponent(0).Item("TotalCashBackDue")
                    .Item("TotalCashBackPaid") = drsConnectionComponent(0).Item("TotalCashBackPaid")

                    drsConnectionComponent(0).Item("bRemainExistingCashBack") = 1
                    drsConnectionComponent(0).Item("CashBackVoucherRefference") = DBNull.Value


                End If

                .Item("TotalCommissionDueForGP") = drsConnectionComponent(0).Item("TotalCommissionDueForGP")
                .Item("TotalNonSaleStaffCommissionForGP") = drsConnectionComponent(0).Item("TotalNonSaleStaffCommissionForGP")

                Dim drProduct As DataRow = dtProduct.Rows.Find(drsConnectionComponent(0).Item("ProductID"))
                ' Find returns Nothing for an unknown ProductID, and Cost is then left unset.
                If drProduct IsNot Nothing AndAlso drProduct.ItemArray.Length > 0 Then
                    .Item("Cost") = drProduct.Item("CostPrice")
                End If
            End With
            dsReturnOrder.Tables("tblConnectionComponent").Rows.Add(drConnComp)

            ' Imports the detail row only when no return detail row has its SaleOrderDetailID yet.
            Dim drReturnSaleOrderDetail2() As DataRow = dsReturnOrder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drsSaleOrderDetail(0).Item("SaleOrderDetailID"))
            If drReturnSaleOrderDetail2.Length = 0 Then
                dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drsSaleOrderDetail(0))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function



    ''' <summary>If Exchangedm tariffs will be automatically returned</summary>
    Private Function CheckConnectionExchange()
        ' For each original handset, the connection's tariff is auto-returned unless a return row
        ' for that product exists on the same connection. Tariffs get the mirror check using the
        ' handset ID, where iTariffID holds the handset's ProductID. Exceptions are swallowed.
        Try
            Dim dt As DataTable = dsOriginalSaleOrder.Tables("tblConnectionComponent").Copy
            For Each dr As DataRow In dt.Rows
                Dim iProductType As Integer = GetProductType(dr("ProductID"), dtProduct, dtProductClass)
                If iProductType = 1 Then  'For Handsets
                    Dim iTariffID As Integer = GetReleventTariffID(dr("ConnectionID"), True)
                    Dim drsReturned() As DataRow = dsReturnOrder.Tables("tblConnectionComponent").Select("ProductID = " & iTariffID)
                    If drsReturned.Length = 0 Then 'Return the tariff
                        AutoReturnTariff(dr("ConnectionID"), iTariffID)
                    Else
                        ' Only the first return row for the product is compared, so the same
                        ' product returned on several connections is judged by whichever row
                        ' Select lists first.
                        If drsReturned(0).Item("ConnectionID") <> dr("ConnectionID") Then AutoReturnTariff(dr("ConnectionID"), iTariffID)
                    End If
                End If
                If iProductType = 2 Or iProductType = 3 Then  'For Tariffs
                    ' GetReleventTariffID with False gives the connection's first handset, or 0
                    ' when there is none.
                    Dim iTariffID As Integer = GetReleventTariffID(dr("ConnectionID"), False)
                    Dim drsReturned() As DataRow = dsReturnOrder.Tables("tblConnectionComponent").Select("ProductID = " & iTariffID)
                    If drsReturned.Length = 0 Then 'Return the handset
                        AutoReturnHandSet(dr("ConnectionID"), iTariffID)
                    Else
                        If drsReturned(0).Item("ConnectionID") <> dr("ConnectionID") Then AutoReturnHandSet(dr("ConnectionID"), iTariffID)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
