' Handles an internal stock transfer grid. Cell events check the entered transfer quantity, keep
' each row's new location and bin combo boxes in step, and clear a row's quantity and trackable
' item rows when the row is unselected. State is shared through data sets: mdsLookdUp supplies the
' location, bin and status lookups, mdsProducts holds the grid rows, and mdsTrackableItems holds
' item-level rows for trackable products. Validated checks each selected row's changes and status
' rules, and ApplyChange restocks trackable and then non-trackable selections before refreshing
' the search. Option Compare Text makes string comparisons here case-insensitive, including the
' column-name tests.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmInternalTransfer
    Inherits frmBase

    ''' <summary>
    ''' Runs only for the TranferQuantity column. Non-trackable rows must parse as a non-negative
    ''' integer, while the available-quantity cap applies to every row, trackable or not. Setting
    ''' e.Cancel keeps the user in the cell until the value passes.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Dim iQty As Integer
        Try
            If dgvResults.Columns(e.ColumnIndex).Name = "TranferQuantity" Then
                If dgvResults("bTrackable", e.RowIndex).Value = False Then
                    If Integer.TryParse(e.FormattedValue.ToString.Trim, iQty) Then
                        If iQty < 0 Then
                            mCommon.MsgBox("Quantity not in correct format.", MsgBoxStyle.Information, "calritro connect")
                            e.Cancel = True
                            Return
                        End If

                        ' A zero quantity unselects the row. That raises CellValueChanged for
                        ' bIsSelect, which writes 0 back and removes the row's trackable items.
                        If iQty = 0 Then
                            dgvResults("bIsSelect", e.RowIndex).Value = False
                        End If
                    Else
                        mCommon.MsgBox("Quantity not in correct format.", MsgBoxStyle.Information, "calritro connect")
                        e.Cancel = True
                        Return
                    End If
                End If

                ' This compares the raw formatted value with the cell value through late binding,
                ' so it runs even for trackable rows that skipped the integer parse above.
                If e.FormattedValue > dgvResults("AvailableQuantity", e.RowIndex).Value Then
                    mCommon.MsgBox("Transfer quantity can not more than available quantity.", MsgBoxStyle.Information, "calritro connect")
                    e.Cancel = True
                    Return
                End If
            End If

        Catch ex As Exception
            ' The catch shows the error but does not set e.Cancel, so the edit is still committed.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps location and bin choices consistent within a row. Choosing a bin sets its owning
    ''' location, and that change re-enters this handler through the NewLocation branch. There the
    ''' bin list is rebound and the bin is kept, because its location now matches.
    ''' </summary>
    Private Sub dgvResults_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValueChanged
        Dim cell As DataGridViewComboBoxCell
        Dim rows() As DataRow
        Dim dr As DataRow
        Try
            ' Header-row events carry a negative index and would fail the cell lookups below.
            If e.RowIndex < 0 Then
                Return
            End If

            If dgvResults.Columns(e.ColumnIndex).Name = "NewLocation" AndAlso Not IsDBNull(dgvResults("NewLocation", e.RowIndex).Value) Then
                cell = dgvResults("NewBinBulk", e.RowIndex)
                ' Rebinds this row's bin combo to the bins in the chosen location plus the blank
                ' entry whose ContainerID is 0.
                cell.DataSource = ListBinBulk(dgvResults("NewLocation", e.RowIndex).Value)
                cell.DisplayMember = "Name"
                cell.ValueMember = "ContainerID"
                If Not dgvResults("NewBinBulk", e.RowIndex).Value = 0 Then
                    ' If the current bin belongs to another location, it is reset to the blank
                    ' entry. If no bin row has that ContainerID, indexing (0) throws and the catch
                    ' below shows the message.
                    If Not dgvResults("NewLocation", e.RowIndex).Value = mdsLookdUp.Tables("tblBinBulk").Select("ContainerID=" & dgvResults("NewBinBulk", e.RowIndex).Value & "")(0)("LocationID") Then
                        dgvResults("NewBinBulk", e.RowIndex).Value = 0
                    End If
                End If

            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "NewBinBulk" AndAlso Not IsDBNull(dgvResults("NewBinBulk", e.RowIndex).Value) Then
                If Not dgvResults("NewBinBulk", e.RowIndex).Value = 0 Then
                    ' Takes the location from the lookup row of the chosen bin. The 0 blank entry
                    ' leaves the location unchanged.
                    dgvResults("NewLocation", e.RowIndex).Value = mdsLookdUp.Tables("tblBinBulk").Select("ContainerID=" & dgvResults("NewBinBulk", e.RowIndex).Value & "")(0)("LocationID")
                End If

            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "bIsSelect" Then
                If dgvResults("bIsSelect", e.RowIndex).Value = False Then
                    ' Unselecting clears the quantity. The row's trackable items are then found by
                    ' product, location, status and container.
                    dgvResults("TranferQuantity", e.RowIndex).Value = 0
                    If Not (mdsTrackableItems Is Nothing) AndAlso mdsTrackableItems.Tables.Count > 0 Then
                        ' For example, ProductID 5, LocationID 3, ItemStatusID 1 and a null
                        ' container give "ProductID=5 And LocationID=3 And ItemStatusID=1 And
                        ' ContainerID is null". A container of 12 gives "ContainerID=12" instead.
                        rows = mdsTrackableItems.Tables(0).Select("ProductID=" & dgvResults("ProductID", e.RowIndex).Value _
                                                                     & " And LocationID=" & dgvResults("LocationID", e.RowIndex).Value _
                                                                     & " And ItemStatusID=" & dgvResults("ItemStatusID", e.RowIndex).Value _
                                                                     & " And ContainerID" & IIf(IsDBNull(dgvResults("ContainerID", e.RowIndex).Value), " is null", "=" & dgvResults("ContainerID", e.RowIndex).Value & ""))
                        For Each dr In rows
                            ' Delete removes Added rows outright and marks the others Deleted.
                            ' Deleted rows drop out of the default Select() used in ApplyChange.
                            dr.Delete()
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ListStatus() As DataView
        Try
            ' Status lookup for the grid, limited to the five listed ItemStatusID values.
            Return New DataView(mdsLookdUp.Tables("tblItemStatus"), "ItemStatusID IN ( 1, 2, 6, 9, 16)", "", DataViewRowState.CurrentRows)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ListLocation() As DataTable
        Try
            Dim drRow As DataRow
            Dim dtTable As DataTable = New DataTable()
            ' Merging into a new empty table copies the schema and rows, so the shared lookup
            ' table never gets the extra blank row.
            dtTable.Merge(mdsLookdUp.Tables("tblLocation"))
            drRow = dtTable.NewRow()
            drRow("Name") = " "
            ' LocationID 0 with a blank name is the "no choice" entry, and Validated treats a
            ' NewLocation of 0 as keeping the current location.
            drRow("LocationID") = 0
            dtTable.Rows.Add(drRow)
            Return dtTable
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ListBinBulk(ByVal iLocationID As Integer) As DataView
        Try
            Dim drRow As DataRow
            Dim dtBinBulk As DataTable = New DataTable()
            dtBinBulk.Merge(mdsLookdUp.Tables("tblBinBulk"))
            drRow = dtBinBulk.NewRow()
            drRow("Name") = " "
            drRow("ContainerID") = 0
            dtBinBulk.Rows.Add(drRow)
            ' A location of 0 shows every bin. Otherwise the filter keeps that location's bins
            ' plus the blank row. The blank row needs "Or ContainerID =0" because its LocationID
            ' is null. For example, 4 gives "LocationID = 4 Or ContainerID =0".
            Return New DataView(dtBinBulk, IIf(iLocationID = 0, "", "LocationID = " & iLocationID & " Or ContainerID =0"), "", DataViewRowState.CurrentRows)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns an Object and always ends with Nothing. Errors
    ''' are rethrown to the caller, and Finally restores the cursor on every path, including the
    ''' early Exit Function.
    ''' </summary>
    Private Function ApplyChange()
        Dim dtAllocateSaleData As DataTable
        Dim dtAllocatedSaleCustomer As DataTable
        Dim bIsDataSaved As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The allocation table schema is built only when mdsAllocateSale has no tables, so
            ' later calls reuse the existing table.
            If mdsAllocateSale.Tables.Count = 0 Then
                dtAllocateSaleData = mdsAllocateSale.Tables.Add("tblAllocateSale")
                dtAllocatedSaleCustomer = New DataTable("Customers")

                dtAllocateSaleData.Columns.Add("ProductID", Type.GetType("System.Int32"))
                dtAllocateSaleData.Columns.Add("Qty", Type.GetType("System.Int32"))
                dtAllocateSaleData.Columns.Add("StatusID", Type.GetType("System.Int32"))
                dtAllocateSaleData.Columns.Add("SiteID", Type.GetType("System.Int32"))
                dtAllocateSaleData.Columns.Add("LocationID", Type.GetType("System.Int32"))
                dtAllocateSaleData.Columns.Add("IsAvailableForSaleLoc", Type.GetType("System.Boolean"))
            End If

            bIsDataSaved = False
            If mdsProducts.Tables(0).Select("bIsSelect=True And bTrackable=True").Length > 0 Then
                ' Keeps a copy of the trackable items as they were before the restock call.
                mdsTrackableItemClone = mdsTrackableItems.Copy
                Dim drTrackableItem() As DataRow
                ' Select() with no filter returns the current rows, so items deleted when a row
                ' was unselected are not passed on.
                drTrackableItem = mdsTrackableItems.Tables(0).Select()
                If RestockTrackableItems(mdsProducts, drTrackableItem) Then
                    ' When mintSearchBy is 2, a successful trackable restock clears the products,
                    ' items and grid and leaves at once. That path skips the non-trackable
                    ' restock, the refresh and the success message.
                    If mintSearchBy = 2 Then
                        mdsProducts = New DataSet
                        mdsTrackableItems = Nothing
                        dgvResults.DataSource = Nothing
                        Exit Function
                    Else
                        bIsDataSaved = True
                    End If
                End If
            End If
            If mdsProducts.Tables(0).Select("bIsSelect=True And bTrackable=False").Length > 0 Then
                If RestockNonTrackableItems(mdsProducts) Then
                    bIsDataSaved = True
                End If
            End If
            If bIsDataSaved Then
                ' Results are refreshed only when at least one restock call reported success.
                SearchProduct()
                mCommon.MsgBox("Successfully Transfered.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Return Nothing
    End Function

    Private Function CheckRemovableQty(ByVal iProductID As Integer, ByVal iQty As Integer, ByVal bTrackable As Boolean) As Boolean
        Dim bIsRemovable As Boolean
        Dim sMsg As String
        Try
            If bTrackable Then
                sMsg = "Pick list is printed. Cannot proceed."
            Else
                sMsg = "Either items have dispatched or the pick list is printed. Cannot proceed."
            End If

            ' The service decides with the product, quantity, logged-in site and dealer code. sMsg
            ' was picked beforehand to match the trackable flag.
            bIsRemovable = oWS.CheckIsRemovableForDeallocation(iProductID, iQty, cSession.LogedInSiteID, cSession.DealerCode)

            If Not bIsRemovable Then
                MessageBox.Show(sMsg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' Check whether the selected new location is set as a return location in Location registration form
    Private Function CheckIsReturnLocation(ByVal iLocationID As Integer, ByRef sLocation As String) As Boolean
        Try
            Dim dr As DataRow
            ' Takes the first location row with that ID. A missing ID throws and is rethrown to
            ' the caller.
            dr = mdsLookdUp.Tables("tblLocation").Select("LocationID = " & iLocationID)(0)
            If Convert.ToBoolean(dr("IsDefaultReturn")) Then
                Return True
            Else
                ' The name is written to sLocation only when the location is not a return
                ' location, so callers can use it in their message.
                sLocation = dr("Name")
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False at the first rule a selected row breaks, showing the matching message. Returns
    ''' True only when every selected row passes.
    ''' </summary>
    Private Function Validated() As Boolean
        Dim iCountNoChange As Integer
        Dim dr As DataRow
        Dim sLocationNameToCheck As String
        Try

            If Not mdsProducts Is Nothing AndAlso mdsProducts.Tables.Count > 0 AndAlso mdsProducts.Tables(0).Select("bIsSelect=True").Length > 0 Then
                iCountNoChange = 0 ' count of rows with no changed
                For Each dr In mdsProducts.Tables(0).Select("bIsSelect=True")
                    ' Blank ContainerID and null NewBinBulk both count as 0. For example,
                    ' ContainerID "" with NewBinBulk null, LocationID 3 with NewLocation 3, and
                    ' status 1 with new status 1 make an unchanged row.
                    If IIf(dr("ContainerID").ToString = "", 0, dr("ContainerID")) = IIf(IsDBNull(dr("NewBinBulk")), 0, dr("NewBinBulk")) And _
                            dr("LocationID") = dr("NewLocation") And _
                            dr("ItemStatusID") = dr("NewItemStatusID") Then
                        iCountNoChange += 1
                    Else
                        ' A changed row needs a non-zero transfer quantity that does not exceed
                        ' AvailableQuantity.
                        If dr("TranferQuantity") = 0 Then
                            MessageBox.Show("Please enter the item quantity to transfer.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        ElseIf dr("AvailableQuantity") < dr("TranferQuantity") Then
                            MessageBox.Show("Transfer quantity cannot be greater than the available quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                    ' This test sits inside the loop, so the first unchanged selected row ends
                    ' validation.
                    If iCountNoChange > 0 Then
                        MessageBox.Show("Some selected items have no any changes", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    Else
                        'check item status

                        sLocationNameToCheck = ""
                        'CheckIsReturnLocation - function is used to check whether the new location is set as a return location or not in Location registration form
                        If dr("ItemStatusID") <> dr("NewItemStatusID") And dr("NewItemStatusID") = 6 Then
                            ' The new status is 6 here. When no new location is chosen (0), the
                            ' current location is checked. The result comes back through
                            ' iReturnLocation, where -1 means that location is not flagged
                            ' isDefaultReturn.
                            CheckDefaultReturnLocation(IIf(dr("NewLocation") = 0, dr("LocationID"), dr("NewLocation")))
                            If iReturnLocation = -1 Then
                                MessageBox.Show(mCommon.TranslateText("A selected location is not set as a return location.", "") + vbCrLf + mCommon.TranslateText("Item status cannot be changed to Return Pool.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            Else
                                ' The destination's own flag is checked when a different location
                                ' is chosen. Otherwise the current location is checked and named
                                ' from cmbLocation.Text.
                                If Not dr("NewLocation") = 0 AndAlso dr("LocationID") <> dr("NewLocation") Then
                                    If Not CheckIsReturnLocation(dr("NewLocation"), sLocationNameToCheck) Then
                                        MessageBox.Show(mCommon.TranslateText("Cannot change status of the selected item(s) to Return Pool.", "") & vbCrLf & mCommon.TranslateText("Destination", "") & " (" & sLocationNameToCheck & ") " & mCommon.TranslateText("location is not set as a return location.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Return False
                                    End If
                                Else
                                    ' A literal passed ByRef is accepted, and the name written
                                    ' into it is discarded.
                                    If Not CheckIsReturnLocation(dr("LocationID"), "") Then
                                        MessageBox.Show(mCommon.TranslateText("Cannot change status of the selected item(s) to Return Pool.", "") & vbCrLf & "'" & cmbLocation.Text & "' " & mCommon.TranslateText("is not set as a return location.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        ' check whether the seleted items in Return Pool can be moved to other location whose default return location is Return Pool
                        If dr("ItemStatusID") = 6 Then
                            ' A row that stays at status 6 but moves to a different, non-zero
                            ' location needs a destination flagged as a return location.
                            If dr("ItemStatusID") = dr("NewItemStatusID") Then
                                If Not dr("NewLocation") = 0 AndAlso dr("LocationID") <> dr("NewLocation") Then
                                    If CheckIsReturnLocation(dr("NewLocation"), sLocationNameToCheck) = False Then
                                        MessageBox.Show(mCommon.TranslateText("Cannot move return pool items to", "") & " '" & sLocationNameToCheck & "'." + vbCrLf + mCommon.TranslateText("Destination location is not as a return location.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        'check whether the seleted items in Repair Pool can be moved to other location whose item status is Repair Pool
                        If dr("ItemStatusID") = 16 Then
                            ' For a row at status 16, any non-empty new status other than 1 or 6
                            ' fails, 16 itself included. A null or empty new status passes.
                            If Not dr("NewItemStatusID") Is Nothing AndAlso Not IsDBNull(dr("NewItemStatusID")) AndAlso Not String.IsNullOrEmpty(dr("NewItemStatusID").ToString) AndAlso CInt(dr("NewItemStatusID").ToString) <> 1 AndAlso CInt(dr("NewItemStatusID").ToString) <> 6 Then
                                MessageBox.Show("Repair Pool item can be moved to Instock or Return Pool status only.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                        End If
                    End If

                    If dr("ItemStatusID") <> 16 Then
                        ' No other status may be changed to 16.
                        If Not dr("NewItemStatusID") Is Nothing AndAlso Not IsDBNull(dr("NewItemStatusID")) AndAlso Not String.IsNullOrEmpty(dr("NewItemStatusID").ToString) AndAlso CInt(dr("NewItemStatusID").ToString) = 16 Then
                            MessageBox.Show("Cannot change status of the selected item(s) to Repair Pool.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If

                    'Check whether the selected item is reserved or Reserved status is changed to another.
                    If dr("ItemStatusID") = 2 And dr("NewItemStatusID") <> 2 Or dr("ItemStatusID") <> 2 And dr("NewItemStatusID") = 2 Then
                        ' And binds tighter than Or, so this fails when exactly one of the old and
                        ' new statuses is 2. For example, 2→1 or 1→2 fails, while 2→2 passes.
                        MessageBox.Show(mCommon.TranslateText("Cannot change status of the selected item(s) to Reserved or ", "") + vbCrLf + mCommon.TranslateText("Reserved status to another status.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                Next
            Else
                ' Also reached when mdsProducts is Nothing or has no tables.
                MessageBox.Show("Please select at least one item to continue.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type. Its result is written to the iReturnLocation field, which
    ''' Validated reads right after the call.
    ''' </summary>
    Private Function CheckDefaultReturnLocation(ByVal iLocationID As Integer)
        Dim drTblLocation() As DataRow
        Try
            ' A match requires that location ID to be flagged isDefaultReturn. The matching row's
            ' own LocationID is stored, and -1 is stored when there is no match.
            drTblLocation = mdsLookdUp.Tables("tblLocation").Select("isDefaultReturn = 1 And LocationID=" & iLocationID & "")
            If drTblLocation.Length = 0 Then
                iReturnLocation = -1
            Else
                iReturnLocation = drTblLocation(0)("LocationID")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
