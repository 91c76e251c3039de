' Prepares a consumer return for the screen that completes it, and keeps the disconnect-all option
' tied to the return-all option. When the return's status is Incomplete Order, Unapproved Order or
' Rejected, ReturnB2BSaleOrder checks return policies and auto exchanges, then builds a working
' DataSet from the return order, the changed rows of the original sale, connection and inventory
' tables, and some lookup tables. A retail return is handed to the old or new retail screen; any
' other return may first gain extra negative-quantity lines when Return All is ticked, then goes
' to frmSaleReturnForChannel as a modal dialog. Other statuses pass dsReturnOrder straight to that
' dialog, and this form closes once the next screen has the data. Option Compare Text makes = and
' <> on strings case-insensitive here, as in the TrackableInfo test.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View

Imports System.Data.OleDb
Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "enum"
    ''' <summary>
    ''' Form mode held in eMode; a failed hand-off moves it back to Start or on to Edit depending on
    ''' whether the return ever had detail rows.
    ''' </summary>
    Private Enum enumMode As Int16

        Start = 0
        Add = 1
        Edit = 2
        View = 3

    End Enum

    Private Enum enumInitiationType As Int16

        Standalone = 0
        FromRONew = 1
        FromROOpen = 2
        ' The names the form's Load gives them: a new return and an opened one.
        AddNew = FromRONew
        ''' <summary>
        ''' AddNew and Open reuse the values 1 and 2, so a stored value compares equal under either
        ''' name.
        ''' </summary>
        Open = FromROOpen

    End Enum

#End Region

#Region "Properties"


#End Region

#Region "Methods"

    ''' <summary>
    ''' Reports errors only through the message box in the Catch, and ends by closing this form on
    ''' every path that reaches a next screen.
    ''' </summary>
    Private Sub ReturnB2BSaleOrder()
        Try
            Dim frm As frmSale
            Dim retailnew As frmRetailNew

            Dim dvDetail As DataView
            Dim bHasExchangedProducts As Boolean

            dvDetail = dgvSecondary.DataSource
            ' Table.Select reads every current row of the grid's underlying table, ignoring any
            ' filter on the DataView, so an exchange in a hidden row still counts.
            bHasExchangedProducts = IIf(dvDetail.Table.Select("NOT ExchangeProductID IS NULL").Length > 0, True, False)

            ' Reset before AutoReturnExchanges runs, so the test further down only sees tariff
            ' exchanges made on this call.
            bTariffAutoExchanged = False

            bSaveIncomplete = False

            ' Only these three statuses get validation and a freshly assembled set; any other
            ' status skips to the final Else and sends dsReturnOrder as it stands.
            If dtReturnOrder.Rows(0).Item("SaleOrderStatusID") = lstReturnStatusType("Incomplete Order") OrElse _
                dtReturnOrder.Rows(0).Item("SaleOrderStatusID") = lstReturnStatusType("Unapproved Order") OrElse _
                dtReturnOrder.Rows(0).Item("SaleOrderStatusID") = lstReturnStatusType("Rejected") Then

                Dim dsReturnTemp As New DataSet

                If (CheckReturnPoliciesPassed(False)) = False Then
                    Exit Sub
                End If

                If (AutoReturnExchanges() = False) Then
                    Exit Sub
                End If

                ' CurrentRows leaves out deleted rows, so a return whose lines were all deleted
                ' counts as empty here.
                If dtReturnOrderDetail.Select("", "", DataViewRowState.CurrentRows).Length = 0 Then
                    ' A new return that never had a line drops back to Start; one that had lines
                    ' removed, or one not being added, goes to Edit and the method ends with
                    ' nothing sent.
                    If eMode = enumMode.Add AndAlso dtReturnOrderDetail.Rows.Count = 0 Then
                        mCommon.MsgBox(strCannotProceed2, MsgBoxStyle.Information, "calritro connect")
                        eMode = enumMode.Start
                        Exit Sub
                    Else
                        eMode = enumMode.Edit
                        mCommon.MsgBox(strCannotProceed1, MsgBoxStyle.Information, "calritro connect")

                    End If

                Else

                    AssignReturnData()

                    ' Set before the merge below so the copied header carries the flag.
                    dtReturnOrder.Rows(0).Item("IsRequirmentCompleted") = True
                    dtConnectionComponentCommission = Nothing
                    If Not IsNothing(dtConnectionComponentCommission) Then
                        dsReturnTemp.Merge(dsReturnOrder)

                        If Not IsNothing(dsReturnTemp.Tables(dtConnectionComponentCommission.TableName)) Then
                            dsReturnTemp.Tables.Remove(dsReturnTemp.Tables(dtConnectionComponentCommission.TableName))
                        End If

                        dsReturnTemp.Merge(dtConnectionComponentCommission)
                    Else

                        dsReturnTemp.Merge(dsReturnOrder)
                    End If

                    For Each row As DataRow In dtOriginalConnection.Rows
                        ' Assigning a column, even to its own value, marks an unchanged row
                        ' Modified, so GetChanges below returns every connection row, not just
                        ' edited ones.
                        row("ConnectionStatusID") = row("ConnectionStatusID")
                    Next
                    ' Only change sets of the original tables go into the set, so the next screen
                    ' sees just what this return altered.
                    If Not dtOriginalSaleOrderItem.GetChanges() Is Nothing Then
                        dsReturnTemp.Merge(dtOriginalSaleOrderItem.GetChanges())
                    End If
                    If Not dtOriginalConnection.GetChanges() Is Nothing Then
                        dsReturnTemp.Merge(dtOriginalConnection.GetChanges())
                    End If
                    If Not dtOriginalConnectionComponent.GetChanges() Is Nothing Then
                        dsReturnTemp.Merge(dtOriginalConnectionComponent.GetChanges())
                    End If
                    dsReturnTemp.Merge(dtInventory)

                    ' Audit tables already carrying rows are dropped so the set ends up with only
                    ' the changed audit rows merged just below.
                    If Not IsNothing(dsReturnTemp.Tables(dtInventoryAudit.TableName)) AndAlso dsReturnTemp.Tables(dtInventoryAudit.TableName).Rows.Count > 0 Then
                        dsReturnTemp.Tables.Remove(dsReturnTemp.Tables(dtInventoryAudit.TableName))
                    End If
                    If Not IsNothing(dsReturnTemp.Tables(dtInventoryAuditDetail.TableName)) AndAlso dsReturnTemp.Tables(dtInventoryAuditDetail.TableName).Rows.Count > 0 Then
                        dsReturnTemp.Tables.Remove(dsReturnTemp.Tables(dtInventoryAuditDetail.TableName))
                    End If

                    If Not dtInventoryAudit.GetChanges Is Nothing Then
                        dsReturnTemp.Merge(dtInventoryAudit.GetChanges())
                    End If

                    If Not dtInventoryAuditDetail.GetChanges Is Nothing Then
                        dsReturnTemp.Merge(dtInventoryAuditDetail.GetChanges())
                    End If

                    If Not dtInventoryContainer.GetChanges Is Nothing Then
                        dsReturnTemp.Merge(dtInventoryContainer.GetChanges())
                    End If

                    SendOriginalConnectionComponents(dsReturnTemp)

                    If Not dsReturnTemp.Tables("tblconnectioncomponent") Is Nothing Then
                        ' DataSet table lookups ignore case when the name is unique, so this
                        ' matches tblConnectionComponent; the selection flags are cleared only in
                        ' the copied set.
                        Dim rows() As DataRow = dsReturnTemp.Tables("tblconnectioncomponent").Select(" bSelectedToReturn = 1")
                        For x = 0 To rows.Length - 1
                            rows(x).Item("bSelectedToReturn") = 0
                        Next
                    End If

                    ' The retail path chooses between the old sale screen and the new one; an
                    ' owner that is already a new retail screen is reused rather than opened
                    ' again.
                    If bRetailReturn Then
                        Dim bUsePreviousRetail As Boolean = False
                        Dim bNewRetailExisit As Boolean = False
                        bUsePreviousRetail = mCommon.UseOldRetailScreen()
                        If bUsePreviousRetail Then
                            frm = New frmSale(True)
                            frm.CalritroOwner = Me.CalritroOwner
                            frm.bFromConsumerReturn = True
                        Else
                            If TypeOf (Me.CalritroOwner) Is frmRetailNew Then
                                retailnew = DirectCast(Me.CalritroOwner, frmRetailNew)
                                bNewRetailExisit = True
                            Else
                                retailnew = New frmRetailNew(True)
                                retailnew.CalritroOwner = Me.CalritroOwner
                            End If
                            retailnew.bFromConsumerReturn = True
                        End If
                        If bSaveIncomplete Then
                            If Not dsTrackableItemUpdate Is Nothing AndAlso dsTrackableItemUpdate.Tables.Count > 0 Then 'Add each trackable item from TrackableItemUpdate DataSet to DataSet
                                If Not dsTrackableItemUpdate.Tables(0).GetChanges() Is Nothing Then
                                    dsReturnTemp.Merge(dsTrackableItemUpdate.Tables(0).GetChanges())
                                End If
                            End If
                        End If

                        If Not dsReturnTemp.Tables("tblSaleOrderDetail") Is Nothing Then
                            ' When the detail table has no pending changes, re-assigning the key
                            ' marks each current row Modified so it travels as a change.
                            If dsReturnTemp.Tables("tblSaleOrderDetail").GetChanges Is Nothing Then

                                Dim arr() As DataRow = dsReturnTemp.Tables("tblSaleOrderDetail").Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                                For Each dr In arr
                                    dr("SaleOrderDetailID") = dr("SaleOrderDetailID")
                                Next

                            End If
                        End If

                        PrepareRetailExchangedDetails(dsReturnTemp)

                        ' Copies are added because a DataTable can belong to only one DataSet;
                        ' adding the lookup tables themselves would throw.
                        dsReturnTemp.Tables.Add(dsLookups.Tables("tblReturnReason").Copy)
                        dsReturnTemp.Tables.Add(dsLookups.Tables("tblSupplierReturnReason").Copy)
                        dsReturnTemp.Tables.Add(dsLookups.Tables("CustomerReturnPolicy").Copy)
                        If bUsePreviousRetail Then
                            frm.Text = "Return/Exchange"
                            frm.Show()
                            ' The return data is loaded after Show; this form then closes and
                            ' exits, so the channel dialog below is never reached for retail
                            ' returns.
                            frm.SaleReturnNew(dsReturnTemp, dtOriginalSaleOrder)
                        Else
                            retailnew.Text = "Return/Exchange"
                            If Not bNewRetailExisit Then
                                retailnew.Show()
                            End If

                            retailnew.SaleReturnNew(dsReturnTemp, dtOriginalSaleOrder)
                        End If

                        Me.Close()
                        Exit Sub

                    End If

                    ' A tariff exchange made by AutoReturnExchanges counts as an exchange even
                    ' when no grid row names an exchange product.
                    If bTariffAutoExchanged = True AndAlso bHasExchangedProducts = False Then
                        bHasExchangedProducts = True
                    End If

                    If chkReturnAll.Checked = True Then
                        Dim dtMergedConnectionComponent As New DataTable

                        Dim dtMergedSaleOrderDetail As New DataTable
                        Dim dtMergedConnection As New DataTable

                        ' These are the tables inside dsReturnTemp, so rows added or edited
                        ' through them change the set directly.
                        dtMergedConnectionComponent = dsReturnTemp.Tables("tblConnectionComponent")
                        dtMergedConnection = dsReturnTemp.Tables("tblConnection")
                        dtMergedSaleOrderDetail = dsReturnTemp.Tables("tblSaleOrderDetail")

                        Dim dr() As DataRow = dsReturnTemp.Tables("tblSaleOrderItem").Select("ConnectionID is not null")

                        ' Distinct connection IDs from the sale items; each connection's
                        ' unreturned components become return lines below.
                        Dim ConnectionArr() As Integer = (From row In dsReturnTemp.Tables("tblSaleOrderItem").Select("ConnectionID is not null") Select row.Field(Of Integer)("ConnectionID")).Distinct.ToArray()

                        ' Header values come from the first detail row and are stamped onto every
                        ' row in the loop that follows.
                        Dim SaleOrderID As Integer = dtMergedSaleOrderDetail(0).Item("SaleOrderID")
                        Dim ExistingSaleOrderRef As Integer = IIf(IsDBNull(dtMergedSaleOrderDetail(0).Item("ExistingSaleOrderRef")), _
                                                               0, dtMergedSaleOrderDetail(0).Item("ExistingSaleOrderRef"))
                        Dim SupplierReturnReasonID As Integer = IIf(IsDBNull(dtMergedSaleOrderDetail(0).Item("SupplierReturnReasonID")), _
                                                               0, dtMergedSaleOrderDetail(0).Item("SupplierReturnReasonID"))
                        Dim ReturnReasonID As Integer = IIf(IsDBNull(dtMergedSaleOrderDetail(0).Item("ReturnReasonID")), _
                                                               0, dtMergedSaleOrderDetail(0).Item("ReturnReasonID"))
                        Dim ReturnComment As String = dtMergedSaleOrderDetail(0).Item("ReturnComment")
                        Dim CreatedEmployeeID As String = dtMergedSaleOrderDetail(0).Item("CreatedEmployeeID")

                        Dim j As Integer = 0
                        For Each i In ConnectionArr
                            Dim connID As Integer = CType(i, Integer)
                            ' Picks components of this connection in the listed product types that
                            ' are not yet linked to a return line.
                            For Each row As DataRow In dtOriginalConnectionComponent.Select("ConnectionID = " & connID & " and ProductType in (2,3,4,6,11,16) and (ReturnOrderDetailID is null )")

                                ' ImportRow keeps the component's values and row state, and the
                                ' row then counts among the unlinked components handled further
                                ' down.
                                dtMergedConnectionComponent.ImportRow(row)
                                Dim bRowExists As Boolean

                                bRowExists = dtMergedSaleOrderDetail.Select("Quantity < 0 and ProductID =" & row("ProductID")).Count > 0

                                If bRowExists Then
                                    Dim rowSale As DataRow = dtMergedSaleOrderDetail.Select("Quantity < 0 and ProductID =" & row("ProductID"))(0)
                                    ' One return line per product collects every matching
                                    ' component: a line at -1 becomes -2 for a second component.
                                    rowSale("Quantity") = rowSale("Quantity") - 1
                                Else
                                    Dim rowSale As DataRow = dtMergedSaleOrderDetail.NewRow()

                                    CopyDataRowValues(rowSale, row)

                                    ' A new line gets an ID one below the smallest present, e.g.
                                    ' smallest -3 gives -4, so it never clashes with an existing
                                    ' row.
                                    rowSale("SaleOrderDetailID") = Convert.ToInt32(dtMergedSaleOrderDetail.Compute("min(SaleOrderDetailID)", String.Empty)) - 1
                                    rowSale("ProductName") = row("Name")
                                    rowSale("Quantity") = -1
                                    rowSale("bIsIntangible") = row("Intangible")
                                    rowSale("bintangible") = row("Intangible")
                                    ' A component with any TrackableInfo text makes the return
                                    ' line connectable.
                                    rowSale("bIsConnectable") = IIf(row("TrackableInfo") <> "", True, False)
                                    rowSale("IsTrackable") = row("bTrackable")
                                    rowSale("SellingPrice") = row("Price")
                                    rowSale("DiscountAmount") = 0
                                    rowSale("TaxRate") = 20
                                    rowSale("RestockingFee") = 0
                                    rowSale("MinimumGP") = 0
                                    rowSale("AchievedGP") = 0
                                    ' Keeps the link to the original sale line, which the
                                    ' component loop below uses first to find this line.
                                    rowSale("ExistingSaleOrderDetailID") = row("SaleOrderDetailID")
                                    dtMergedSaleOrderDetail.Rows.Add(rowSale)
                                End If

                            Next
                        Next

                        ' Every detail row, old or new, gets the same header values, cleared
                        ' totals, null dates and zero in place of nulls for cost fields.
                        For Each r As DataRow In dtMergedSaleOrderDetail.Rows
                            r("AchievedGP") = 0
                            r("TotalTax") = 0
                            r("SaleOrderID") = SaleOrderID
                            r("CostPrice") = IIf(IsDBNull(r("CostPrice")), 0, r("CostPrice"))
                            r("ExistingSaleOrderRef") = ExistingSaleOrderRef
                            r("SupplierReturnReasonID") = SupplierReturnReasonID
                            r("ReturnReasonID") = ReturnReasonID
                            r("ReturnComment") = ReturnComment
                            r("CreatedDate") = DBNull.Value
                            r("UpdatedDate") = DBNull.Value
                            r("CreatedEmployeeID") = CreatedEmployeeID
                            r("UpdatedEmployeeID") = DBNull.Value

                            r("UnitCashBackRedemptionDiscount") = 0
                            r("TotalCashBackRedemptionDiscount") = 0
                            r("StaffCommission") = IIf(IsDBNull(r("StaffCommission")), 0, r("StaffCommission"))
                            r("ActualCost") = IIf(IsDBNull(r("ActualCost")), 0, r("ActualCost"))
                            r("TotalActualCost") = IIf(IsDBNull(r("TotalActualCost")), 0, r("TotalActualCost"))
                            r("bHasPaymentTerm") = 0
                            r("BackOrderQty") = 0
                            r("AllocatedQty") = 0
                            r("PickListQty") = 0
                            r("DispatchedQty") = 0
                            r("CanceledQty") = 0
                        Next

                        ' Every unlinked component here is deactivated, stamped with the current
                        ' time as its disconnection date, and tied to its return row. That is the
                        ' return row whose ExistingSaleOrderDetailID matches, or else the return
                        ' row for the same product.
                        Dim b2bArr() As DataRow = dtMergedConnectionComponent.Select("ReturnOrderDetailID is null")
                        For Each r As DataRow In b2bArr

                            r("bActive") = False
                            r("DisconnectedDate") = System.DateTime.Now
                            r("AccountCode") = 0
                            ' Falls back to the product's negative-quantity line when no line was
                            ' made from this exact sale detail.
                            Dim rowsReturn() As DataRow = dtMergedSaleOrderDetail.Select("ExistingSaleOrderDetailID=" & r("SaleOrderDetailID"))
                            If rowsReturn.Length = 0 Then
                                rowsReturn = dtMergedSaleOrderDetail.Select("Quantity < 0 and ProductID =" & r("ProductID"))
                            End If
                            ' If neither lookup finds a line, indexing the empty array throws and
                            ' the Catch shows the message.
                            r("ReturnOrderDetailID") = rowsReturn(0).Item("SaleOrderDetailID")

                        Next

                        dsReturnTemp.Merge(dtMergedConnectionComponent)
                        dsReturnTemp.Merge(dtMergedSaleOrderDetail)

                    End If

                    ' DisconnectAllConnectionComponents follows the checkbox, which Return All
                    ' forces on.
                    Dim frmRRC As New frmSaleReturnForChannel(dsReturnTemp, bHasExchangedProducts)
                    frmRRC.DisconnectAllConnectionComponents = chkDisconnectAll.Checked
                    frmRRC.StartPosition = FormStartPosition.CenterScreen

                    ' Under a manager owner this form hides during the dialog and is not set as
                    ' the dialog's owner; otherwise it owns the dialog.
                    If TypeOf Me.CalritroOwner Is frmManager Then
                        Me.Hide()
                        frmRRC.ShowDialog()

                        Me.Close()
                    Else
                        frmRRC.CalritroOwner = Me
                        frmRRC.ShowDialog()
                        Me.Close()
                    End If

                    ' A form shown with ShowDialog is not disposed on close, so it is disposed
                    ' here after this form closes.
                    frmRRC.Dispose()
                End If

            Else

                ' This path sends the live dsReturnOrder, with no policy check, exchange handling
                ' or merging.
                SendOriginalConnectionComponents(dsReturnOrder)

                Dim frmRRC As New frmSaleReturnForChannel(dsReturnOrder, bHasExchangedProducts)
                frmRRC.DisconnectAllConnectionComponents = chkDisconnectAll.Checked
                frmRRC.StartPosition = FormStartPosition.CenterScreen

                If TypeOf Me.CalritroOwner Is frmManager Then
                    ' Here the dialog takes over this form's manager owner, while this form stays
                    ' visible until it closes.
                    frmRRC.CalritroOwner = Me.CalritroOwner
                    frmRRC.ShowDialog()

                    If Not frmRRC Is Nothing Then
                        frmRRC.Dispose()
                    End If
                    Me.Close()
                Else
                    frmRRC.CalritroOwner = Me
                    frmRRC.ShowDialog()
                    frmRRC.Dispose()
                    Me.Close()
                End If

            End If

        Catch ex As Exception
            ' Any failure, including one in the modal dialogs, is shown here and leaves this form
            ' open.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Copies only columns present in both tables, matched by exact name; columns only in the
    ''' target keep their values, so callers set those afterwards.
    ''' </summary>
    Private Sub CopyDataRowValues(ByRef ToRow As DataRow, ByRef FromRow As DataRow)
        Dim dcFrom() As Object = (From dc In FromRow.Table.Columns Select dc.ColumnName).ToArray
        Dim dcTo() As Object = (From dc In ToRow.Table.Columns Select dc.ColumnName).ToArray

        Dim dcCommon() As Object = dcTo.Intersect(dcFrom).ToArray

        Dim i As Integer = 0
        While i < dcCommon.Length
            Dim strColName As String = dcCommon(i)
            ToRow(strColName) = FromRow(strColName)
            i = i + 1
        End While
    End Sub

#End Region


    ''' <summary>
    ''' Ticking Return All forces Disconnect All on and locks it; unticking unlocks it but also
    ''' clears it.
    ''' </summary>
    Private Sub chkReturnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReturnAll.CheckedChanged

        chkDisconnectAll.Checked = chkReturnAll.Checked

        chkDisconnectAll.Enabled = Not chkReturnAll.Checked

    End Sub
End Class
