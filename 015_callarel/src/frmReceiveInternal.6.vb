' Handles the receive screen's per-line actions for an internal goods receipt. It records and
' undoes rejections of non-trackable stock, and validates and bulk-receives trackable items. It
' moves the product grid and refreshes the price and location controls. Everything works on the
' shared dataset mdsReceivableProduct: the current row of dgProduct picks the product, and
' dgSelected holds the trackable numbers being entered. Grid moves call dgProduct_MouseUp directly
' so that dependent controls refresh as if the row had been clicked. With Option Compare Text,
' string comparisons in this file ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form


#Region " Variable Definition "

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Records a rejection of iRejectedQTY units for the product on the current dgProduct row. The
    ''' quantity is checked against the tblProductList row and then the matching tblGRNDetail row.
    ''' Only after every check passes are both rows and the inventory updated. With no As clause the
    ''' function returns Nothing as an Object, and callers get no success flag.
    ''' </summary>
    Private Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer)
        Try
            Dim cmNonTrackable As CurrencyManager
            Dim drvProduct As DataRowView

            cmNonTrackable = Me.BindingContext.Item(dgProduct.DataSource)
            drvProduct = cmNonTrackable.Current

            Dim drChildRow As DataRow
            Dim iRejectedChildQty As Integer
            ' Takes the first tblProductList row for the current ProductID. An empty result throws
            ' here and is rethrown to the caller.
            drChildRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProduct("ProductID"))(0)

            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drChildRow("DespatchDetailID")
            Dim drAryDetailRow() As DataRow
            ' The GRN detail row is matched by DespatchDetailID, not ProductID, so the rejection
            ' is tied to this despatch line.
            drAryDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            ' Update the child table

            If drChildRow("QTYRejected") Is DBNull.Value Then
                iRejectedChildQty = 0
            Else
                iRejectedChildQty = drChildRow("QTYRejected")
            End If
            ' Example: QTYReceived 10 with 3 already rejected. A request of 11 fails here, and a
            ' request of 8 passes here but fails the next check because 8 + 3 exceeds 10. A
            ' request of 7 passes both.
            If iRejectedQTY > drChildRow("QTYReceived") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                txtNonTrackableRejectQTY.Text = 0
                Exit Function
            End If

            ' The running total of rejections may never exceed the quantity received on this line.
            If drChildRow("QTYReceived") < iRejectedQTY + iRejectedChildQty Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                txtNonTrackableRejectQTY.Text = 0
                Exit Function
            End If

            Dim iReceivedItemsOutstanding
            ' Units still open to rejection. For example, received 5 and already rejected 5 gives
            ' 0, so the request is refused below.
            iReceivedItemsOutstanding = drChildRow("QTYReceived") - iRejectedChildQty

            If iReceivedItemsOutstanding <= 0 Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' On this path the textbox is reset to the outstanding quantity, not to zero as in
                ' the two checks above.
                txtNonTrackableRejectQTY.Text = drChildRow("QTYOutstanding")
                Exit Function
            End If

            ' A rejection needs an existing GRN detail row for this despatch line, meaning the
            ' goods were received in this GRN.
            If drAryDetailRow.Length = 0 Then
                MessageBox.Show("You cannot reject items, which are not received in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            Else
                Dim iReceivedQTY As Integer
                ' A second limit that uses the GRN detail's own received quantity, which may
                ' differ from the product list row.
                iReceivedQTY = drAryDetailRow(0).Item("QtyReceived")
                If iReceivedQTY < iRejectedQTY Then
                    MessageBox.Show("Cannot reject more than received quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If

            ' Stamps the detail row with this GRN, the product, supplier and employee. It adds to
            ' QtyRejected, starting from the request when the field is null, and clears the reason
            ' and note.
            With drAryDetailRow(0)
                .Item("GRNID") = iGRNID
                .Item("DespatchDetailID") = iDespatchDetailID
                .Item("ProductID") = drChildRow("ProductID")
                .Item("SupplierID") = drChildRow("SupplierID")
                If .Item("QtyRejected") Is DBNull.Value Then
                    .Item("QtyRejected") = iRejectedQTY
                Else
                    .Item("QtyRejected") += iRejectedQTY
                End If
                .Item("RejectionReasonID") = 0
                .Item("Note") = ""
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            ' Keeps the product list's rejected total in step with the GRN detail. For example, 3
            ' earlier plus 7 now gives 10.
            drChildRow("QTYRejected") = iRejectedChildQty + iRejectedQTY

            ' Stock is adjusted at the location in cmbLocation before outstanding quantities are
            ' recalculated from the updated child row.
            Call UpdateInventoryForNonTrackableReject(drChildRow("ProductID"), cmbLocation.SelectedValue, False, 0, iRejectedQTY)
            Call CalculateOutstanding(drChildRow)
        Catch oException As Exception
            Throw oException
        End Try
    End Function

    ''' <summary>
    ''' Reverses part or all of an earlier rejection for the current product row. It reduces
    ''' QtyRejected on both the tblGRNDetail row and the product list row, recalculates outstanding,
    ''' and adjusts inventory.
    ''' </summary>
    Private Function UndoRejectNonTrackableItem(ByVal iUndoRejectQTY As Integer)
        Try
            Dim drChildRow As DataRow
            ' Goes straight to the underlying DataRow of the grid's current item, so edits land in
            ' the bound table.
            drChildRow = CType(Me.BindingContext.Item(dgProduct.DataSource).Current, DataRowView).Row

            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drChildRow("DespatchDetailID")
            Dim drAryDetailRow() As DataRow
            drAryDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            ' Update the child table

            If iUndoRejectQTY > drChildRow("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                txtNonTrackableUndoReject.Text = drChildRow("QTYRejected")
                Exit Function
            End If

            If drAryDetailRow.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow()
                MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
            ' From here on the key fields are written before the quantity checks, so they are set
            ' even when the undo is refused below.
            Dim dr As DataRow
            dr = drAryDetailRow(0)
            With dr
                .Item("GRNID") = iGRNID
                .Item("DespatchDetailID") = iDespatchDetailID
                .Item("ProductID") = drChildRow("ProductID")
                .Item("SupplierID") = drChildRow("SupplierID")
                If .Item("QtyRejected") Is DBNull.Value Then
                    MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                Else
                    ' Second limit, from the GRN detail's own rejected count. For example, 4
                    ' rejected allows an undo of up to 4, leaving 0.
                    If .Item("QtyRejected") < iUndoRejectQTY Then
                        MessageBox.Show("Cannot undo reject items, more than rejected in this GRN", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Function
                    End If
                    .Item("QtyRejected") -= iUndoRejectQTY
                End If
                .Item("RejectionReasonID") = 0
                .Item("Note") = ""
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            drChildRow("QTYRejected") -= iUndoRejectQTY

            ' Unlike the reject path, outstanding is recalculated before the inventory call here.
            Call CalculateOutstanding(drChildRow)
            Call UpdateInventoryForNonUndoTrackableReject(drChildRow("ProductID"), cmbLocation.SelectedValue, False, iUndoRejectQTY, iUndoRejectQTY)
            ' Shows what is still rejected after the undo, such as 4 - 3 = 1.
            txtNonTrackableUndoReject.Text = drChildRow("QTYRejected")

        Catch oException As Exception
            Throw oException
        End Try
    End Function

    ''' <summary>
    ''' Moves the product grid to the first row, in dvData view order, that still has a positive
    ''' QTYOutStanding. It then selects that product and refreshes the dependent controls. If no row
    ''' qualifies, the grid is left as it was.
    ''' </summary>
    Private Function SetFirstOutstandingLine()
        Try
            Dim i As Integer
            For i = 0 To dvData.Count - 1
                If dvData.Item(i).Item("QTYOutStanding") > 0 Then
                    dgProduct.CurrentRowIndex = i
                    Call SelectProduct()
                    ' Calls the click handler directly with no sender or args. This reuses its
                    ' refresh logic for the newly selected row.
                    dgProduct_MouseUp(Nothing, Nothing)
                    Exit For
                End If
            Next
        Catch oException As Exception

            Throw oException
        End Try
    End Function

    ''' <summary>
    ''' Steps the product grid down one row and refreshes as if the user had clicked it. Errors are
    ''' shown to the user rather than thrown.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            ' -1 means the grid has no current row.
            If dgProduct.CurrentRowIndex = -1 Then
                Exit Sub
            End If

            Dim iCurrentIndex As Integer
            iCurrentIndex = dgProduct.CurrentRowIndex

            ' Stops at the last row of dvData, so the index never goes past Count - 1.
            If iCurrentIndex = dvData.Count - 1 Then
                Exit Sub
            End If

            dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex + 1
            dgProduct_MouseUp(Nothing, Nothing)

        Catch oException As Exception
            MessageBox.Show(oException.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Steps the product grid up one row. The &lt;= 0 test covers both the first row and no current
    ''' row.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try

            If dgProduct.CurrentRowIndex <= 0 Then
                Exit Sub
            End If

            dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex - 1
            dgProduct_MouseUp(Nothing, Nothing)

        Catch oException As Exception
            MessageBox.Show(oException.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sets the price textbox and location combo for the current product, using the trackable or
    ''' non-trackable pair as bTrackable dictates. If the product already has a GRN detail row, the
    ''' saved location and price are shown and the controls are locked. They stay editable while no
    ''' price has been saved.
    ''' </summary>
    Private Function Editprice()
        Dim cmBind As CurrencyManager = Me.BindingContext.Item(dgProduct.DataSource)
        Dim drProduct As DataRowView
        Dim adrProduct() As DataRow
        drProduct = cmBind.Current
        ' Matches GRN detail by ProductID only and uses the first match when there are several.
        adrProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drProduct("ProductID"))
        If adrProduct.Length <> 0 Then
            If drProduct("bTrackable") Then
                ' Trackable ( If it is already recived must disable the textbox)
                txtTrackableReceivedProductPrice.Enabled = False
                cmbTrackableLocation.Enabled = False
                If Not adrProduct(0)("StoreLocationID") Is DBNull.Value Then
                    Dim iPriceLocationID As Integer = CType(adrProduct(0)("StoreLocationID"), Integer)
                    cmbTrackableLocation.SelectedValue = iPriceLocationID
                End If
                If Not adrProduct(0)("ProductPrice") Is DBNull.Value Then
                    txtTrackableReceivedProductPrice.Text = Format(adrProduct(0)("ProductPrice"), "#####0.#0")
                Else
                    txtTrackableReceivedProductPrice.Enabled = True
                    cmbTrackableLocation.Enabled = True
                End If
            Else
                ' Non Trackable
                txtNonTrackableReceivedProductPrice.Enabled = False
                cmbLocation.Enabled = False
                If Not adrProduct(0)("StoreLocationID") Is DBNull.Value Then
                    Dim iPriceLocationID As Integer = CType(adrProduct(0)("StoreLocationID"), Integer)
                    cmbLocation.SelectedValue = iPriceLocationID
                End If
                If Not adrProduct(0)("ProductPrice") Is DBNull.Value Then
                    txtNonTrackableReceivedProductPrice.Text = Format(adrProduct(0)("ProductPrice"), "#####0.#0")
                Else
                    txtNonTrackableReceivedProductPrice.Enabled = True
                    cmbLocation.Enabled = True
                End If
            End If
        Else
            If drProduct("bTrackable") Then
                ' If trackable item not yet received must enable the textbox
                txtTrackableReceivedProductPrice.Enabled = True
                cmbTrackableLocation.Enabled = True
            Else
                txtNonTrackableReceivedProductPrice.Enabled = True
                cmbLocation.Enabled = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Scans the selected trackable items in the view and finds those whose tblTrackableItem row
    ''' belongs to a site other than the logged-in one. The user is asked once whether to drop such
    ''' items. Yes clears Selected on each such item and returns True. No returns False at the first
    ''' such item.
    ''' </summary>
    Private Function CheckDespatchedItems(ByRef dvSelectedItemsToReject As DataView) As Boolean
        Dim i As Integer
        Dim oResult As DialogResult
        Try


            For Each dvItem As DataRowView In dvSelectedItemsToReject
                ' Rows without a TrackableItemID and unselected rows are skipped. So are items
                ' with no tblTrackableItem row, via the Continue For below.
                If Not dvItem("TrackableItemID") Is DBNull.Value Then
                    If dvItem("Selected") Then
                        Dim dr() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID = " & dvItem("TrackableItemID"))
                        If dr.Length = 0 Then
                            Continue For
                        End If
                        If dr(0)("SiteID") <> cSession.LogedInSiteID Then
                            i += 1
                            If i <> 0 Then
                                ' oResult starts as DialogResult.None, so the question is shown
                                ' only for the first foreign-site item. Later ones reuse that
                                ' answer.
                                If oResult = Windows.Forms.DialogResult.None Then
                                    oResult = MessageBox.Show("One or more item(s) you have selected belong to another site." & vbCrLf & "Do you want to remove them from the selection and continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                End If
                                Select Case oResult
                                    Case Windows.Forms.DialogResult.Yes
                                        Dim drCheckedDespatchedItems As DataRow
                                        ' Clears the flag on the view's underlying table row found
                                        ' by TrackableItemID, not through the DataRowView being
                                        ' enumerated.
                                        drCheckedDespatchedItems = dvSelectedItemsToReject.Table.Select("TrackableItemID = " & dvItem("TrackableItemID"))(0)
                                        drCheckedDespatchedItems("Selected") = 0
                                    Case Windows.Forms.DialogResult.No
                                        Return False
                                End Select
                            End If
                        End If
                    End If
                End If
            Next
            Return True
        Catch oException As Exception
            Throw oException
        End Try
    End Function
    ''' <summary>
    ''' Validates the trackable numbers in the current dgSelected row for the current product. Each
    ''' column of the Table1 style is a trackable format whose MappingName is the TrackableFormatID.
    ''' Every column must be filled, match its format's type and length rules, appear in the
    ''' despatch list, and not already be received. On an exception the error is written to the
    ''' console and the function falls through to return False.
    ''' </summary>
    Private Function ValidateTrackableNumber() As Boolean

        Dim cmProduct As CurrencyManager
        Dim drMaster As DataRowView
        Dim drChild As DataRowView
        Try
            cmProduct = Me.BindingContext.Item(dgSelected.DataSource)
            drChild = cmProduct.Current
            Dim cmdProduct As CurrencyManager
            cmdProduct = Me.BindingContext.Item(dgProduct.DataSource)
            drMaster = cmdProduct.Current
            Dim gts As DataGridTableStyle
            gts = dgSelected.TableStyles("Table1")

            For Each dgColumnStyle As DataGridColumnStyle In gts.GridColumnStyles
                ' An empty format value fails validation without a message.
                If drChild.Item(dgColumnStyle.MappingName) Is DBNull.Value Then
                    Return False
                Else
                    Dim drFormatRow As DataRow
                    ' Rows.Find uses the format table's primary key with the column's MappingName,
                    ' so the mapping name must be a valid key value.
                    drFormatRow = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(dgColumnStyle.MappingName)
                    Dim dtDespatchDetails As DataTable = mdsReceivableProduct.Tables("tblDespatchedItems")
                    Dim iMaxLength As Integer = drFormatRow("MaxLength")
                    Dim iMinLength As Integer = drFormatRow("MinLength")
                    Select Case CType(drFormatRow("DataTypeID"), DataType)
                        Case DataType.Alpha
                            If IsNumeric(drChild.Item(dgColumnStyle.MappingName)) Then
                                MessageBox.Show(dgColumnStyle.HeaderText & " should be alpha", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Return False
                            End If
                        Case DataType.Numeric
                            If Not IsNumeric(drChild.Item(dgColumnStyle.MappingName)) Then
                                MessageBox.Show(dgColumnStyle.HeaderText & " should be numeric", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Return False
                            End If
                    End Select

                    Dim iInputdataLength As Integer = Len(drChild.Item(dgColumnStyle.MappingName).Trim())

                    ' A MaxLength of 0 means no upper limit. For example, with min 4 and max 10,
                    ' "AB" fails the minimum check and a 12-character value fails the maximum
                    ' check.
                    If (iInputdataLength > iMaxLength And iMaxLength <> 0) Then
                        MessageBox.Show(dgColumnStyle.HeaderText & " length should be " & iMaxLength, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    ElseIf iInputdataLength < iMinLength Then
                        MessageBox.Show(dgColumnStyle.HeaderText & " minimum length should be " & iMinLength, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End If

                    ' The entered number must exist in tblDespatchedItems for this format and
                    ' product. Single quotes are doubled so the value stays inside the filter's
                    ' string literal.
                    Dim dr() As DataRow = dtDespatchDetails.Select("TrackableNo = '" & CStr(drChild.Item(dgColumnStyle.MappingName)).Replace("'", "''") & "' AND TrackableFormatID = " & dgColumnStyle.MappingName & " AND ProductID = " & drMaster.Item("ProductID"))

                    If dr.Length = 0 Then
                        MessageBox.Show("Item cannot be found in the Despath list.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End If


                    Dim drReceivedItem() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID = " & dr(0).Item("TrackableItemID"))
                    ' Stores the matched despatch item's ID in form-level state before the
                    ' already-received checks, so it is set even when those checks reject the
                    ' item.
                    iReceivedTrackableItemID = CInt(dr(0)("TrackableItemID"))

                    If Not drReceivedItem.Length = 0 Then
                        MessageBox.Show("Item already received.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End If

                    ' A second duplicate check, against tblReceivedItem by format and number
                    ' rather than by item ID.
                    If CheckAlreadyReceived(dgColumnStyle.MappingName, drChild.Item(dgColumnStyle.MappingName)) Then
                        MessageBox.Show("Item already received.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End If
                End If

            Next
            Return True
        Catch oException As Exception
            Console.WriteLine("Error...............")
        End Try
    End Function

    ''' <summary>
    ''' Fills dgSelected's Table1 with every despatched trackable number for the current product
    ''' that is not yet received. First the current entry row is blanked and refreshed. Then one
    ''' Table1 row is built per trackable item, and each item's format numbers go into that row's
    ''' columns. BulkReceiveUpdateTrackableItem is called once per new row. Errors are shown in a
    ''' message box.
    ''' </summary>
    Private Function BulkReceiveTrackableItems()
        Try


            Dim drProduct As DataRow
            drProduct = CType(Me.BindingContext.Item(dgProduct.DataSource).Current, DataRowView).Row
            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")
            Dim iProductID As Integer
            iProductID = drProduct("ProductID")
            Dim dra_Despatch_Trackable_Items() As DataRow
            ' Sorting by TrackableItemID puts all format numbers of one item next to each other.
            ' The edit branch below relies on this order.
            dra_Despatch_Trackable_Items = mdsReceivableProduct.Tables("tblDespatchedItems").Select("ProductID = " & iProductID, "TrackableItemID")
            Dim gts As DataGridTableStyle
            gts = dgSelected.TableStyles("Table1")
            Dim drChild As DataRowView
            drChild = Me.BindingContext.Item(dgSelected.DataSource).Current
            ' Blanks every format column of the current dgSelected row so it holds no partial
            ' entry before the bulk fill.
            For Each dgColumnStyle As DataGridColumnStyle In gts.GridColumnStyles
                If Not drChild.Item(dgColumnStyle.MappingName) Is DBNull.Value Then
                    drChild.Item(dgColumnStyle.MappingName) = DBNull.Value
                End If
            Next
            dgProduct_MouseUp(Nothing, Nothing)
            For Each dr_Despatch_Trackable_Item As DataRow In dra_Despatch_Trackable_Items
                ' The format ID is bracketed because it is used as a column name, and Table1's
                ' columns are named by TrackableFormatID.
                Dim sWhereCon As String = "[" & dr_Despatch_Trackable_Item("TrackableFormatID") & "] = '" & dr_Despatch_Trackable_Item("TrackableNo") & "'"
                Dim sTrackableFormat As String = "" & dr_Despatch_Trackable_Item("TrackableFormatID") & ""
                If Not CheckAlreadyReceived(dr_Despatch_Trackable_Item("TrackableFormatID"), dr_Despatch_Trackable_Item("TrackableNo")) Then
                    Dim DaSelected() As DataRow
                    DaSelected = mdsReceivableProduct.Tables("Table1").Select(sWhereCon)
                    ' A number already present in its Table1 column is skipped, which avoids
                    ' duplicates when bulk receive runs again.
                    If DaSelected.Length = 0 Then
                        Dim bEdit As Boolean
                        Dim drEditRow As DataRow
                        Dim iLastTrackableItemID As Integer
                        Dim sFieldName As String
                        Dim sTrackableNumberValue As String
                        Dim sEditWhere As String
                        ' Locals declared without an initializer inside a VB loop keep their
                        ' values from the previous pass. So when this despatch row has the same
                        ' TrackableItemID as the one before, the row just added is found again and
                        ' gets another format column filled. Otherwise a new row is started.
                        If iLastTrackableItemID = dr_Despatch_Trackable_Item("TrackableItemID") Then
                            sEditWhere = "[" & sFieldName & "] = '" & sTrackableNumberValue & "'"
                            drEditRow = mdsReceivableProduct.Tables("Table1").Select(sEditWhere)(0)
                            bEdit = True
                        Else
                            bEdit = False
                            drEditRow = mdsReceivableProduct.Tables("Table1").NewRow
                        End If
                        drEditRow.Item(sTrackableFormat) = dr_Despatch_Trackable_Item("TrackableNo")
                        drEditRow.Item("DespatchDetailID") = iDespatchDetailID
                        If Not bEdit Then
                            ' TempID is set only on new rows. Rows being edited keep the TempID
                            ' they were given when first added.
                            drEditRow.Item("TempID") = iTempTrackableID + 1
                        End If
                        drEditRow.Item("ItemStatusID") = 1
                        drEditRow.Item("ItemStatusName") = "In Stock"
                        ' Exposes the item being received in form-level state for the update call
                        ' below.
                        iReceivedTrackableItemID = dr_Despatch_Trackable_Item("TrackableItemID")
                        If Not (iLastTrackableItemID = dr_Despatch_Trackable_Item("TrackableItemID")) Then
                            mdsReceivableProduct.Tables("Table1").Rows.Add(drEditRow)
                        End If
                        ' The update runs once per trackable item, when its row is first added,
                        ' not once per format number.
                        If iLastTrackableItemID <> dr_Despatch_Trackable_Item("TrackableItemID") Then
                            BulkReceiveUpdateTrackableItem(iProductID, iDespatchDetailID, drProduct)
                        End If
                        ' Remembers this item, column and value so the next despatch row of the
                        ' same item can find and extend this Table1 row.
                        iLastTrackableItemID = dr_Despatch_Trackable_Item("TrackableItemID")
                        sFieldName = sTrackableFormat
                        sTrackableNumberValue = dr_Despatch_Trackable_Item("TrackableNo")
                    End If
                End If
            Next
        Catch oException As Exception
            MessageBox.Show(oException.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when tblReceivedItem already holds a row with this format ID and trackable
    ''' number. The format ID is placed unquoted in the filter, so it must be numeric text.
    ''' </summary>
    Private Function CheckAlreadyReceived(ByVal sFormatID As String, ByVal sTrackableNo As String) As Boolean
        Dim sWhere As String
        Dim dra() As DataRow
        Try
            sWhere = "TrackableFormatID = " & sFormatID & " AND TrackableNo ='" & sTrackableNo & "'"
            dra = mdsReceivableProduct.Tables("tblReceivedItem").Select(sWhere)
            If dra.Length = 0 Then
                Return False
            End If
            Return True
        Catch oException As Exception

            Throw oException
        End Try
    End Function
#End Region
End Class
