' Option Compare Text makes every string comparison in this file case-insensitive, including the
' format-to-column-name match used when binding the entry grid. The code applies quantity changes
' for non-trackable products and binds the grids for trackable ones. Each quantity routine finds
' the product row in tblProductList from the row selected in dgProduct. It then finds the
' tblGRNDetail row with the same PurchaseOrderDetailID, updates or creates it, adjusts the
' product-list counter, calls an inventory helper and recalculates the outstanding quantity. All
' routines share mdsReceivableProduct, iGRNID, cmbLocation and the logged-in employee ID, and they
' read the current dgProduct row, so a product must be selected before any of them is called.
Option Compare Text

Imports Salestar.Reports
Imports Calritro.View.UserControls
Imports DataTable = System.Data.DataTable
Partial Public Class frmReceive
    Inherits frmBase

#Region " Tracking "

#Region " DisregardNonTrackableItem "
    ''' <summary>
    ''' Adds a disregarded quantity to the selected product. No return value is assigned, so the
    ''' function returns Nothing. Example: with QTYOutstanding 5, entering 7 shows a message and
    ''' resets the text box to 5 without changing anything. Entering 3 on a GRN row that already
    ''' holds QtyDisregarded 2 leaves it at 5.
    ''' </summary>
    Private Function DisregardNonTrackableItem(ByVal iDisregardQTY As Integer)
        Dim drPODetailReceived As DataRow()
        Dim drLoadedGRNDetail As DataRow

        Dim iPurchaseorderDetailID As Integer


        Try
            ' The CurrencyManager for dgProduct's data source gives the row the user has selected.
            ' If that ProductID is not in tblProductList, indexing the empty Select result throws,
            ' and the Catch passes the error on.
            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvGRNProductDetail As DataRowView = cmBinding.Current
            drLoadedGRNDetail = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNProductDetail("ProductID"))(0)
            iPurchaseorderDetailID = drLoadedGRNDetail("PurchaseOrderDetailID")

            ' Select can return several matches, but only the first is ever updated.
            drPODetailReceived = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseorderDetailID)
            ' The check comes before any change, so a rejected entry leaves both tables as they
            ' were.
            If iDisregardQTY > drLoadedGRNDetail("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableDisregard.Text = drLoadedGRNDetail("QTYOutstanding")
                Exit Function
            End If
            If drPODetailReceived.Length = 0 Then
                Dim drNewGRNDetailRow As DataRow
                drNewGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                With drNewGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseorderDetailID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    ' Only a newly created row takes its store location from the location combo.
                    ' An existing row keeps its stored location.
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With

                ' Rows.Add marks the row as Added, so a later GetChanges on the dataset includes
                ' it.
                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewGRNDetailRow)

            Else
                'PO Detail row info already in the backend. So we need to update.
                With drPODetailReceived(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseorderDetailID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    .Item("RejectionReasonID") = 0
                    ' A null column is given the entered amount directly, because arithmetic on
                    ' DBNull would not give a number.
                    If .Item("QtyDisregarded") Is DBNull.Value Then
                        .Item("QtyDisregarded") = iDisregardQTY
                    Else
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") + iDisregardQTY
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If

            ' The product-list counter is changed before CalculateOutstanding runs, so the
            ' recalculation sees the new total.
            drLoadedGRNDetail("QTYDisregarded") = drLoadedGRNDetail("QTYDisregarded") + iDisregardQTY
            UpdateInventoryForNonTrackableDisregarded(drLoadedGRNDetail("ProductID"), cmbLocation.SelectedValue, False, 0, iDisregardQTY)
            CalculateOutstanding(drLoadedGRNDetail)

        Catch ex As Exception
            ' Errors are not shown here and go to the caller.
            Throw (ex)
        End Try
    End Function
#End Region

#Region " UndoReceiveNonTrackableItem "
    ''' <summary>
    ''' Reverses part of a receipt for the selected product. It is allowed only when this GRN
    ''' already holds a detail row for the purchase-order line.
    ''' </summary>
    Private Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer)
        Dim drPODetailReceived As DataRow()
        Dim drLoadedGRNDetail As DataRow
        Dim iCurrentPQTY As Integer
        Dim iReceiptAdjustID As Integer
        Dim bReceipted As Boolean
        Dim iCurrentQTY As Integer
        Try
            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvGRNProductDetail As DataRowView = cmBinding.Current
            drLoadedGRNDetail = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNProductDetail("ProductID"))(0)
            iReceiptAdjustID = drLoadedGRNDetail("PurchaseOrderDetailID")

            drPODetailReceived = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iReceiptAdjustID)
            If drPODetailReceived.Length = 0 Then
                MessageBox.Show("Cannot Undo Receive items, which are not received in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            ' The most that can be undone is the received quantity less the rejected quantity.
            ' Example: received 10 and rejected 3 allows up to 7. Entering 8 shows a message and
            ' puts 10 in the text box.
            If iUndoReceiveQTY > drLoadedGRNDetail("QTYReceived") - drLoadedGRNDetail("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableUndoReceive.Text = drLoadedGRNDetail("QTYReceived")
                Exit Function
            End If
            If drPODetailReceived.Length = 0 Then
                Dim drNewGRNDetailRow As DataRow
                drNewGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                With drNewGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iReceiptAdjustID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    .Item("QtyReceived") = iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With

                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewGRNDetailRow)

            Else
                'PO Detail row info already in the backend. So we need to update.
                With drPODetailReceived(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iReceiptAdjustID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    ' The undo is subtracted from the received quantity recorded on this GRN's
                    ' detail row.
                    .Item("QtyReceived") = .Item("QtyReceived") - iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If

            bReceipted = True
            ' iCurrentPQTY is the received quantity after the undo. Example with OrderQuantity 10
            ' and QTYDisregarded 0: received 12 and undo 1 gives 11, and 10 - 0 - 11 = -1, so
            ' iCurrentQTY is 0. Received 12 and undo 3 gives 9, and 10 < 12 picks the middle
            ' branch, giving 10 - 0 - 9 = 1. Received 8 and undo 3 gives iCurrentQTY 3.
            iCurrentPQTY = drLoadedGRNDetail("QTYReceived") - iUndoReceiveQTY
            If drLoadedGRNDetail("OrderQuantity") - drLoadedGRNDetail("QTYDisregarded") - iCurrentPQTY <= 0 Then
                iCurrentQTY = 0
            ElseIf drLoadedGRNDetail("OrderQuantity") - -drLoadedGRNDetail("QTYDisregarded") < drLoadedGRNDetail("QTYReceived") Then
                iCurrentQTY = drLoadedGRNDetail("OrderQuantity") - drLoadedGRNDetail("QTYDisregarded") - iCurrentPQTY
            Else
                iCurrentQTY = iUndoReceiveQTY
            End If

            ' The counter is reduced only after iCurrentQTY is worked out, because those branches
            ' read the received quantity from before the undo.
            drLoadedGRNDetail("QTYReceived") = drLoadedGRNDetail("QTYReceived") - iUndoReceiveQTY
            UpdateInventoryForUndoReceive(iUndoReceiveQTY, drLoadedGRNDetail("ProductID"), bReceipted, iCurrentQTY)
            CalculateOutstanding(drLoadedGRNDetail)
            ' Shows the remaining received quantity so the user can see what is still undoable.
            txtNonTrackableUndoReceive.Text = drLoadedGRNDetail("QTYReceived")
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

#Region " UndoRejectNonTrackableItem "
    ''' <summary>
    ''' Reverses part of a rejection for the selected product. It checks the amount twice: once
    ''' against the product-list QTYRejected and once against the QtyRejected on this GRN's detail
    ''' row.
    ''' </summary>
    Private Function UndoRejectNonTrackableItem(ByVal iUndoRejectQTY As Integer)
        Dim drPODetailReceived As DataRow()
        Dim drLoadedGRNDetail As DataRow

        Dim iPurchaseorderDetailID As Integer


        Try
            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvGRNProductDetail As DataRowView = cmBinding.Current
            drLoadedGRNDetail = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNProductDetail("ProductID"))(0)
            iPurchaseorderDetailID = drLoadedGRNDetail("PurchaseOrderDetailID")

            drPODetailReceived = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseorderDetailID)
            If iUndoRejectQTY > drLoadedGRNDetail("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableUndoReject.Text = drLoadedGRNDetail("QTYRejected")
                Exit Function
            End If
            ' Without a GRN detail row there is nothing to undo, so the routine warns and exits
            ' before any counter changes.
            If drPODetailReceived.Length = 0 Then
                Dim drNewGRNDetailRow As DataRow
                drNewGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function

            Else
                'PO Detail row info already in the backend. So we need to update.
                With drPODetailReceived(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseorderDetailID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    If .Item("QtyRejected") Is DBNull.Value Then
                        MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Function
                    ' Example: the product list shows 5 rejected but this GRN row shows 2. An undo
                    ' of 3 passes the first check and stops here.
                    ElseIf .Item("QtyRejected") < iUndoRejectQTY Then
                        MessageBox.Show("Cannot undo reject items, more than rejected in this GRN", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Function
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") - iUndoRejectQTY
                        ' Clearing the rejection reason happens only when the subtraction
                        ' succeeds. An early exit above leaves the row untouched.
                        .Item("RejectionReasonID") = 0
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If

            ' Here CalculateOutstanding runs before the inventory call, which is the reverse of
            ' the other routines. The same undo amount is passed to the helper in two arguments.
            drLoadedGRNDetail("QTYRejected") = drLoadedGRNDetail("QTYRejected") - iUndoRejectQTY
            CalculateOutstanding(drLoadedGRNDetail)
            UpdateInventoryForNonUndoTrackableReject(drLoadedGRNDetail("ProductID"), cmbLocation.SelectedValue, False, iUndoRejectQTY, iUndoRejectQTY)
            ' Shows the remaining rejected quantity after the undo.
            txtNonTrackableUndoReject.Text = drLoadedGRNDetail("QTYRejected")

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

#Region " UndoDisregardNonTrackableItem "
    ''' <summary>
    ''' Reduces the disregarded quantity for the selected product. An entry of 0 returns at once
    ''' with no message.
    ''' </summary>
    Private Function UndoDisregardNonTrackableItem(ByVal iUndoDisregardQTY As Integer)
        Dim drPODetailReceived As DataRow()
        Dim drLoadedGRNDetail As DataRow

        Dim iPurchaseorderDetailID As Integer


        Try
            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvGRNProductDetail As DataRowView = cmBinding.Current
            drLoadedGRNDetail = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNProductDetail("ProductID"))(0)
            iPurchaseorderDetailID = drLoadedGRNDetail("PurchaseOrderDetailID")
            drPODetailReceived = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseorderDetailID)

            If iUndoDisregardQTY = 0 Then
                Exit Function
            ElseIf iUndoDisregardQTY > drLoadedGRNDetail("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableDisregard.Text = drLoadedGRNDetail("QTYDisregarded")
                Exit Function
            ElseIf drPODetailReceived.Length = 0 Then
                Dim drNewGRNDetailRow As DataRow
                drNewGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                With drNewGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseorderDetailID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    .Item("RejectionReasonID") = 0
                    .Item("QtyDisregarded") = iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            Else
                'PO Detail row info already in the backend. So we need to update.
                With drPODetailReceived(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseorderDetailID
                    .Item("ProductID") = drLoadedGRNDetail("ProductID")
                    .Item("SupplierID") = drLoadedGRNDetail("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is DBNull.Value Then
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") - iUndoDisregardQTY
                    Else
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") - iUndoDisregardQTY
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If
            ' The product-list counter is reduced whichever tblGRNDetail branch ran above. The
            ' inventory helper then gets the same amount.
            drLoadedGRNDetail("QTYDisregarded") = drLoadedGRNDetail("QTYDisregarded") - iUndoDisregardQTY
            UpdateInventoryForNonTrackableUndoDisregarded(drLoadedGRNDetail("ProductID"), cmbLocation.SelectedValue, False, 0, iUndoDisregardQTY)
            CalculateOutstanding(drLoadedGRNDetail)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

#Region " CheckDefaultReturnLocation "
    ''' <summary>
    ''' Rejects and returns need a location flagged isDefaultReturn = 1 in the lookup dataset. If
    ''' several are flagged, the first row Select returns is used. Finding one stores its LocationID
    ''' in iDefaultReturnLocationID, enables the four reject and return panels, and returns True.
    ''' </summary>
    Private Function CheckDefaultReturnLocation() As Boolean
        Dim drFoundLoc As DataRow()
        Try
            drFoundLoc = mdsLookUp.Tables("tblLocation").Select("isDefaultReturn = 1")
            If drFoundLoc.Length > 0 Then
                pnlReturn.Enabled = True
                pnlTrackableReject.Enabled = True
                pnlNonTrackableUndoReject.Enabled = True
                pnlTrackableUndoReject.Enabled = True
                iDefaultReturnLocationID = drFoundLoc(0).Item("LocationID")
                Return True
            Else
                ' This branch has no Return, so the Boolean function returns its default, False,
                ' after disabling the panels.
                MessageBox.Show("A Default Return Location is not set." & vbCrLf & "You cannot Reject or Over Receive items.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                pnlReturn.Enabled = False
                pnlTrackableReject.Enabled = False
                pnlNonTrackableUndoReject.Enabled = False
                pnlTrackableUndoReject.Enabled = False

            End If

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

#Region " SaveNonTrackableItem "
    ''' <summary>
    ''' GetChanges collects the rows added, modified or deleted in mdsReceivableProduct since the
    ''' last AcceptChanges. It gives Nothing when there are none.
    ''' </summary>
    Private Function SaveNonTrackableItem()
        Try
            Dim dsChanges As DataSet = mdsReceivableProduct.GetChanges
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " SetTrackableItemQuentities "
    ''' <summary>
    ''' Fills the price and name boxes of the trackable receive panel from the product-list row for
    ''' the selected product.
    ''' </summary>
    Private Function SetTrackableItemQuentities()
        Try
            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvGRNProductDetail As DataRowView = cmBinding.Current
            Dim drLoadedGRNDetail As DataRow

            drLoadedGRNDetail = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNProductDetail("ProductID"))(0)
            ' The format string always shows two decimals and at least one whole digit. Examples:
            ' 12.5 becomes "12.50", 0.5 becomes "0.50" and 1234 becomes "1234.00".
            txtTrackableReceivedProductPrice.Text = Format(drLoadedGRNDetail("ProductPrice"), "######0.#0")
            txtProductCodeReceiveTrackable.Text = drLoadedGRNDetail("ProductName")

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " BindTrackable "
    ''' <summary>
    ''' Binds the two trackable grids for the selected product. dgTrackableInfo shows the tracking
    ''' rows already in Table1 for this line, and dgSelected receives a blank entry row.
    ''' </summary>
    Private Function BindTrackable(ByRef dsProductClassTrackingd As DataSet)
        Try

            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvProductDetail As DataRowView = cmBinding.Current
            Dim Count As Integer
            Dim objTableStyle As DataGridTableStyle
            Dim strfilter As String
            ' The first column of the selected dgProduct row is taken as the PODetailID. It is
            ' placed unquoted in the filter, so it has to be numeric.
            strfilter = "PODetailID = " & drvProductDetail(0)
            ' dv is a form-level field, so the filtered view stays reachable after this method
            ' returns. Turning off delete, edit and new makes the info grid display-only.
            dv = New DataView(mdsReceivableProduct.Tables("Table1"), strfilter, "", DataViewRowState.CurrentRows)
            With dv
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With


            With dgTrackableInfo
                .DataSource = dv
                .TableStyles.Clear()
                objTableStyle = mCommon.AddGridTableStyle("Table1")
                With objTableStyle
                    ' A column style is added for every Table1 column, so this grid shows all
                    ' tracking fields and not only those of the product's class.
                    For Count = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns(Count).Caption, mdsReceivableProduct.Tables("Table1").Columns(Count).ColumnName, 0, HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, False))
                    Next Count
                End With
                .TableStyles.Add(objTableStyle)
                mCommon.GridStyling(dgTrackableInfo, Nothing)
            End With

            ' The entry grid is bound before ShowRelevantFields runs, so the field choice applies
            ' to the freshly bound grid.
            BindTrackableEntryGrid()

            'bind grid with PhysicalSerialNo or tablel type column
            'dgSelected

            ' add 07/11/2006
            'bind according to class type
            ShowRelevantFields(drvProductDetail("ProductClassID"))
            'end

            If dgSelected.VisibleColumnCount = 1 Then
                ' The button appears only when dgSelected ends up with exactly one visible column.
                ' The count is read after both bindings above are done.
                btnNumberSerious.Visible = True
            Else
                btnNumberSerious.Visible = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " BindTrackableEntryGrid "
    ''' <summary>
    ''' Builds a one-row entry grid with the same columns as Table1. The row is kept on a copy of
    ''' the table, so typing in it does not touch mdsReceivableProduct.
    ''' </summary>
    Private Function BindTrackableEntryGrid()
        Try

            Dim drNewTrackbleEntryRow As DataRow = mdsReceivableProduct.Tables("Table1").NewRow
            Dim dtTable As DataTable = mdsReceivableProduct.Tables("Table1").Copy

            Dim objTableStyle As DataGridTableStyle
            Dim drRowToDelete As DataRow

            ' AcceptChanges first makes every copied row Unchanged. Delete then only marks rows
            ' instead of taking Added rows out of the collection during the loop. The second
            ' AcceptChanges then removes the marked rows, leaving the schema empty.
            dtTable.AcceptChanges()
            For Each drRowToDelete In dtTable.Rows
                drRowToDelete.Delete()
            Next
            dtTable.AcceptChanges()

            Dim cmBinding As CurrencyManager = Me.BindingContext(dgProduct.DataSource)
            Dim drvProductDetail As DataRowView = cmBinding.Current
            drNewTrackbleEntryRow = dtTable.NewRow
            ' The entry row carries the current PODetailID, so it passes the view filter below.
            drNewTrackbleEntryRow("PODetailID") = drvProductDetail(0)
            dtTable.Rows.Add(drNewTrackbleEntryRow)

            ' The view is filtered on the same PODetailID. With AllowNew off, the grid cannot grow
            ' past the single entry row.
            Dim dvTrackableInput As New DataView(dtTable, "PODetailID = " & drvProductDetail(0), "", DataViewRowState.CurrentRows)
            Dim drProductClassTrackingFormat As DataRow()

            ' Only the product class's trackable formats become columns. Example: if the class has
            ' format rows with TrackableFormatID 3 and 7, only Table1 columns named "3" and "7"
            ' get styles, each 125 wide.
            drProductClassTrackingFormat = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & drvProductDetail("ProductClassID"))
            'add20070419
            dvTrackableInput.AllowNew = False
            'end
            With dgSelected

                .DataSource = dvTrackableInput
                .TableStyles.Clear()
                objTableStyle = mCommon.AddGridTableStyle("Table1")

                With objTableStyle
                    For iCount As Integer = 0 To dtTable.Columns.Count - 1
                        For iRowCount As Integer = 0 To drProductClassTrackingFormat.Length - 1
                            If CStr(drProductClassTrackingFormat(iRowCount).Item("TrackableFormatID")) = dtTable.Columns(iCount).ColumnName Then
                                .GridColumnStyles.Add(mCommon.AddGridColumnStyle(dtTable.Columns(iCount).Caption, dtTable.Columns(iCount).ColumnName, 125, HorizontalAlignment.Right, False, mCommon.GridColumnType.TextColumn, "#0", Nothing, False))
                            End If
                        Next

                    Next
                End With

                ' Columns without a style are left out of the table style, so dgSelected shows
                ' only the class's formats.
                .TableStyles.Add(objTableStyle)

                mCommon.GridStyling(dgSelected, Nothing)

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region


#End Region

End Class
