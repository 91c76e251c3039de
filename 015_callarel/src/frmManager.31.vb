' Handles the manager form's select-all check box by setting a selection flag on every row the
' current department function's search would show. It also sets which sale-channel menu items are
' visible from the employee's permissions. The check-box handler reads the active function id from
' lviCurrentItem.Tag and picks either a named dataset table or the DataTable behind dgvDetails.
' For most functions it rebuilds a DataTable.Select filter from that screen's search controls.
' Many branches do nothing while mBeingRefreshed is set, so check-box changes made during a
' refresh leave the row flags as they are.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Salestar.Reports.Modules
Imports Salestar.Reports
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Each function keeps its flag in a column with its own name (bActionSelect, BSelect, bSelect,
    ''' IsSelected or Select), and the handler writes to that column on the underlying rows.
    ''' Table.Select works on the whole DataTable and ignores any RowFilter on the DataView. Because
    ''' of that, the filtered branches rebuild the search criteria themselves, and the unfiltered
    ''' branches toggle every row in the table.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged

        ' The Tag holds the function id as an Integer. Enum members and the bare literals 34, 24
        ' and 29 below are all compared against this one value.
        Select Case CType(lviCurrentItem.Tag, Integer)
            Case frmManager.CompanyDepartmentFunction.PickListGeneration
                ' Without this guard, resetting chkSelectAll while the data reloads would
                ' overwrite every row's flag with the check box's state.
                If Not mBeingRefreshed Then
                    ' Rows are toggled straight in the dataset table, so rows the grid hides are
                    ' changed as well.
                    For Each row As DataRow In dsInvoiceCNPending.Tables("SerchedListOfInvoices").Rows
                        row.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If

            Case frmManager.CompanyDepartmentFunction.DespatchUpload
                If Not mBeingRefreshed Then
                    For Each row As DataRow In dsFulfillmentDespatchPending.Tables("tblSaleByWarehouseStatusDetail").Rows
                        row.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.DespatchAcknowledgement
                If Not mBeingRefreshed Then
                    For Each row As DataRow In dsPickListPending.Tables("tblSaleByWarehouseStatus").Rows
                        row.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.PickListAcknowledgement
                If Not mBeingRefreshed Then
                    For Each row As DataRow In dsStatusUpdate.Tables("tblDespatchByWarehouseStatus").Rows
                        ' This branch writes the BSelect column of tblDespatchByWarehouseStatus,
                        ' not bActionSelect like the branches above.
                        row.Item("BSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.SaleOrderARgeneration
                ' A SelectedValue of 0 means no channel is chosen, so the channel condition is
                ' left off. This branch has no mBeingRefreshed guard, so it runs during refreshes
                ' too.
                If cboChannel.SelectedValue = 0 Then
                    ' Single quotes are doubled so the text stays inside the quoted literal. For
                    ' example, a reference typed as O'B becomes SaleOrderRef Like 'O''B%'. The
                    ' trailing % gives a prefix match, so an empty box matches any non-null value.
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txtSalesOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txtCustomer.Text, "'", "''") & "%' ")
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txtSalesOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txtCustomer.Text, "'", "''") & "%' and channel = '" & Replace(cboChannel.Text, "'", "''") & "'")
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next

                End If
            Case frmManager.CompanyDepartmentFunction.Job
                If Not mBeingRefreshed Then
                    ' Select() with no argument returns every row in the table, deleted rows
                    ' excepted.
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.AR_PICKING_LIST
                If Not mBeingRefreshed Then
                    Dim lSTRPO As String
                    Dim strSupplier As String
                    Dim strStatus As String
                    ' IIf evaluates both arms every time. Both arms here are plain string
                    ' building, so only the chosen fragment matters: it is empty when nothing is
                    ' picked, otherwise an " and Supplier='…'" condition is appended.
                    strSupplier = IIf(cmb18Supplier.SelectedValue = 0, "", " and Supplier='" + Replace(cmb18Supplier.Text, "'", "''") + "'")
                    strStatus = IIf(cmb18Status.SelectedValue = 0, "", " and Status='" + Replace(cmb18Status.Text, "'", "''") + "'")
                    ' The From value is formatted without a time, so it means the start of that
                    ' day. The To date is pushed 86399 seconds forward, so any chosen end day
                    ' becomes 11:59:59 PM of that day and orders placed late on it still match.
                    ' The # characters mark date literals in the Select expression.
                    lSTRPO = "reference Like '" & Replace(txt18PORef.Text, "'", "''") & "%' and OrderDate >= #" & _
                   Format(dtp18From.Value, "dd/MMM/yyyy") & "#  and OrderDate <= #" & _
                   Format(DateAdd(DateInterval.Second, 86399, dtp18To.Value.Date), "dd/MMM/yyyy h:m:s tt") & _
                   "#" & strSupplier & strStatus
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select(lSTRPO)
                        lDataRow.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.AP_PICKING_LIST
                If Not mBeingRefreshed Then
                    Dim strSupplier As String
                    Dim strStatus As String
                    strSupplier = IIf(cmb18Supplier.SelectedValue = 0, "", " and Supplier='" + Replace(cmb18Supplier.Text, "'", "''") + "'")
                    strStatus = IIf(cmb18Status.SelectedValue = 0, "", " and Status='" + Replace(cmb18Status.Text, "'", "''") + "'")
                    ' strSupplier is reused to hold the whole filter. The right-hand side is built
                    ' first, using the supplier fragment before the variable is overwritten, so
                    ' the supplier condition still ends up in the final filter.
                    strSupplier = "reference Like '" & Replace(txt18PORef.Text, "'", "''") & "%' and OrderDate >= #" & _
                   Format(dtp18From.Value, "dd/MMM/yyyy") & "#  and OrderDate <= #" & _
                   Format(DateAdd(DateInterval.Second, 86399, dtp18To.Value.Date), "dd/MMM/yyyy h:m:s tt") & _
                   "#" & strSupplier & strStatus
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select(strSupplier)
                        lDataRow.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            ' These functions, along with the literal id 34, share the sale-order and customer
            ' prefix search on the txt2 and cbo2 controls and the bSelect column. None of them
            ' checks mBeingRefreshed.
            Case frmManager.CompanyDepartmentFunction.EXCEPTIONAL_RETURN, _
                    34, frmManager.CompanyDepartmentFunction.DespatchCancelation, _
                    frmManager.CompanyDepartmentFunction.RepairDelivery
                If cbo2Channel.SelectedValue = 0 Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' ")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' and channel = '" & Replace(cbo2Channel.Text, "'", "''") & "'")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            ' Id 24 applies exactly the same filter and column as the branch above.
            Case 24
                If cbo2Channel.SelectedValue = 0 Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' ")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' and channel = '" & Replace(cbo2Channel.Text, "'", "''") & "'")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.SaleOrderARConfirmation
                If cbo2Channel.SelectedValue = 0 Then
                    ' This branch and the PickList branch match the customer text against
                    ' CustomerNameForManager, not CustomerName.
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerNameForManager Like '" & Replace(txt2Customer.Text, "'", "''") & "%' ")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerNameForManager Like '" & Replace(txt2Customer.Text, "'", "''") & "%' and channel = '" & Replace(cbo2Channel.Text, "'", "''") & "'")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.PickList
                If cbo2Channel.SelectedValue = 0 Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerNameForManager Like '" & Replace(txt2Customer.Text, "'", "''") & "%' ")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerNameForManager Like '" & Replace(txt2Customer.Text, "'", "''") & "%' and channel = '" & Replace(cbo2Channel.Text, "'", "''") & "'")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case 29
                ' Id 29 ignores the search boxes and only toggles rows whose Pending value is
                ' above zero. Rows with nothing pending are never selected by select-all.
                For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("Pending > 0 ")
                    lDataRow.Item("bSelect") = chkSelectAll.Checked
                Next
            Case frmManager.CompanyDepartmentFunction.SaleOrderEntry, _
                frmManager.CompanyDepartmentFunction.DeliveryAllocation, _
                    frmManager.CompanyDepartmentFunction.SaleItemPriceChangeApproval, _
                    frmManager.CompanyDepartmentFunction.DespatchAgreement
                ' Uses the same search on the txt2 and cbo2 controls as the branches above, for
                ' sale entry, allocation, price approval and despatch agreement.
                If cbo2Channel.SelectedValue = 0 Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' ")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                Else
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("SaleOrderRef Like '" & Replace(txt2SaleOrderRef.Text, "'", "''") & "%' And CustomerName Like '" & Replace(txt2Customer.Text, "'", "''") & "%' and channel = '" & Replace(cbo2Channel.Text, "'", "''") & "'")
                        lDataRow.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.SaleByWarehouse
                If Not mBeingRefreshed Then
                    ' Every row of the bound table gets its bSelect flag set, whatever is typed in
                    ' the search boxes.
                    For Each lDataRowToAddignment As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRowToAddignment.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.OrderDespatch
                If Not mBeingRefreshed Then
                    ' The filter combines prefix matches on DespatchRef and SaleOrderRef with a
                    ' DespatchDate range from the dtp33 pickers. As in the picking-list branches,
                    ' the end date is extended to the last second of its day.
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select("DespatchRef Like '" & Replace(txtDespatchRef.Text, "'", "''") & "%' and SaleOrderRef Like '" & Replace(txtSaleRef.Text, "'", "''") & "%' and DespatchDate >= #" & Format(dtp33From.Value, "dd/MMM/yyyy") & "#  and DespatchDate <= #" & Format(DateAdd(DateInterval.Second, 86399, dtp33To.Value.Date), "dd/MMM/yyyy h:m:s tt") & "#")
                        lDataRow.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.SaleOrderPriceRevision
                If Not mBeingRefreshed Then
                    ' This branch uses the same dataset table and column as PickListGeneration.
                    For Each lDataRow As DataRow In dsInvoiceCNPending.Tables("SerchedListOfInvoices").Rows
                        lDataRow.Item("bActionSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.OrderDespatchRevision
                If Not mBeingRefreshed Then
                    ' Select() here and Select without parentheses in the other branches call the
                    ' same parameterless overload.
                    For Each lDataRowToAddignment As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select()
                        lDataRowToAddignment.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.ReceiptDespatchRevision
                If Not mBeingRefreshed Then
                    For Each lDataRowToAddignment As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRowToAddignment.Item("bSelect") = chkSelectAll.Checked
                    Next
                End If
            ' The contract and receipt revision branches write IsSelected on every row, not
            ' bSelect.
            Case frmManager.CompanyDepartmentFunction.ContrcatRevision
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.OrderReceiptRevision
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.PurchaseOrderFulfillment
                ' This is the only branch that checks for a missing grid source before the cast.
                ' VB's And evaluates both sides, which is fine here because neither side can
                ' throw. The flag column is named Select.
                If Not mBeingRefreshed And Not dgvDetails.DataSource Is Nothing Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("Select") = chkSelectAll.Checked
                    Next
                End If
            ' The Insurance and RepairDiagnosis branches set IsSelected on every bound row.
            Case frmManager.CompanyDepartmentFunction.Insurance, _
                frmManager.CompanyDepartmentFunction.RepairDiagnosis
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            ' The repair branches from here to the end each set IsSelected on every bound row,
            ' guarded by mBeingRefreshed.
            Case frmManager.CompanyDepartmentFunction.RepairDespatchRequest
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.RepairOrderEntry
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.RepairOutsourcing
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
            Case frmManager.CompanyDepartmentFunction.RepairSupplierReturns
                If Not mBeingRefreshed Then
                    For Each lDataRow As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
                        lDataRow.Item("IsSelected") = chkSelectAll.Checked
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Makes each sale-channel menu item visible only when the employee holds the matching
    ''' SaleScreenRight. Each item is set in turn, and any exception is swallowed. If one check
    ''' throws, that item and the ones after it keep their current visibility.
    ''' </summary>
    Private Sub EnableSaleChannels()
        Try
            ' Passing False as the second argument applies to every channel check below.
            tsmiDistribution.Visible = mCommon.EmployeeAccessPermited(SaleScreenRight.Distribution, False)
            tsmiCallCentre.Visible = mCommon.EmployeeAccessPermited(SaleScreenRight.CallCentre, False)
            tsmiB2B.Visible = mCommon.EmployeeAccessPermited(SaleScreenRight.B2B, False)
            tsmiExternalCallCentre.Visible = mCommon.EmployeeAccessPermited(SaleScreenRight.ExternalCallCentre, False)
            ' The Fulfilment menu item is mapped to the SaleScreenRight.Fulfillment permission.
            tsmiFulfilment.Visible = mCommon.EmployeeAccessPermited(SaleScreenRight.Fulfillment, False)
        Catch ex As Exception

        End Try
    End Sub

End Class
