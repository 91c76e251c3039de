' Option Compare Text makes string comparisons in this file case-insensitive. The code loads a
' return order into a DataSet from the web service and adds working columns. It then expands every
' returned line (negative quantity) into grid rows, one per returned unit, connection component or
' trackable item, and fills each row from the original invoice and from any matching exchange
' line. Both methods share the form-level tables: the one that populates the grid clones
' tblSaleOrderDetail and reads dtReturnOrderItem, dtReturnOrderDetail and
' dtReturnConnectionComponent, which the loader sets. The final step decides whether the
' reject-return controls are shown.
Option Compare Text

#Region " Imports "

Imports Calritro.View.Common.frmPleaseWait
Imports Calritro.View.Common
Imports System.ComponentModel
Imports System.IO.Path

#End Region

Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "Reject Returns"
#End Region


#Region "Reject Return"
#End Region

    ''' <summary>
    ''' Each returned detail line takes one of three paths. If it has connection components, it gets
    ''' one row per component. Otherwise, if it has original sale order items, it gets one row per
    ''' item. Otherwise it gets a single row. For example, a line with Quantity -3 and three
    ''' components becomes three rows, each with Quantity 1.
    ''' </summary>
    Private Sub PopulateReturnedOrExchanged()
        Try

            ' The old binding is dropped before GridInitialize and GridDrawReturnedOrExchanged
            ' rebuild the columns, so the grid is not redrawn against the previous table.
            dgvSecondary.DataSource = Nothing
            GridInitialize(dgvSecondary, False)
            GridDrawReturnedOrExchanged()

            Dim dtSODExpanded As DataTable
            Dim drSaleOrderDetail(), drSaleOrderDetailInactive(), drConnectionComponent(), drOriginalInvoice(), drOriginalSaleOrderItem(), drReturnOrderItem(), drReturnOrderDetail() As DataRow
            Dim drNewRow As DataRow
            Dim drSOD As DataRow

            ' Clone copies only the schema, including any columns already added to
            ' tblSaleOrderDetail. The source columns keep their positions and the new columns are
            ' appended after them. The copy-by-index loops below depend on this.
            dtSODExpanded = dsReturnOrder.Tables("tblSaleOrderDetail").Clone()
            dtSODExpanded.TableName = "dtSODExpanded"

            dtSODExpanded.Columns.Add(New DataColumn("TrackableItemDetails", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("TrackableNumber", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("Status", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("LocationText", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("ProductCategory", Type.GetType("System.String")))

            dtSODExpanded.Columns.Add(New DataColumn("TrackableItemID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ConnectionID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ConnectionComponentID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ReturnTypeID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ExchangeOrderDetailID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ExchangeConnectionComponentID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ExchangeProductID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("ExchangeProductName", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("LineID", Type.GetType("System.Int32")))
            dtSODExpanded.Columns.Add(New DataColumn("PhoneNumber", Type.GetType("System.String")))
            dtSODExpanded.Columns.Add(New DataColumn("Select", Type.GetType("System.Boolean")))

            ' New rows start with the selection checkbox unchecked.
            dtSODExpanded.Columns("Select").DefaultValue = False
            ' The key is removed because one detail line fans out into several rows that share its
            ' SaleOrderDetailID, and a key would reject the duplicates.
            dtSODExpanded.PrimaryKey = Nothing
            dtSODExpanded.AcceptChanges()


            ' Only returned lines, those with a negative quantity, are expanded; the highest
            ' SaleOrderDetailID comes first.
            drSaleOrderDetail = dsReturnOrder.Tables("tblSaleOrderDetail").Select("Quantity < 0", "SaleOrderDetailID DESC")

            If drSaleOrderDetail.Length > 0 Then

                Dim iCount As Integer
                For Each drSOD In drSaleOrderDetail
                    ' The connection components linked to this returned detail line are looked up
                    ' in dtOriginalConnectionComponent.
                    drConnectionComponent = frmConsumerReturnOptions.FindConnectionComponentRD(CInt(drSOD("SaleOrderDetailID")), dtOriginalConnectionComponent)

                    If drConnectionComponent.Length > 0 Then
                        Dim drCC As DataRow
                        For Each drCC In drConnectionComponent

                            drOriginalInvoice = frmConsumerReturnOptions.FindOriginalInvoiceItemCC(CInt(drCC("ConnectionComponentID")), dtOriginalInvoice)
                            ' The new row stays detached and only supplies values; Rows.Add at the
                            ' end of the loop inserts a copy built from its ItemArray.
                            drNewRow = dtSODExpanded.NewRow()

                            ' The copy is by position, so each source column lands in the same
                            ' column of the clone, and the appended columns stay empty until set
                            ' below.
                            For iCount = 0 To drSOD.ItemArray.Length - 1
                                drNewRow(iCount) = drSOD(iCount)
                            Next

                            ' Each component row stands for one unit, whatever the original
                            ' negative quantity was.
                            drNewRow("Quantity") = 1

                            If drOriginalInvoice.Length > 0 Then
                                drNewRow("bIsConnectable") = drOriginalInvoice(0)("bIsConnectable")
                                ' The invoice table names this flag bIntangible, while the grid
                                ' table uses bIsIntangible.
                                drNewRow("bIsIntangible") = drOriginalInvoice(0)("bIntangible")
                                drNewRow("ConnectionID") = drOriginalInvoice(0)("ConnectionID")
                                drNewRow("ConnectionComponentID") = drOriginalInvoice(0)("ConnectionComponentID")
                                drNewRow("ReturnTypeID") = drOriginalInvoice(0)("ReturnTypeID")
                                drNewRow("LineID") = drOriginalInvoice(0)("LineID")
                                drNewRow("PhoneNumber") = IIf(IsDBNull(drOriginalInvoice(0)("PhoneNumber")), "", drOriginalInvoice(0)("PhoneNumber"))


                                ' AndAlso checks DBNull first, so the numeric comparison never
                                ' runs on a null TrackableItemID.
                                If Not IsDBNull(drOriginalInvoice(0)("TrackableItemID")) AndAlso drOriginalInvoice(0)("TrackableItemID") > 0 Then
                                    drNewRow("TrackableItemDetails") = drOriginalInvoice(0)("TrackableItemDetails")
                                    drNewRow("TrackableNumber") = drOriginalInvoice(0)("TrackableNumber")
                                    drNewRow("Status") = drOriginalInvoice(0)("Status")
                                    drNewRow("LocationText") = drOriginalInvoice(0)("LocationText")
                                    drNewRow("ProductCategory") = drOriginalInvoice(0)("ProductCategory")
                                    drNewRow("TrackableItemID") = drOriginalInvoice(0)("TrackableItemID")

                                    ' Finds the return item for this detail line and trackable
                                    ' item. The filter string is built from two numeric IDs.
                                    drReturnOrderItem = dtReturnOrderItem.Select("SaleOrderDetailID = " & drSOD("SaleOrderDetailID") & " and TrackableItemID = " & drOriginalInvoice(0)("TrackableItemID"))

                                    If drReturnOrderItem.Length > 0 Then
                                        ' Return 0 as default for not populated values.
                                        ' There are cases where the system is showing 1
                                        If IIf(IsDBNull(drReturnOrderItem(0)("bRejectReturnITEM")), False, drReturnOrderItem(0)("bRejectReturnITEM")) = 0 Then
                                            ' A null flag becomes False, and False equals 0 here,
                                            ' so both unset and unrejected items reset their
                                            ' rejected quantities to 0. Items flagged as rejected
                                            ' keep the values copied from the detail line.
                                            drNewRow("RejectedQty") = 0
                                            drNewRow("RejectedSaved") = 0
                                        End If
                                    End If
                                End If

                                ' drReturnConnectionComponent is not declared in this method. Both
                                ' branches assign it before the check below, so that check always
                                ' sees this component's connection.
                                drReturnConnectionComponent = frmConsumerReturnOptions.FindConnectionComponentC(CInt(drOriginalInvoice(0)("ConnectionID")), dtReturnConnectionComponent)

                            Else


                                ' With no invoice match, only the trackable description is filled,
                                ' taken from the return item's TrackableInfo.
                                If Not IsDBNull(drCC("TrackableItemID")) AndAlso drCC("TrackableItemID") > 0 Then
                                    drOriginalSaleOrderItem = frmConsumerReturnOptions.FindSaleOrderItemTI(CInt(drCC("TrackableItemID")), dtReturnOrderItem)
                                    If drOriginalSaleOrderItem.Length > 0 Then
                                        drNewRow("TrackableItemDetails") = drOriginalSaleOrderItem(0)("TrackableInfo")
                                    End If
                                End If

                                drReturnConnectionComponent = frmConsumerReturnOptions.FindConnectionComponentC(CInt(drCC("ConnectionID")), dtReturnConnectionComponent)

                            End If

                            ' The exchange line is the first component, on the same connection,
                            ' whose detail points at the same ExistingSaleOrderDetailID as the
                            ' returned line; Exit For keeps that first match.
                            If drReturnConnectionComponent.Length > 0 Then
                                Dim drPrimaryCC As DataRow
                                For Each drPrimaryCC In drReturnConnectionComponent

                                    drReturnOrderDetail = frmConsumerReturnOptions.FindSaleOrderDetail(CInt(drPrimaryCC("SaleOrderDetailID")), dtReturnOrderDetail)

                                    If Not (drReturnOrderDetail(0)("ExistingSaleOrderDetailID") Is System.DBNull.Value) Then
                                        If drReturnOrderDetail(0)("ExistingSaleOrderDetailID") = drSOD("ExistingSaleOrderDetailID") Then
                                            drNewRow("ExchangeOrderDetailID") = drPrimaryCC("SaleOrderDetailID")
                                            drNewRow("ExchangeConnectionComponentID") = drPrimaryCC("ConnectionComponentID")
                                            drNewRow("ExchangeProductID") = drPrimaryCC("ProductID")
                                            drNewRow("ExchangeProductName") = drReturnOrderDetail(0)("ProductName")
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            ' A new row is added from the collected values. drNewRow itself is
                            ' replaced on the next pass.
                            dtSODExpanded.Rows.Add(drNewRow.ItemArray)
                        Next
                    Else

                        ' There are no connection components, so the original sale order items
                        ' tied to this detail line are expanded instead.
                        drOriginalSaleOrderItem = frmConsumerReturnOptions.FindSaleOrderItemRD(CInt(drSOD("SaleOrderDetailID")), dtOriginalSaleOrderItem)

                        If drOriginalSaleOrderItem.Length > 0 Then
                            Dim drSOI As DataRow
                            Dim drROI As DataRow
                            For Each drSOI In drOriginalSaleOrderItem
                                ' drROI stays Nothing when this trackable item has no return item,
                                ' and then the exchange product check below never matches.
                                Dim drROIMatch() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(CInt(drSOI("TrackableItemID")), dtReturnOrderItem)
                                drROI = If(drROIMatch.Length > 0, drROIMatch(0), Nothing)
                                drNewRow = dtSODExpanded.NewRow()

                                For iCount = 0 To drSOD.ItemArray.Length - 1
                                    drNewRow(iCount) = drSOD(iCount)
                                Next

                                drNewRow("Quantity") = 1

                                ' The invoice row is matched by both the existing detail ID and
                                ' this item's TrackableItemID.
                                drOriginalInvoice = frmConsumerReturnOptions.FindOriginalInvoiceItem(CInt(drSOD("ExistingSaleOrderDetailID")), CInt(drSOI("TrackableItemID")), dtOriginalInvoice)

                                If drOriginalInvoice.Length > 0 Then
                                    drNewRow("bIsConnectable") = drOriginalInvoice(0)("bIsConnectable")
                                    drNewRow("bIsIntangible") = drOriginalInvoice(0)("bIntangible")
                                    drNewRow("ConnectionID") = drOriginalInvoice(0)("ConnectionID")
                                    drNewRow("ConnectionComponentID") = drOriginalInvoice(0)("ConnectionComponentID")
                                    drNewRow("ReturnTypeID") = drOriginalInvoice(0)("ReturnTypeID")
                                    drNewRow("TrackableItemDetails") = drOriginalInvoice(0)("TrackableItemDetails")
                                    drNewRow("TrackableItemID") = drOriginalInvoice(0)("TrackableItemID")
                                    drNewRow("LineID") = drOriginalInvoice(0)("LineID")

                                    ' Concatenating with "" turns DBNull into an empty string,
                                    ' which Val reads as 0, so a null TrackableItemID skips the
                                    ' rejection lookup.
                                    If Val(drNewRow("TrackableItemID") & "") > 0 Then
                                        drReturnOrderItem = dtReturnOrderItem.Select("SaleOrderDetailID = " & drSOD("SaleOrderDetailID") & " and TrackableItemID = " & drOriginalInvoice(0)("TrackableItemID"))

                                        If drReturnOrderItem.Length > 0 Then
                                            ' Return 0 as default for not populated values.
                                            ' There are cases where the system is showing 1
                                            If IIf(IsDBNull(drReturnOrderItem(0)("bRejectReturnITEM")), False, drReturnOrderItem(0)("bRejectReturnITEM")) = 0 Then
                                                drNewRow("RejectedQty") = 0
                                                drNewRow("RejectedSaved") = 0
                                            End If
                                        End If
                                    End If

                                End If


                                ' These are return detail rows that reference the same existing
                                ' sale detail; they are the candidate exchange lines.
                                drReturnOrderDetail = frmConsumerReturnOptions.FindSaleOrderDetailED(CInt(drSOD("ExistingSaleOrderDetailID")), dtReturnOrderDetail, 1)

                                If drReturnOrderDetail.Length > 0 Then
                                    Dim drROD As DataRow
                                    For Each drROD In drReturnOrderDetail
                                        ' A candidate is accepted only when its ProductID equals
                                        ' the ExchangeProductID recorded on this item's return
                                        ' item; the first match wins.
                                        If drROI IsNot Nothing AndAlso Not IsDBNull(drROI("ExchangeProductID")) AndAlso drROD("ProductID") = drROI("ExchangeProductID") Then
                                            drNewRow("ExchangeOrderDetailID") = drROD("SaleOrderDetailID")
                                            drNewRow("ExchangeProductID") = drROD("ProductID")
                                            drNewRow("ExchangeProductName") = drROD("ProductName")
                                            Exit For
                                        End If
                                    Next
                                End If
                                dtSODExpanded.Rows.Add(drNewRow.ItemArray)
                            Next
                        Else
                            ' With neither components nor items, a single row keeps the whole
                            ' quantity, made positive: a Quantity of -2 becomes 2.
                            drNewRow = dtSODExpanded.NewRow()

                            For iCount = 0 To drSOD.ItemArray.Length - 1
                                drNewRow(iCount) = drSOD(iCount)
                            Next

                            drNewRow("Quantity") = Math.Abs(drNewRow("Quantity"))

                            ' Trackable ID 0 is passed here because this path has no item to match
                            ' on.
                            drOriginalInvoice = frmConsumerReturnOptions.FindOriginalInvoiceItem(CInt(drSOD("ExistingSaleOrderDetailID")), 0, dtOriginalInvoice)
                            If drOriginalInvoice.Length > 0 Then
                                drNewRow("bIsConnectable") = drOriginalInvoice(0)("bIsConnectable")
                                drNewRow("bIsIntangible") = drOriginalInvoice(0)("bIntangible")
                                drNewRow("ConnectionID") = drOriginalInvoice(0)("ConnectionID")
                                drNewRow("ConnectionComponentID") = drOriginalInvoice(0)("ConnectionComponentID")
                                drNewRow("ReturnTypeID") = drOriginalInvoice(0)("ReturnTypeID")
                                drNewRow("TrackableItemDetails") = drOriginalInvoice(0)("TrackableItemDetails")
                                drNewRow("TrackableItemID") = drOriginalInvoice(0)("TrackableItemID")
                                If Val(drNewRow("TrackableItemID") & "") > 0 Then
                                    drReturnOrderItem = dtReturnOrderItem.Select("SaleOrderDetailID = " & drSOD("SaleOrderDetailID") & " and TrackableItemID = " & drOriginalInvoice(0)("TrackableItemID"))

                                    If drReturnOrderItem.Length > 0 Then
                                        ' Return 0 as default for not populated values.
                                        ' There are cases where the system is showing 1
                                        If IIf(IsDBNull(drReturnOrderItem(0)("bRejectReturnITEM")), False, drReturnOrderItem(0)("bRejectReturnITEM")) = 0 Then
                                            drNewRow("RejectedQty") = 0
                                            drNewRow("RejectedSaved") = 0
                                        End If
                                    End If
                                End If
                                ' LineID is filled only when an invoice row was found.
                                drNewRow("LineID") = drOriginalInvoice(0)("LineID")
                            End If

                            ' Unlike the per-item path, the first related detail is taken as the
                            ' exchange line without any product check.
                            drReturnOrderDetail = frmConsumerReturnOptions.FindSaleOrderDetailED(CInt(drSOD("ExistingSaleOrderDetailID")), dtReturnOrderDetail, 1)
                            If drReturnOrderDetail.Length > 0 Then
                                drNewRow("ExchangeOrderDetailID") = drReturnOrderDetail(0)("SaleOrderDetailID")
                                drNewRow("ExchangeProductID") = drReturnOrderDetail(0)("ProductID")
                                drNewRow("ExchangeProductName") = drReturnOrderDetail(0)("ProductName")
                            End If

                            dtSODExpanded.Rows.Add(drNewRow.ItemArray)
                        End If

                    End If
                Next
            End If

            ' The grid is bound through a DataView so that it can be sorted by ProductCode.
            dgvSecondary.DataSource = New DataView(dtSODExpanded)

            dgvSecondary.Sort(dgvSecondary.Columns("ProductCode"), ComponentModel.ListSortDirection.Ascending)

            ' LocationID is locked when IsVoucherMeAllowed is set.
            If IsVoucherMeAllowed Then
                dgvSecondary.Columns("LocationID").ReadOnly = True
            End If


#Region "30-2013"

            ' The reject controls need three things together: completion status, the system
            ' setting, and employee access.
            Dim bCheckAccess, bCheckSetting As Boolean

            bCheckAccess = mCommon.EmployeeAccessPermited(208, False)


            ' System settings are fetched from the web service only when the cached table is
            ' missing.
            If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                cSession.SystemSettings = Common.oWS.SystemSettingList(0, cSession.DealerCode)
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=54").Length > 0 Then
                ' The setting's Value is implicitly converted to Boolean. If the setting row is
                ' absent, the flag is False.
                bCheckSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=54")(0)("Value")
            Else
                bCheckSetting = False
            End If


            ' FormatSecondaryGridForReject runs only when the Select and RejectedQty columns are
            ' made visible.
            If mblCurrentCompletionStatus AndAlso bCheckSetting AndAlso bCheckAccess Then
                btnRejectReturns.Visible = True
                btnUndoRejectReturns.Visible = True
                btnRejectReturns.Enabled = True
                btnUndoRejectReturns.Enabled = True
                dgvSecondary.Columns("Select").Visible = True
                dgvSecondary.Columns("RejectedQty").Visible = True
                FormatSecondaryGridForReject()
            Else
                btnRejectReturns.Visible = False
                btnUndoRejectReturns.Visible = False
                dgvSecondary.Columns("Select").Visible = False
                dgvSecondary.Columns("RejectedQty").Visible = False
            End If
#End Region

        Catch ex As Exception
            ' Any failure is shown as a message. Whatever was bound to the grid before the error
            ' stays bound.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the return order tables are loaded and extended, and False after showing
    ''' the error. Passing NewMode = True skips the invoice search.
    ''' </summary>
    Private Function LoadReturnOrder(Optional ByVal NewMode As Boolean = False) As Boolean
        Try

            Dim bRefund, bConnectionActive, bExchangeLinkID As DataColumn
            Dim dcReturnStatusID, dcDisconnectMsgResult As DataColumn
            Dim dcMessageCode As DataColumn
            ' A fresh DataSet is created on every call, so earlier data and the added columns are
            ' discarded before the columns are added again.
            dsReturnOrder = New DataSet

            ' When there is no positive return order ID, the service is asked for order -1.
            If iReturnOrderID > 0 Then
                ' The retail-return service call is used only when both bShowRetailReturn and
                ' bRetailReturn are set.
                If bShowRetailReturn Then
                    If bRetailReturn Then
                        dsReturnOrder.Merge(Common.oWS.SaleOrderDataListForRetailReturn(iReturnOrderID, True, cSession.DealerCode))
                    Else
                        dsReturnOrder.Merge(Common.oWS.SaleOrderDataList(iReturnOrderID, cSession.DealerCode))
                    End If
                Else
                    dsReturnOrder.Merge(Common.oWS.SaleOrderDataList(iReturnOrderID, cSession.DealerCode))
                End If
            Else
                dsReturnOrder.Merge(Common.oWS.SaleOrderDataList(-1, cSession.DealerCode))
            End If

            ' These variables refer to the DataSet's own tables, so columns added later through
            ' dsReturnOrder.Tables(...) also appear on them.
            dtReturnOrder = dsReturnOrder.Tables("tblSaleOrder")
            dtReturnOrderDetail = dsReturnOrder.Tables("tblSaleOrderDetail")

            dtReturnOrderItem = dsReturnOrder.Tables("tblSaleOrderItem")
            dtReturnConnection = dsReturnOrder.Tables("tblConnection")

            dtReturnConnectionComponent = dsReturnOrder.Tables("tblConnectionComponent") 'frm30888
            If bOpenSale Then
                ' ExistingComponentID is added only for open sales, and only when the service did
                ' not already return it.
                If Not dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") Then
                    Dim dcExistingComponentID As DataColumn
                    dcExistingComponentID = New DataColumn("ExistingComponentID", Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(dcExistingComponentID)
                End If
            End If

            '********************************************************************************************
            'Retrieve the inventory audit table and the inventory audit detail table.
            dtInventoryAudit = dsReturnOrder.Tables("tblInventoryAudit")

            ' The audit and its update variable point to the same table object, as do the detail
            ' pair below, so a change through one is seen through the other.
            dtInventoryAuditUpdate = dsReturnOrder.Tables("tblInventoryAudit")

            dtInventoryAuditDetail = dsReturnOrder.Tables("tblInventoryAuditDetail")

            dtInventoryAuditDetailUpdate = dsReturnOrder.Tables("tblInventoryAuditDetail")
            '********************************************************************************************

            If NewMode = False Then
                ' The invoice search uses OriginalInvoiceID when present, then
                ' OriginalInvoiceIDOfReturn, otherwise 0. It runs before the working columns below
                ' are added.
                If dtReturnOrder.Rows.Count > 0 AndAlso Not IsDBNull(dtReturnOrder.Rows(0)("OriginalInvoiceID")) Then
                    SearchByInvoiceRefOrID("", CInt(dtReturnOrder.Rows(0)("OriginalInvoiceID")))
                ElseIf dtReturnOrder.Rows.Count > 0 AndAlso Not IsDBNull(dtReturnOrder.Rows(0)("OriginalInvoiceIDOfReturn")) Then   '20110107 - retun to pending
                    SearchByInvoiceRefOrID("", CInt(dtReturnOrder.Rows(0)("OriginalInvoiceIDOfReturn")))
                Else
                    SearchByInvoiceRefOrID("", 0)
                End If
            End If

            ' The working flags default to DBNull, so rows start unset rather than False.
            bRefund = New DataColumn
            With bRefund
                .ReadOnly = False
                .ColumnName = "bRefund"
                .DataType = Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(bRefund)

            bConnectionActive = New DataColumn
            With bConnectionActive
                .ReadOnly = False
                .ColumnName = "bConnectionActive"
                .DataType = Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(bConnectionActive)

            bExchangeLinkID = New DataColumn
            With bExchangeLinkID
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = Type.GetType("System.Int16")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(bExchangeLinkID)

            ' A separate DataColumn instance is needed because a column can belong to only one
            ' table.
            Dim bExchangeLinkIDT As DataColumn
            bExchangeLinkIDT = New DataColumn
            With bExchangeLinkIDT
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = Type.GetType("System.Int16")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            dsReturnOrder.Tables("tblSaleOrderItem").Columns.Add(bExchangeLinkIDT)


            dcReturnStatusID = New DataColumn("ReturnStatusID", Type.GetType("System.Int16"))
            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnStatusID)

            dcDisconnectMsgResult = New DataColumn("DisconnectMsgResult", Type.GetType("System.Int16"))
            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectMsgResult)

            ' Despite its variable name, this adds a DisconnectMsgResult column to
            ' tblConnectionComponent, mirroring the one on the detail table.
            dcMessageCode = New DataColumn("DisconnectMsgResult", Type.GetType("System.Int16"))
            dsReturnOrder.Tables("tblConnectionComponent").Columns.Add(dcMessageCode)
            ' TotalActualCost is added only when missing, because adding a column name that
            ' already exists throws.
            If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Contains("TotalActualCost") Then
                Dim dcTotalActualCost As DataColumn
                dcTotalActualCost = New DataColumn("TotalActualCost")
                dcTotalActualCost.DataType = Type.GetType("System.Decimal")
                dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(dcTotalActualCost)
            End If
            ' Callers get True only after every column has been added without an exception.
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

End Class
