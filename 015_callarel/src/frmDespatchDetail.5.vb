' Handles the despatch detail form's user actions: switching its option panels, binding the two
' trackable item grids, searching, despatching selected or scanned items and closing. The two
' grids get the same layout: a "Selected" checkbox in column 0, then one read-only column for each
' trackable format that cSession.ProductClassTrackingList links to the current product class. The
' mouse handlers rely on that column order. A search tries product codes first, then barcodes, and
' finally treats the text as a scanned trackable, despatching non-trackable products one at a
' time. The handlers share the form's datasets and views, mintProductID, and the checkbox values
' that MouseDown saves in bChecked or bUndoChecked for MouseUp to compare.
Option Compare Text

Imports Calritro.View
Imports Calritro.View.Common

Partial Public Class frmDespatchDetail
    Inherits callarel.frmBase



    ''' <summary>
    ''' One handler serves five radio buttons. Changing the selection raises CheckedChanged on both
    ''' the button losing the check and the one gaining it, so one panel is hidden and undocked
    ''' while the other is shown docked to the right. The case labels match on the sender's Name,
    ''' and Option Compare Text makes that match case-insensitive.
    ''' </summary>
    Private Sub optScan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optScan.CheckedChanged, optSelect.CheckedChanged, optTrackableUndoDespatch.CheckedChanged, optTrackableDesregard.CheckedChanged, optTrackableUndoDesregard.CheckedChanged
        Dim lsName As String

        lsName = CType(sender, RadioButton).Name

        Select Case lsName
            Case "optScan"
                If optScan.Checked Then
                    pnlTrackableScan.Visible = True
                    pnlTrackableScan.Dock = DockStyle.Right
                Else
                    pnlTrackableScan.Visible = False
                    pnlTrackableScan.Dock = DockStyle.None

                End If

            Case "optSelect"
                If optSelect.Checked Then
                    pnlTrackableSelect.Visible = True
                    pnlTrackableSelect.Dock = DockStyle.Right
                Else
                    pnlTrackableSelect.Visible = False
                    pnlTrackableSelect.Dock = DockStyle.None

                End If


            Case "optTrackableUndoDespatch"
                If optTrackableUndoDespatch.Checked Then
                    pnlTrackableUndoDespatch.Visible = True
                    pnlTrackableUndoDespatch.Dock = DockStyle.Right
                Else
                    pnlTrackableUndoDespatch.Visible = False
                    pnlTrackableUndoDespatch.Dock = DockStyle.None
                End If

            Case "optTrackableDesregard"
                If optTrackableDesregard.Checked Then
                    pnlTrackableDesregard.Visible = True
                    pnlTrackableDesregard.Dock = DockStyle.Right
                Else
                    pnlTrackableDesregard.Visible = False
                    pnlTrackableDesregard.Dock = DockStyle.None
                End If

            Case "optTrackableUndoDesregard"
                If optTrackableUndoDesregard.Checked Then
                    pnlTrackableUndoDesregard.Visible = True
                    pnlTrackableUndoDesregard.Dock = DockStyle.Right
                Else
                    pnlTrackableUndoDesregard.Visible = False
                    pnlTrackableUndoDesregard.Dock = DockStyle.None
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Sets up dgUndoDespatchTrackable over tblStockTransferItem. It shows a checkbox column and
    ''' one read-only column per trackable format of the current product class. Errors are reported
    ''' in a message box and not rethrown.
    ''' </summary>
    Private Function BindUndoDespatchStockTransferItems()
        Dim dgTableStyle As New DataGridTableStyle
        Dim dcChecked, dcSelected As DataColumn
        Dim dsProductClass As DataSet
        Dim boolCol As Object
        Dim DgCol(), col() As DataGridTextBoxColumn
        Dim intcount, i As Integer
        Dim drBoolWise() As DataRow
        Dim drFormat As DataRow
        Dim readOnlyColumn As DataGridTextBoxColumn


        ' The existence check lets this run more than once: adding a second column called
        ' "Selected" to the same table would throw.
        If mdsDespatch.Tables("tblStockTransferItem").Columns("Selected") Is Nothing Then
            dcSelected = New DataColumn("Selected", Type.GetType("System.Boolean"))
            ' Rows added after this start unchecked. The checkbox state only lives in this column,
            ' which the mouse handlers change.
            dcSelected.DefaultValue = 0
            mdsDespatch.Tables("tblStockTransferItem").Columns.Add(dcSelected)

        End If

        mdvUndoDespatchableProdutcs = mdsDespatch.Tables("tblStockTransferItem").DefaultView
        ' AllowNew is False so the grid shows no blank append row that could be checked.
        mdvUndoDespatchableProdutcs.AllowNew = False

        Try
            Call GridStyling(Me.dgUndoDespatchTrackable, "Products", dgTableStyle, "tblStockTransferItem")

            intcount = mdsTrackableItems.Tables("tblTrackableFormat").Rows.Count
            i = 0

            boolCol = New DataGridBoolColumn
            With boolCol
                .HeaderText = "Selected"
                .MappingName = "Selected"
                .AllowNull = False
                ' With AllowNull False the checkbox has only two states, checked and unchecked.
                .NullValue = System.Convert.DBNull
                .Width = 70
                .Alignment = HorizontalAlignment.Center

            End With

            i = 0
            dsProductClass = cSession.ProductClassTrackingList

            For Each dr As DataRow In mdsTrackableItems.Tables("tblTrackableFormat").Rows
                ' The filter is built from the two IDs. For example, format 3 and product class 7
                ' give "TrackableFormatID=3 and ProductClassID= 7". A format gets a column only
                ' when this returns at least one row.
                drBoolWise = dsProductClass.Tables(0).Select("TrackableFormatID=" & CStr(dr("TrackableFormatID")) & " and ProductClassID= " & mintProductClassID.ToString)

                If drBoolWise.Length > 0 Then
                    ' The array grows by one slot per matching format, and i counts the matches so
                    ' far. Format 3 matching first fills col(0) and maps to the "Format3" column
                    ' of the bound table.
                    ReDim Preserve col(i)
                    col(i) = New DataGridTextBoxColumn
                    With col(i)
                        .HeaderText = dr("Name")
                        .MappingName = "Format" & CStr(dr("TrackableFormatID"))
                        .Width = 120
                        .ReadOnly = True
                    End With
                    i = i + 1

                End If

            Next

            ' The checkbox column is added first so that it is column 0. Both MouseUp handlers
            ' read and toggle cell (row, 0).
            dgTableStyle.GridColumnStyles.Clear()
            dgTableStyle.GridColumnStyles.Add(boolCol)

            ' col is only allocated when at least one format applies to the product class. With
            ' none, only the checkbox column is shown.
            If Not col Is Nothing Then
                For Each readOnlyColumn In col
                    dgTableStyle.GridColumnStyles.Add(readOnlyColumn)

                Next
            End If

            ' The old styles are removed first, so a rebind replaces the layout and does not add a
            ' second style for the same table.
            dgUndoDespatchTrackable.TableStyles.Clear()
            dgUndoDespatchTrackable.TableStyles.Add(dgTableStyle)
            mdvUndoDespatchableProdutcs = mdsDespatch.Tables("tblStockTransferItem").DefaultView
            dgUndoDespatchTrackable.DataSource = mdvUndoDespatchableProdutcs

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Function


    ''' <summary>
    ''' Sets up dgTrackableItemSelect over tblTrackableItem in the same way as the undo grid. Rows
    ''' ticked here are what btnDespatchSelectedItems_Click despatches.
    ''' </summary>
    Private Function BindAvailableTrackableItems()
        Dim dgTableStyle As New DataGridTableStyle
        Dim dcChecked, dcSelected As DataColumn
        Dim dsProductClass As DataSet
        Dim boolCol As Object
        Dim DgCol(), col() As DataGridTextBoxColumn
        Dim intcount, i As Integer
        Dim drBoolWise() As DataRow
        Dim drFormat As DataRow
        Dim readOnlyColumn As DataGridTextBoxColumn


        ' As above, the column is only added once, so this method can be called again without the
        ' add throwing.
        If mdsTrackableItems.Tables("tblTrackableItem").Columns("Selected") Is Nothing Then
            dcSelected = New DataColumn("Selected", Type.GetType("System.Boolean"))
            dcSelected.DefaultValue = 0
            mdsTrackableItems.Tables("tblTrackableItem").Columns.Add(dcSelected)

        End If

        mdvAvailableTrackableItems = mdsTrackableItems.Tables("tblTrackableItem").DefaultView
        mdvAvailableTrackableItems.AllowNew = False

        Try
            Call GridStyling(Me.dgTrackableItemSelect, "Products", dgTableStyle, "tblTrackableItem")

            intcount = mdsTrackableItems.Tables("tblTrackableFormat").Rows.Count
            i = 0

            boolCol = New DataGridBoolColumn
            With boolCol
                .HeaderText = "Selected"
                .MappingName = "Selected"
                .AllowNull = False
                .NullValue = System.Convert.DBNull
                .Width = 70
                .Alignment = HorizontalAlignment.Center

            End With

            i = 0
            dsProductClass = cSession.ProductClassTrackingList

            For Each dr As DataRow In mdsTrackableItems.Tables("tblTrackableFormat").Rows
                ' Same format filter as the undo grid, so both grids show the same format columns
                ' for a product class.
                drBoolWise = dsProductClass.Tables(0).Select("TrackableFormatID=" & CStr(dr("TrackableFormatID")) & " and ProductClassID= " & mintProductClassID.ToString)

                If drBoolWise.Length > 0 Then
                    ReDim Preserve col(i)
                    col(i) = New DataGridTextBoxColumn
                    With col(i)
                        .HeaderText = dr("Name")
                        .MappingName = "Format" & CStr(dr("TrackableFormatID"))
                        .Width = 120
                        .ReadOnly = True
                    End With
                    i = i + 1

                End If

            Next

            dgTableStyle.GridColumnStyles.Clear()
            dgTableStyle.GridColumnStyles.Add(boolCol)

            If Not col Is Nothing Then
                For Each readOnlyColumn In col
                    dgTableStyle.GridColumnStyles.Add(readOnlyColumn)

                Next
            End If

            dgTrackableItemSelect.TableStyles.Clear()
            dgTrackableItemSelect.TableStyles.Add(dgTableStyle)
            mdvAvailableTrackableItems = mdsTrackableItems.Tables("tblTrackableItem").DefaultView
            dgTrackableItemSelect.DataSource = mdvAvailableTrackableItems

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Function

    ''' <summary>
    ''' Only the undo flag is acted on here. It limits the undo view to the current product; for
    ''' example, product 42 gives "ProductId=42". The filter is cleared before the new one is set.
    ''' </summary>
    Private Sub RefreshViews(Optional ByVal bScannedItems As Boolean = False, Optional ByVal bAvailableItems As Boolean = False, Optional ByVal bUndoDespatchItems As Boolean = False)
        If bUndoDespatchItems Then
            mdvUndoDespatchableProdutcs.RowFilter = ""
            mdvUndoDespatchableProdutcs.RowFilter = "ProductId=" & mintProductID.ToString

        End If

    End Sub

    ''' <summary>
    ''' Despatches the trackable items ticked in the available grid. The order is: check that
    ''' something is ticked, check the outstanding quantity, despatch, refresh the product if its
    ''' line is now complete, then move on to the next outstanding product.
    ''' </summary>
    Private Sub btnDespatchSelectedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatchSelectedItems.Click
        Dim drSelected() As DataRow
        Dim iQty As Integer

        ' Concatenating the Boolean gives the filter text "Selected=True", so only ticked rows
        ' come back.
        drSelected = mdsTrackableItems.Tables("tblTrackableItem").Select("Selected=" & True)
        iQty = drSelected.Length

        If drSelected.Length = 0 Then
            mCommon.MsgBox("Please select items to despatch.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub

        End If

        ' OutstandingExceeded shows its own message, so this just stops when it returns True.
        If OutstandingExceeded(mintProductID, drSelected.Length) Then
            Exit Sub

        End If

        Call DespatchSelectedTrackable(drSelected)

        ' Checked after despatching, because the despatch is what can bring QuantityOutstanding
        ' down to 0.
        If LineFullyDispatched(mintProductID) Then
            SelectProduct()

        End If

        SelectNextOutstandingProduct()

    End Sub

    ''' <summary>
    ''' Searches in three stages, and each later stage runs only when the earlier one found nothing.
    ''' It matches a product code prefix in the displayed view, then a barcode prefix in
    ''' dtProductBarcode, and otherwise treats the text as a scanned trackable. Both sides are
    ''' upper-cased, so the prefix match ignores case.
    ''' </summary>
    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click
        Dim iFocused, iProductID As Integer
        Dim bSelected As Boolean
        Dim sValue As String

        Try
            bSelected = False
            Dim bSelectedBarcode As Boolean = False

            'quit if nothing to search
            If txtSearchCode.Text.Trim.Length = 0 Then Exit Sub

            'search product codes first
            iFocused = 0
            ' iFocused counts rows of the view, so it matches the grid row index.
            For Each dr As DataRowView In mdvDespathebaleProducts
                sValue = UCase(dr("ProductCode").ToString)

                If sValue.StartsWith(UCase(Trim(txtSearchCode.Text))) Then
                    ' Selecting the matching row and making it current lets SelectProduct act on
                    ' that product.
                    dgProduct.Select(iFocused)
                    dgProduct.CurrentRowIndex = iFocused
                    Call SelectProduct()

                    'if not trackable, then default quantity to one and despatch.
                    If Not dr("bTrackable") Then
                        ' Non-trackable products are despatched immediately with a quantity of 1,
                        ' so each scan of the code counts one unit.
                        txtQuantity.Text = 1
                        btnNonTrackableDespatch_Click(Nothing, Nothing)
                        SelectNextOutstandingProduct()

                    End If

                    bSelected = True
                    Exit For

                Else
                    ' Rows checked before the match are unselected, which clears any highlight
                    ' left from an earlier search.
                    dgProduct.UnSelect(iFocused)

                End If

                iFocused = iFocused + 1

            Next

            If bSelected = False Then
                'search for products based on barcode
                For Each dr As DataRow In dtProductBarcode.Rows
                    sValue = UCase(dr("Barcode").ToString)

                    If sValue.StartsWith(UCase(Trim(txtSearchCode.Text))) Then
                        ' The first barcode with a matching prefix wins. If none matches,
                        ' iProductID stays 0, so the loop below matches only a product whose ID is
                        ' 0.
                        iProductID = dr("ProductID")
                        Exit For

                    End If

                Next

                iFocused = 0
                For Each dr As DataRowView In mdvDespathebaleProducts
                    If iProductID = dr("ProductID") Then
                        dgProduct.Select(iFocused)
                        dgProduct.CurrentRowIndex = iFocused
                        Call SelectProduct()

                        'if not trackable, then default quantity to one and despatch.
                        If Not dr("bTrackable") Then
                            txtQuantity.Text = 1
                            btnNonTrackableDespatch_Click(Nothing, Nothing)
                            SelectNextOutstandingProduct()

                        End If

                        bSelectedBarcode = True

                        Exit For
                    Else
                        dgProduct.UnSelect(iFocused)

                    End If

                    iFocused = iFocused + 1
                Next

                If bSelectedBarcode = False Then
                    ' The search text goes through the same path as the scan box. Both boxes are
                    ' then cleared and focus returns to the search box for the next scan.
                    txtScanTrackable.Text = txtSearchCode.Text.Trim

                    Call btnDespatchScannedItem_Click(Nothing, Nothing)
                    SelectNextOutstandingProduct()

                    txtScanTrackable.Text = ""
                    txtSearchCode.Text = ""
                    txtSearchCode.Focus()

                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub

    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        txtSearchCode.Text = ""
        mdvDespathebaleProducts.RowFilter = ""

    End Sub

    ''' <summary>
    ''' Adds up QuantityDespatched over all product rows; for example, rows of 2 and 3 give 5. The
    ''' total is passed to the owner form when that owner is a frmDespatch, and the form then
    ''' closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim i As Integer

        Try
            If Not mdsDespathcableProducts Is Nothing Then
                If Not mdsDespathcableProducts.Tables("Products") Is Nothing AndAlso mdsDespathcableProducts.Tables("Products").Rows.Count > 0 Then
                    'item was despatched
                    For Each dr As DataRow In mdsDespathcableProducts.Tables("Products").Rows
                        ' i starts at 0, the default for Integer, so with no product rows the
                        ' owner receives 0.
                        i = i + dr("QuantityDespatched")
                    Next
                End If
            End If

            If TypeOf SalestarOwner Is frmDespatch Then
                CType(SalestarOwner, frmDespatch).DispatchedQuantity = i
            End If

            Me.Close()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Acts only on Enter. It needs a selected product (mintProductID greater than 0) and non-blank
    ''' scan text before handing off to the scanned-item despatch.
    ''' </summary>
    Private Sub txtScanTrackable_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanTrackable.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                If mintProductID <= 0 Then
                    mCommon.MsgBox("Please select the product.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                ElseIf Trim(txtScanTrackable.Text) = "" Then
                    mCommon.MsgBox("Please enter the trackable information.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                End If

                'despatch item
                Call btnDespatchScannedItem_Click(Nothing, Nothing)

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Returns True and warns when the selected quantity is more than the product's
    ''' QuantityOutstanding. For example, 2 outstanding and 3 selected gives True. Otherwise it
    ''' reaches the end and returns the Boolean default, False. It expects at least one row for
    ''' ProductID in the first table.
    ''' </summary>
    Private Function OutstandingExceeded(ByVal ProductID As Integer, ByVal QtySelected As Integer) As Boolean
        Dim dr() As DataRow
        Dim ans As String
        dr = mdsDespathcableProducts.Tables(0).Select("ProductID=" & ProductID)

        ' Only the first matching row is checked.
        If dr(0).Item("QuantityOutstanding") < QtySelected Then
            MessageBox.Show("Only " & CStr(dr(0).Item("QuantityOutstanding")) & " item/s outstanding." & Chr(13) & Chr(10) & _
                                      "Please change the quantity to despatch.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True

        End If

    End Function

    ''' <summary>
    ''' Returns True only when outstanding is exactly 0, and otherwise the default False. Like
    ''' OutstandingExceeded, it expects a row for ProductID to exist.
    ''' </summary>
    Private Function LineFullyDispatched(ByVal ProductID As Integer) As Boolean
        Dim dr() As DataRow

        dr = mdsDespathcableProducts.Tables(0).Select("ProductID=" & ProductID)

        If dr(0).Item("QuantityOutstanding") = 0 Then
            Return True

        End If
    End Function

    Private Sub chkOutstandingOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutstandingOnly.CheckedChanged
        If chkOutstandingOnly.Checked Then
            ' With the filter on, rows with nothing outstanding disappear. The current row can
            ' then point at a different product, so SelectProduct runs afterwards.
            mdvDespathebaleProducts.RowFilter = "QuantityOutstanding >0"
        Else
            mdvDespathebaleProducts.RowFilter = ""
        End If

        SelectProduct()
    End Sub

    Private Sub dgUndoDespatchTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgUndoDespatchTrackable.Click

    End Sub

    ''' <summary>
    ''' Saves the checkbox value before the click. MouseUp uses it to tell whether the bool column
    ''' already toggled the cell itself. HitTest gives a negative row for clicks outside the rows,
    ''' and those are skipped.
    ''' </summary>
    Private Sub dgUndoDespatchTrackable_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgUndoDespatchTrackable.MouseDown
        Dim myHitTestInfo As DataGrid.HitTestInfo = dgUndoDespatchTrackable.HitTest(e.X, e.Y)

        If myHitTestInfo.Row >= 0 Then
            bUndoChecked = dgUndoDespatchTrackable(myHitTestInfo.Row, 0)

        End If

    End Sub

    ''' <summary>
    ''' Toggles the checkbox for any click on a cell. In column 0 it toggles only if the value is
    ''' unchanged since MouseDown, which avoids undoing a toggle the grid already made. A click in
    ''' any other column toggles that row's checkbox directly.
    ''' </summary>
    Private Sub dgUndoDespatchTrackable_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgUndoDespatchTrackable.MouseUp
        Dim myHitTestInfo As DataGrid.HitTestInfo = dgUndoDespatchTrackable.HitTest(e.X, e.Y)

        FullRowSelect(dgUndoDespatchTrackable, e)

        If myHitTestInfo.Type = DataGrid.HitTestType.Cell AndAlso myHitTestInfo.Column >= 0 Then
            If myHitTestInfo.Column = 0 Then
                If bUndoChecked = CBool(dgUndoDespatchTrackable(myHitTestInfo.Row, 0)) Then
                    dgUndoDespatchTrackable(myHitTestInfo.Row, 0) = Not CBool(dgUndoDespatchTrackable(myHitTestInfo.Row, 0))

                End If
            Else
                dgUndoDespatchTrackable(myHitTestInfo.Row, 0) = Not CBool(dgUndoDespatchTrackable(myHitTestInfo.Row, 0))

            End If

        End If

    End Sub

    Private Sub dgUndoDespatchTrackable_Navigate(ByVal sender As System.Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgUndoDespatchTrackable.Navigate

    End Sub

    ''' <summary>
    ''' Same value capture as the undo grid's MouseDown, but stored in bChecked for the available
    ''' items grid.
    ''' </summary>
    Private Sub dgTrackableItemSelect_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableItemSelect.MouseDown
        Dim myHitTestInfo As DataGrid.HitTestInfo = dgTrackableItemSelect.HitTest(e.X, e.Y)

        If myHitTestInfo.Row >= 0 Then
            bChecked = dgTrackableItemSelect(myHitTestInfo.Row, 0)

        End If

    End Sub

    ''' <summary>
    ''' Same toggle rules as the undo grid: column 0 is toggled only if the grid left it unchanged,
    ''' and any other cell toggles the row's checkbox.
    ''' </summary>
    Private Sub dgTrackableItemSelect_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableItemSelect.MouseUp
        Dim myHitTestInfo As DataGrid.HitTestInfo = dgTrackableItemSelect.HitTest(e.X, e.Y)

        FullRowSelect(dgTrackableItemSelect, e)

        If myHitTestInfo.Type = DataGrid.HitTestType.Cell AndAlso myHitTestInfo.Column >= 0 Then
            If myHitTestInfo.Column = 0 Then
                If bChecked = dgTrackableItemSelect(myHitTestInfo.Row, 0) Then
                    dgTrackableItemSelect(myHitTestInfo.Row, 0) = Not CBool(dgTrackableItemSelect(myHitTestInfo.Row, 0))
                End If
            Else
                dgTrackableItemSelect(myHitTestInfo.Row, 0) = Not CBool(dgTrackableItemSelect(myHitTestInfo.Row, 0))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter with blank text clears the product filter. Any other text runs the three-stage search
    ''' in btnApplyFilter_Click.
    ''' </summary>
    Private Sub txtSearchCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchCode.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Trim(txtSearchCode.Text) = "" Then
                txtSearchCode.Text = ""
                btnClearFilter_Click(Nothing, Nothing)

            Else
                btnApplyFilter_Click(Nothing, Nothing)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Moves the product selection up one row, staying on the first row. Exceptions are ignored,
    ''' and the Finally block always selects whichever row is then current.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            dgProduct.UnSelect(dgProduct.CurrentRowIndex)

            If dgProduct.CurrentRowIndex > 0 Then
                dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex - 1

            End If

        Catch ex As Exception
        Finally
            dgProduct.Select(dgProduct.CurrentRowIndex)

        End Try

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            dgProduct.UnSelect(dgProduct.CurrentRowIndex)

            ' The move is bounded by the row count of the view's underlying table, so the index
            ' stops one below that count.
            If mdvDespathebaleProducts.Table.Rows.Count > dgProduct.CurrentRowIndex + 1 Then
                dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex + 1
            End If


        Catch ex As Exception
        Finally
            dgProduct.Select(dgProduct.CurrentRowIndex)

        End Try

    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when no row is current, and then nothing is opened.
    ''' </summary>
    Private Sub btnChangeSupplierCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeSupplierCode.Click
        Try
            If dgProduct.CurrentRowIndex >= 0 Then AddSupplierProductDetails()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub

End Class
