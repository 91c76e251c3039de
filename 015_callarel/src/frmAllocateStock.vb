' A form for manually allocating stock from open purchase order lines to one sale order detail
' line. The constructor receives that line's row and two tables, and the form edits those same
' objects in place. On load, a web service fetches the purchase order lines for the product, and
' the line's existing allocation rows are laid over them. The result is bound to the grid, and the
' baseline quantities are read from the line. Grid events keep the allocated total and remaining
' backorder labels current. OK writes the new totals back into the line and adds, updates or
' deletes allocation rows to match. With Option Compare Text, the column-name checks made with =
' below ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmAllocateStock
    ''' <summary>
    ''' The sale order detail row being allocated. It supplies ProductID, Quantity and the stored
    ''' allocation fields, and btnOK_Click overwrites its quantities and flags.
    ''' </summary>
    Dim drSOD As DataRow
    ''' <summary>
    ''' Used only in btnOK_Click, to set bDeleted on the row whose SaleOrderDetailID matches the
    ''' line's.
    ''' </summary>
    Dim dtSaleOrderDetailsTemp As DataTable
    ''' <summary>
    ''' Allocation rows keyed by PurchaseOrderDetailID. LoadPODetails reads them to pre-fill the
    ''' grid, and btnOK_Click adds, updates or deletes them.
    ''' </summary>
    Dim dtSaleorderAllocationDetail As DataTable
    ''' <summary>
    ''' Table 0 holds the purchase order lines shown in the grid, with bSelect, AvailableQty and
    ''' AllocatedQty columns.
    ''' </summary>
    Dim mdsData As DataSet
    ''' <summary>
    ''' Together with miLoadedBackOrderQty, this is the baseline set in LoadProductDetails. Their
    ''' sum caps the grid's allocated total.
    ''' </summary>
    Dim miLoadedAllocatedQty As Integer
    Dim miLoadedBackOrderQty As Integer
    ''' <summary>
    ''' True when the line was already manually allocated on load. btnOK_Click then leaves the temp
    ''' detail row unflagged.
    ''' </summary>
    Dim mbManuallyAllocated As Boolean

    ''' <summary>
    ''' The order matters. The grid data must exist before binding, and LoadProductDetails runs
    ''' last, so its baseline values are what the two labels show after load.
    ''' </summary>
    Private Sub frmAllocateStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadPODetails()
            BindPODetails()
            LoadProductDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the AllocatedQty column is checked. Any non-integer or negative text is refused, and
    ''' e.Cancel keeps the user in the cell.
    ''' </summary>
    Private Sub dgResult_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgResult.CellValidating
        Try
            If dgResult.Columns(e.ColumnIndex).Name = "AllocatedQty" Then

                Dim iNewQty As Integer
                If Integer.TryParse(e.FormattedValue.ToString, iNewQty) Then
                    If iNewQty < 0 Then
                        dgResult.Rows(e.RowIndex).ErrorText = dgResult.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                        Exit Sub
                    Else
                        dgResult.Rows(e.RowIndex).ErrorText = ""
                    End If
                Else
                    dgResult.Rows(e.RowIndex).ErrorText = dgResult.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                    e.Cancel = True
                    Exit Sub
                End If

                ' The checks below read the row bound at the grid's current position, not iNewQty.
                ' They see whatever value the bound row holds at this point.
                Dim cm As CurrencyManager = DirectCast(Me.BindingContext(dgResult.DataSource), CurrencyManager)
                Dim dr As DataRowView = cm.Current

                Dim iAllocatedQty As Integer = CInt(dr("AllocatedQty"))
                Dim iAvailableQty As Integer = CInt(dr("AvailableQty"))

                If iAllocatedQty > iAvailableQty Then
                    MessageBox.Show("Allocated quantity cannot exceed the available quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                    Exit Sub
                End If

                Dim driResult As DataRow
                Dim iAllocatedQtyTotal As Integer = 0
                ' This is the same sum that SetTotals computes, taken over every row whether or
                ' not it is selected.
                For Each driResult In mdsData.Tables(0).Rows
                    iAllocatedQtyTotal = iAllocatedQtyTotal + driResult.Item("AllocatedQty")
                Next

                ' Example: a line of 10 with no prior manual allocation has a cap of 0 + 10 = 10.
                ' Rows allocating 4 and 3 give labels of 7 allocated and 3 backordered, while a
                ' total of 11 is refused.
                If iAllocatedQtyTotal > (miLoadedBackOrderQty + miLoadedAllocatedQty) Then
                    MessageBox.Show("Total allocated quantity cannot exceed the backorder quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                    Exit Sub
                Else
                    lblAllocatedQty.Text = iAllocatedQtyTotal
                    lblBackOrderQty.Text = (miLoadedAllocatedQty + miLoadedBackOrderQty) - iAllocatedQtyTotal
                End If

                ' This keeps the checkbox in step with the quantity, so any positive amount marks
                ' the row as selected and zero clears it.
                If iAllocatedQty > 0 Then
                    dr.Item("bSelect") = True

                Else
                    dr.Item("bSelect") = False

                End If
                dgResult.Refresh()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Handling the event while doing nothing stops the grid from showing its default data-error
    ''' dialog. Bad quantities are instead rejected in CellValidating.
    ''' </summary>
    Private Sub dgResult_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgResult.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox across cells, so both key filters are removed first.
    ''' Otherwise handlers would pile up on each edit.
    ''' </summary>
    Private Sub dgResult_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgResult.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer

                ' A format of "#0" is set on AvailableQty and AllocatedQty in CreateGridStyle.
                ' Those cells get the integer-only key filter and an 8-character limit.
                If e.CellStyle.Format.Length = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 50
                ElseIf String.Compare(e.CellStyle.Format, cSession.CurrencySymbol & "##0.#0") = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                ElseIf String.Compare(e.CellStyle.Format, "#0") = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub textBox_KeyPress_Currency(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' And binds tighter than Or here. A key passes if it is a digit, a backspace, or a "."
        ' when the text holds no dot yet (Split giving fewer than 2 parts).
        e.Handled = Not (Char.IsDigit(e.KeyChar) _
       Or (e.KeyChar = ".") And Not (DirectCast(sender, TextBox).Text.Split(".").Length >= 2) _
        Or Asc(e.KeyChar) = Keys.Back)
    End Sub
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Only digits and backspace pass, so a minus sign cannot be typed into a quantity cell.
        e.Handled = Not (Char.IsDigit(e.KeyChar) _
       Or Asc(e.KeyChar) = Keys.Back)
    End Sub
    ''' <summary>
    ''' Committing right away makes a checkbox click or a quantity keystroke raise CellValueChanged
    ''' at once, instead of waiting for the user to leave the cell.
    ''' </summary>
    Private Sub dgResult_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.CurrentCellDirtyStateChanged
        Try
            If dgResult.Columns(dgResult.CurrentCell.ColumnIndex).Name = "bSelect" _
            OrElse dgResult.Columns(dgResult.CurrentCell.ColumnIndex).Name = "AllocatedQty" Then

                dgResult.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Ticking a row allocates as much of the remaining backorder as that row can supply, and
    ''' unticking sets its quantity back to zero. SetTotals then refreshes both labels.
    ''' </summary>
    Private Sub dgResult_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgResult.CellValueChanged
        Try
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                If dgResult.Columns(e.ColumnIndex).Name = "bSelect" Then
                    Dim iAllocatedQty As Integer
                    Dim iBOQty As Integer
                    ' The remaining backorder is read from the label, so it reflects the last
                    ' SetTotals or CellValidating update.
                    iBOQty = CInt(lblBackOrderQty.Text)
                    If IsDBNull(dgResult.CurrentRow.Cells("bSelect").Value) OrElse dgResult.CurrentRow.Cells("bSelect").Value = False Then
                        dgResult.CurrentRow.Cells("AllocatedQty").Value = 0
                    Else
                        ' When nothing is left to allocate, the tick is undone. Setting bSelect to
                        ' False raises this handler again, which takes the untick branch and sets
                        ' AllocatedQty to 0.
                        If iBOQty <= 0 Then
                            mCommon.MsgBox("Product line is fully allocated.", MsgBoxStyle.Information, "calritro connect")
                            dgResult.CurrentRow.Cells("bSelect").Value = False
                            dgResult.RefreshEdit()
                        Else
                            ' The allocation is the smaller of available and remaining. With 3
                            ' remaining, a row offering 5 gets 3, and a row offering 2 gets 2.
                            iAllocatedQty = CInt(dgResult.CurrentRow.Cells("AvailableQty").Value)
                            If iAllocatedQty >= iBOQty Then
                                dgResult.CurrentRow.Cells("AllocatedQty").Value = iBOQty
                            Else
                                dgResult.CurrentRow.Cells("AllocatedQty").Value = iAllocatedQty
                            End If
                        End If
                    End If
                    dgResult.Refresh()

                    SetTotals()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' LoadPODetails accepted its pre-filled values, so only rows the user changed count
            ' here. With no edits, OK closes without touching the line or the allocation table.
            If Not IsNothing(mdsData.Tables(0).GetChanges()) Then
                Dim driResult As DataRow
                Dim iAllocatedQty As Integer = CInt(lblAllocatedQty.Text)
                ' The stored baseline was zero, so the line takes the new total directly. Example:
                ' a Quantity of 10 with 6 allocated gives a BackOrderQty of 4.
                If miLoadedAllocatedQty = 0 Then
                    drSOD("AllocatedQty") = iAllocatedQty
                    drSOD("BackOrderQty") = drSOD("Quantity") - iAllocatedQty
                    If mbManuallyAllocated = False Then
                        ' The filter is built by joining the ID into the expression text. Only the
                        ' first matching temp row is flagged.
                        Dim dr() = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drSOD("SaleOrderDetailID"))
                        If dr.Length > 0 Then
                            dr(0)("bDeleted") = 1
                        End If
                    End If
                Else
                    ' Only the change from the loaded amount is added. Example: a loaded 4 and a
                    ' new total of 6 add 2 to the stored AllocatedQty.
                    drSOD("AllocatedQty") += (iAllocatedQty - miLoadedAllocatedQty)
                    drSOD("BackOrderQty") = drSOD("Quantity") - drSOD("AllocatedQty")
                End If
                ' Marking the line as manually allocated means reopening the form will take the
                ' branch in LoadProductDetails that reads the stored quantities.
                drSOD("bManuallyAllocated") = True
                drSOD("ManuallyUnallocatedQty") = 0
                drSOD("AvailableQty") = drSOD("AllocatedQty")

                ' GetChanges returns a copy of the changed rows, so this loop reads the user's
                ' values without altering mdsData.
                For Each driResult In mdsData.Tables(0).GetChanges.Rows
                    ' An unticked row drops its allocation row, if one exists, for that purchase
                    ' order line. Delete marks a loaded row as Deleted, which LoadPODetails later
                    ' skips.
                    If IsDBNull(driResult.Item("bSelect")) OrElse driResult.Item("bSelect") = False Then
                        If dtSaleorderAllocationDetail.Select("PurchaseOrderDetailID=" & driResult.Item("PurchaseOrderDetailID")).Length > 0 Then
                            dtSaleorderAllocationDetail.Select("PurchaseOrderDetailID=" & driResult.Item("PurchaseOrderDetailID"))(0).Delete()
                        End If
                    Else
                        ' A ticked row updates its existing allocation row, or adds a new one
                        ' linking this sale order detail to the purchase order line.
                        If dtSaleorderAllocationDetail.Select("PurchaseOrderDetailID=" & driResult.Item("PurchaseOrderDetailID")).Length > 0 Then
                            Dim dr As DataRow = dtSaleorderAllocationDetail.Select("PurchaseOrderDetailID=" & driResult.Item("PurchaseOrderDetailID"))(0)
                            dr("AllocatedQty") = driResult.Item("AllocatedQty")
                        Else
                            Dim drNew As DataRow
                            drNew = dtSaleorderAllocationDetail.NewRow()
                            With drNew
                                .Item("SaleOrderDetailID") = drSOD("SaleOrderDetailID")
                                .Item("PurchaseOrderDetailID") = driResult.Item("PurchaseOrderDetailID")
                                .Item("AllocatedQty") = driResult.Item("AllocatedQty")
                            End With
                            dtSaleorderAllocationDetail.Rows.Add(drNew)
                        End If
                    End If


                Next
            End If
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The form keeps the caller's row and tables, not copies of them. Every change made in
    ''' btnOK_Click is visible to the caller after the form closes.
    ''' </summary>
    Public Sub New(ByRef drSODDataRow As DataRow, ByRef dtSODTemp As DataTable, ByRef dtSOAllocationDetail As DataTable)
        InitializeComponent()
        drSOD = drSODDataRow
        dtSaleOrderDetailsTemp = dtSODTemp
        dtSaleorderAllocationDetail = dtSOAllocationDetail
    End Sub
    ''' <summary>
    ''' The grid uses only these fixed columns, because AutoGenerateColumns is off. It must run
    ''' before the DataSource is set in BindPODetails.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            GridStyling(dgResult)
            dgResult.AllowUserToAddRows = False
            dgResult.AllowUserToDeleteRows = True
            dgResult.AutoGenerateColumns = False
            dgResult.MultiSelect = False
            dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgResult.AllowUserToResizeColumns = True

            dgResult.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgResult.RowHeadersWidth = 22

            dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgResult.Columns
                .Clear()
                ' The handlers find columns by the names bSelect and AllocatedQty and read
                ' AvailableQty from the row. These strings must stay in step with those lookups
                ' and with the data table's column names.
                .Add(AddDataGridViewColumn("Select", "bSelect", 45, DataGridViewContentAlignment.TopCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("PO Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("PO Date", "OrderDate", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Supplier", "Supplier", 125, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Available Quantity", "AvailableQty", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Allocated Quantity", "AllocatedQty", 80, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Comment", "ReserveComments", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The purchase order lines are fetched for the line's product, then the line's current
    ''' allocations are laid over the matching rows. The totals are computed from the result.
    ''' </summary>
    Private Sub LoadPODetails()
        Try
            Dim iEmployeeID As Integer
            ' The logged-in employee's ID is passed when this right check returns False, and 0 is
            ' passed otherwise.
            If frmUserRightsValidate.VerifyUserRight(1061, 2, cSession.LogedInEmployeeID, False) = False Then
                iEmployeeID = cSession.LogedInEmployeeID
            Else
                iEmployeeID = 0
            End If

            Dim iProductID As Integer
            iProductID = drSOD("ProductID")

            mdsData = New DataSet
            mdsData = Common.oWS.PurchaseOrderDetailsForManualAllocation(iProductID, iEmployeeID, cSession.DealerCode)
            Dim driTemp As DataRow
            Dim driResult As DataRow
            ' Allocation rows already marked Deleted are skipped. Rows whose purchase order line
            ' is absent from the fetched data are ignored.
            For Each driTemp In dtSaleorderAllocationDetail.Rows
                If driTemp.RowState <> DataRowState.Deleted Then
                    If mdsData.Tables(0).Select("PurchaseOrderDetailID=" & driTemp("PurchaseOrderDetailID")).Length > 0 Then
                        driResult = mdsData.Tables(0).Select("PurchaseOrderDetailID=" & driTemp("PurchaseOrderDetailID"))(0)
                        driResult("AllocatedQty") = driTemp("AllocatedQty")
                        If Not IsDBNull(drSOD("ActualAllocatedQty")) Then
                            ' When the line has an ActualAllocatedQty, each matched row's available
                            ' quantity gets back the quantity this line holds on that row.
                            driResult("AvailableQty") += driTemp("AllocatedQty")
                        End If
                        ' Only positive allocations tick the row. Any other fetched row keeps the
                        ' bSelect value the service returned.
                        If CInt(driTemp("AllocatedQty")) > 0 Then
                            driResult("bSelect") = True
                        End If
                    End If
                End If

            Next
            ' Accepting here makes the overlaid values the unchanged baseline. Without it, every
            ' pre-filled row would count as a change in btnOK_Click.
            mdsData.AcceptChanges()
            SetTotals()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' This builds the columns, then binds table 0's default view. The view allows editing but no
    ''' adding or deleting of rows.
    ''' </summary>
    Private Function BindPODetails() As Boolean
        Dim dvSearchResult As DataView
        Try
            CreateGridStyle()
            If mdsData IsNot Nothing Then
                dvSearchResult = mdsData.Tables(0).DefaultView
                With dvSearchResult
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With

                ' CellValidating reaches the bound rows through the CurrencyManager of this same
                ' view.
                dgResult.DataSource = dvSearchResult
            End If
            GridStylingSetEditableColor(dgResult)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' This sets the baseline that caps the allocated total and shows it in the two labels.
    ''' </summary>
    Private Sub LoadProductDetails()
        Try
            lblProduct.Text = drSOD("ProductName")
            ' A line not yet manually allocated starts from nothing allocated and its whole
            ' Quantity backordered. Otherwise the stored AllocatedQty and BackOrderQty are reused.
            If IsDBNull(drSOD("bManuallyAllocated")) OrElse drSOD("bManuallyAllocated") = False Then
                miLoadedAllocatedQty = 0
                miLoadedBackOrderQty = CInt(drSOD("Quantity"))
                mbManuallyAllocated = False
            Else
                miLoadedAllocatedQty = CInt(drSOD("AllocatedQty"))
                miLoadedBackOrderQty = CInt(drSOD("BackOrderQty"))
                mbManuallyAllocated = True
            End If

            lblAllocatedQty.Text = miLoadedAllocatedQty
            lblBackOrderQty.Text = miLoadedBackOrderQty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Both labels are recomputed from the grid rows. The backorder label shows the baseline sum
    ''' minus the allocated total, and it goes negative if the rows exceed the cap.
    ''' </summary>
    Private Sub SetTotals()
        Try
            Dim driResult As DataRow
            Dim iAllocatedQtyTotal As Integer = 0
            For Each driResult In mdsData.Tables(0).Rows
                iAllocatedQtyTotal = iAllocatedQtyTotal + driResult.Item("AllocatedQty")
            Next

            lblAllocatedQty.Text = iAllocatedQtyTotal
            lblBackOrderQty.Text = (miLoadedAllocatedQty + miLoadedBackOrderQty) - iAllocatedQtyTotal
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
