' Builds the despatch detail grid, prices despatched lines, checks whether the order may move on,
' and merges sale order lines into the despatch detail table. The merge methods read
' tblSaleOrderDetail in dsSaleLocal and add rows to tblDespatchDetail in dsDespatch. Each new row
' takes the next value of miTempDespatchDetailID, and mbPickListRequire decides whether picked or
' allocated quantities are used. The check methods then read those same despatch rows. Every
' method catches any exception and shows its message, after which a function returns its type's
' default, False or 0. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchN
    Inherits callarel.frmBase

#Region "Variables Declaration"

#End Region

#Region "Common Functions"

    ''' <summary>
    ''' Adds eleven columns to dgvDetails, one per call, and then hides three of them. Text columns
    ''' are left-aligned and quantity columns right-aligned. The second argument of each call is the
    ''' name used by the lookups below, and those names match the tblDespatchDetail fields filled by
    ''' the merge methods.
    ''' </summary>
    Private Sub GridDraw()
        Try
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Product Category", "ProductCategoryName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Allocated Quantity", "QtyPicked", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatched Quantity", "QtyDespatched", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Disregarded Quantity", "QtyDesregarded", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Line Outstanding Quantity", "QtyOutstandingLine", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Outstanding Quantity", "QtyOutstanding", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Ordered Quantity", "QtyOrdered", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Backorder Quantity", "QtyOnBackOrder", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' Columns.Item by name returns Nothing when no column has that name, so a name that
            ' differs from the second argument above fails here and the Catch reports it. These
            ' three columns stay in the collection but are not shown.
            dgvDetails.Columns.Item("ProductID").Visible = False
            dgvDetails.Columns.Item("QtyOrdered").Visible = False
            dgvDetails.Columns.Item("QtyOnBackOrder").Visible = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the money value of all despatched lines. Each dtDD row with QtyDespatched above zero
    ''' is matched to its dtSD line by SaleOrderDetailID, and that line's price, discount, tax and
    ''' restocking fee are combined with the despatched quantity under the rule chosen by TaxRuleID.
    ''' Neither table is changed, although both are passed ByRef.
    ''' </summary>
    Public Shared Function CalculateDespatchTotal(ByRef dtDD As DataTable, ByRef dtSD As DataTable) As Decimal
        Try
            Dim tbl() As DataRow
            Dim rows() As DataRow
            Dim timesDespatched As Decimal
            Dim sellingPrice As Decimal, discount As Decimal, tax As Decimal
            Dim SaleOrderDetailSearchString As String
            Dim totalDespatched As Decimal
            Dim row As DataRow
            Dim restockingFee As Decimal


            totalDespatched = CDec(0)
            timesDespatched = 0

            '----------------------------------------------------------------------------
            ' Get all those which are despatched....and calculate the cost of despatched
            '----------------------------------------------------------------------------

            SaleOrderDetailSearchString = "QtyDespatched > 0"

            ' Select with only a filter skips deleted rows, so a removed despatch line is not
            ' priced.
            rows = dtDD.Select(SaleOrderDetailSearchString)

            For Each row In rows
                '--------------------------------------------------------------------------
                ' Find the selling price, despatch discount and the tax from the dtSD
                ' table which was loaded from the database initially.
                ' setting the value to 0  incase it is not in the database. This is to avoid missing information
                '--------------------------------------------------------------------------
                tbl = dtSD.Select("SaleOrderDetailID=" & row("SaleOrderDetailID").ToString & " AND Quantity>0")

                ' A despatch line with no dtSD row of positive Quantity adds nothing. Only the
                ' first matching row is used, and a DBNull amount counts as 0.
                If tbl.Length > 0 Then
                    sellingPrice = CDec(IIf(IsDBNull(tbl(0).Item("SellingPrice")), 0, tbl(0).Item("SellingPrice")))

                    discount = CDec(IIf(IsDBNull(tbl(0).Item("DiscountAmount")), 0, tbl(0).Item("DiscountAmount")))
                    tax = CDec(IIf(IsDBNull(tbl(0).Item("TotalTax")), 0, tbl(0).Item("TotalTax")))
                    restockingFee = CDec(IIf(IsDBNull(tbl(0).Item("RestockingFee")), 0, tbl(0).Item("RestockingFee")))

                    ' Rule 1 multiplies each unit amount by the quantity and rounds each product
                    ' to cents before combining them. Example: price 10.005, tax 1.5, no discount
                    ' or fee, quantity 3. The price gives 30.015, which rounds away from zero to
                    ' 30.02, and the tax gives 4.50, so the line is worth 34.52.
                    If TaxRuleID = 1 Then
                        timesDespatched = Math.Round(sellingPrice * CDec(row.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - _
                        Math.Round(discount * CDec(row.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) + _
                        Math.Round(tax * CDec(row.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - _
                        Math.Round(restockingFee * CDec(row.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero)
                    ElseIf TaxRuleID = 2 Then
                        ' Rule 2 rounds the unit price, discount and fee to cents first, leaves
                        ' the tax as it is, and multiplies the net unit amount by the quantity
                        ' without rounding the result. With the same figures, 10.005 rounds to
                        ' 10.01, plus 1.5 gives 11.51, and times 3 gives 34.53, one cent more than
                        ' rule 1.
                        timesDespatched = (Math.Round(sellingPrice, 2, MidpointRounding.AwayFromZero) - _
                                          Math.Round(discount, 2, MidpointRounding.AwayFromZero) + _
                                          tax - _
                                          Math.Round(restockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(row.Item("QtyDespatched"))
                    End If

                    ' The total is the plain sum of the line values with no further rounding, so a
                    ' rule 2 line whose tax has more than two decimals carries them into the
                    ' result.
                    totalDespatched = totalDespatched + timesDespatched
                End If

            Next
            Return totalDespatched
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when tblDespatchDetail exists and at least one current row has a
    ''' despatched or disregarded quantity above zero. A missing table gives False with no message.
    ''' A table with no such row makes the user select products first.
    ''' </summary>
    Private Function CheckItemsSelected() As Boolean
        Try
            Dim lOkay As Boolean = False

            If Not dsDespatch.Tables("tblDespatchDetail") Is Nothing Then
                ' DataViewRowState.CurrentRows leaves out deleted rows, so a line the user removed
                ' does not count as selected.
                If dsDespatch.Tables("tblDespatchDetail").Select("QtyDespatched > 0 OR QtyDesregarded > 0", "", DataViewRowState.CurrentRows).Length > 0 Then
                    lOkay = True
                Else
                    mCommon.MsgBox("Products should be selected before achieving this status", MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            Return lOkay

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns False when some picked quantity is not covered by despatched plus disregarded
    ''' quantities and either IsMandatory is set or the user answers No; otherwise it returns True.
    ''' A missing table also gives True. On every call it sets bDespatchQtyAvailable to True before
    ''' looking at any row.
    ''' </summary>
    Private Function CheckPickedItemsDespatched(ByVal IsMandatory As Boolean) As Boolean
        Try
            Dim selectedRow As DataRow
            Dim lOkay As Boolean
            Dim rowEnumerator As System.Collections.IEnumerator

            bDespatchQtyAvailable = True
            lOkay = True
            If Not dsDespatch.Tables("tblDespatchDetail") Is Nothing Then
                rowEnumerator = dsDespatch.Tables("tblDespatchDetail").Rows.GetEnumerator
                While rowEnumerator.MoveNext
                    selectedRow = rowEnumerator.Current
                    ' The row-state test comes first so that AndAlso skips deleted rows, whose
                    ' current values can't be read. Example: picked 5, despatched 3 and
                    ' disregarded 1 give 5 > 4, so the line counts as short.
                    If selectedRow.RowState <> DataRowState.Deleted AndAlso selectedRow("QtyPicked") > selectedRow("QtyDespatched") + selectedRow("QtyDesregarded") Then
                        If IsMandatory Then
                            mCommon.MsgBox("All picked items are not despatched." & Chr(13) & Chr(13) & _
                                           "Can't continue since partial deliveries are not acceptable.", MsgBoxStyle.Information, "salestar connect")
                            lOkay = False
                        Else
                            lOkay = Not (mCommon.MsgBox("Warning: All picked items are not despatched." & Chr(13) & Chr(13) & _
                             "Do you wish to continue ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "salestar connect") = DialogResult.No)
                        End If
                        ' Only the first short line is acted on, so the user sees at most one
                        ' message or prompt per call.
                        Exit While
                    End If

                End While
            End If

            Return lOkay

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Checks that the order has reached every status flagged MandatoryBeforeFinalised in the
    ''' PurchaseOrderStatus lookup. A status counts as reached when some tblEventAudit row has its
    ''' PurchaseOrderStatusID as OrderStatusID. Statuses are tested in OrderStatusTypeID order, and
    ''' the first missing one is named to the user and ends the check with False. With no mandatory
    ''' statuses the result is True.
    ''' </summary>
    Private Function MandatoryStatusesFulfilled() As Boolean
        Try
            Dim tblReceipt() As DataRow
            Dim row As DataRow, IDRow As DataRow
            Dim tblIDs() As DataRow
            Dim rowCounter As Integer
            Dim blnOkay As Boolean

            ' Concatenating True yields the text "True", so the filter reads
            ' MandatoryBeforeFinalised=True.
            tblIDs = dsLookups.Tables("PurchaseOrderStatus").Select("MandatoryBeforeFinalised=" & True, "OrderStatusTypeID ASC")
            For rowCounter = 0 To tblIDs.Length - 1
                row = tblIDs.GetValue(rowCounter)
                ' blnOkay is reset for each status, so a match found for an earlier status can't
                ' carry over.
                blnOkay = False
                tblReceipt = dsDespatch.Tables("tblEventAudit").Select("OrderStatusID=" & row("PurchaseOrderStatusID"))
                ' Any returned audit row, however many there are, marks the status as reached.
                For Each IDRow In tblReceipt
                    blnOkay = True
                Next
                If Not blnOkay Then
                    mCommon.MsgBox(String.Format("Order should have achieved {0} status before finalising", CStr(row("Description"))), MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Adds a despatch row for each sale order line that has a positive picked quantity and no
    ''' despatch row yet. The picked quantity is PickListQty when mbPickListRequire is set and
    ''' AllocatedQty otherwise. New rows start with nothing despatched or disregarded, so their
    ''' outstanding figures come straight from the sale line.
    ''' </summary>
    Private Sub MergeNewlyPicked()
        Try
            Dim rows() As DataRow
            Dim selectedRows() As DataRow
            Dim newRow As DataRow
            Dim selectedrow As DataRow
            Dim selectString As String

            If mbPickListRequire = True Then
                selectString = "PickListQty > 0"
            Else
                selectString = "AllocatedQty > 0"
            End If

            selectedRows = dsSaleLocal.Tables("tblSaleOrderDetail").Select(selectString)

            If selectedRows.Length > 0 Then
                For Each selectedrow In selectedRows

                    ' Select skips deleted rows, so a sale line whose despatch row was deleted
                    ' gets a fresh row here.
                    rows = dsDespatch.Tables("tblDespatchDetail").Select("SaleOrderDetailID = " & selectedrow("SaleOrderDetailID").ToString)

                    If rows.Length > 0 Then
                        ' Already Exists
                    Else
                        newRow = dsDespatch.Tables("tblDespatchDetail").NewRow
                        ' DespatchID is filled only when the despatch already has a positive ID;
                        ' otherwise the column keeps the default NewRow gave it.
                        If iDespatchID > 0 Then
                            newRow("DespatchID") = iDespatchID
                        End If
                        ' Both ID columns take the current counter value, and the counter then
                        ' steps down by one. Each row added here or in
                        ' MergeConnectableNotPartofStockHandsets therefore gets a value one below
                        ' the row before it.
                        newRow("TempDespatchDetailID") = miTempDespatchDetailID
                        newRow("DespatchDetailID") = miTempDespatchDetailID
                        miTempDespatchDetailID = miTempDespatchDetailID - 1
                        newRow("SaleOrderDetailID") = selectedrow("SaleOrderDetailID")
                        newRow("ProductID") = selectedrow("ProductID")
                        newRow("QtyDespatched") = 0
                        newRow("QtyDesregarded") = 0
                        newRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        newRow("IsError") = 0
                        newRow("ProductCode") = selectedrow("ProductCode")
                        newRow("ProductName") = selectedrow("ProductName")
                        newRow("ProductCategoryName") = selectedrow("ProductCategoryName")
                        newRow("ManufacturerName") = selectedrow("ManufacturerName")
                        newRow("QtyOrdered") = selectedrow("Quantity")
                        newRow("QtyOnBackOrder") = selectedrow("BackOrderQty")

                        newRow("ProductTypeID") = selectedrow("ProductTypeID")
                        If mbPickListRequire = True Then
                            newRow("QtyPicked") = selectedrow("PickListQty")
                        Else
                            newRow("QtyPicked") = selectedrow("AllocatedQty")
                        End If
                        ' Total outstanding is the ordered quantity less what was dispatched and
                        ' cancelled, since the two new-row terms are still 0. Example: Quantity
                        ' 10, DispatchedQty 4 and CanceledQty 1 give 5.
                        newRow("QtyOutstanding") = selectedrow("Quantity") - selectedrow("DispatchedQty") _
                                                   - selectedrow("CanceledQty") - newRow("QtyDespatched") - newRow("QtyDesregarded")
                        ' Example: AllocatedQty 3, BackOrderQty 2 and ManuallyUnallocatedQty 1
                        ' leave 4 units that may be disregarded.
                        newRow("AvailableQtyForDisregard") = selectedrow("AllocatedQty") + selectedrow("BackOrderQty") - selectedrow("ManuallyUnallocatedQty")
                        newRow("bIntangible") = 0
                        newRow("bIsConnectable") = selectedrow("bIsConnectable")
                        If mbPickListRequire = True Then
                            ' The line outstanding quantity uses the same source column as
                            ' QtyPicked, so for a new row it equals the picked quantity.
                            newRow("QtyOutstandingLine") = selectedrow("PickListQty") - newRow("QtyDespatched") - newRow("QtyDesregarded")
                        Else
                            newRow("QtyOutstandingLine") = selectedrow("AllocatedQty") - newRow("QtyDespatched") - newRow("QtyDesregarded")
                        End If
                        dsDespatch.Tables("tblDespatchDetail").Rows.Add(newRow)

                    End If

                Next

                ' The snapshot is refreshed whenever at least one sale line qualified, even if
                ' each one already had a despatch row and nothing was added. DataTable.Copy keeps
                ' the rows together with their row states.
                dtDespatchDetailInitaiallyLoaded = dsDespatch.Tables("tblDespatchDetail").Copy

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Adds despatch rows for connectable sale lines that still have something to deliver and are
    ''' flagged bNotPartofStock, but only for products whose class is intangible. A first pass
    ''' collects those product IDs into an OR filter. A second pass reselects the sale lines with
    ''' that filter and adds a row for each one that has no despatch row yet. When the class type
    ''' test passes, the new row is despatched in full, and the matching dtSaleOrderDetail row's
    ''' DispatchedQty rises by the same amount.
    ''' </summary>
    Private Sub MergeConnectableNotPartofStockHandsets()
        Try
            Dim rows() As DataRow
            Dim selectedRows() As DataRow
            Dim newRow As DataRow
            Dim selectString As String
            Dim productRow As DataRow
            Dim selectStringNOTStock As String
            Dim selectedrow As DataRow
            Dim productClassRows() As DataRow
            Dim bnotPartofStock As Boolean
            Dim SaleDetailRows() As DataRow
            If mbPickListRequire = True Then
                ' Quantity-DispatchedQty > 0 keeps only lines that still have units to deliver.
                selectString = "bIsConnectable = 1 AND Quantity-DispatchedQty > 0 AND bNotPartofStock = True"

            Else
                selectString = "bIsConnectable = 1 AND Quantity-DispatchedQty > 0 AND bNotPartofStock = True"
            End If
            selectStringNOTStock = ""
            selectedRows = dsSaleLocal.Tables("tblSaleOrderDetail").Select(selectString)
            If selectedRows.Length > 0 Then
                For Each selectedrow In selectedRows
                    ' Rows.Find searches on the primary key of dtProduct, so that table must have
                    ' one set. A product that is not found adds nothing to the filter.
                    productRow = dtProduct.Rows.Find(selectedrow("ProductID"))
                    If Not IsNothing(productRow) Then
                        productClassRows = frmDespatchNSimple.FindProductClass(productRow("ProductClassID"), dtProductClass)
                        ' AndAlso skips the index into productClassRows when FindProductClass
                        ' returns no rows, so a product without a class is left out.
                        If (productClassRows.Length > 0 AndAlso productClassRows(0)("bIntangible")) = True Then
                            If selectStringNOTStock.Length = 0 Then
                                selectStringNOTStock = "ProductID=" & selectedrow("ProductID").ToString
                            Else
                                selectStringNOTStock = selectStringNOTStock & " OR ProductID=" & selectedrow("ProductID").ToString
                            End If

                        End If
                    End If

                Next

            End If

            If selectStringNOTStock.Length > 0 Then
                ' The parentheses matter because AND binds tighter than OR in a DataTable filter;
                ' without them only the first ProductID term would be tied to the base conditions.
                ' Example: (base) AND (ProductID=5 OR ProductID=9).
                selectStringNOTStock = "(" & selectString & ")" & " AND " & "(" & selectStringNOTStock & ")"
                ' A product ID matches every qualifying sale line that carries it, so several
                ' order lines for one product are each handled below.
                selectedRows = dsSaleLocal.Tables("tblSaleOrderDetail").Select(selectStringNOTStock)
                If selectedRows.Length > 0 Then
                    For Each selectedrow In selectedRows
                        ' The match is on ProductID and SaleOrderDetailID, so each order line
                        ' gets at most one despatch line here.
                        rows = dsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & selectedrow("ProductID").ToString & " AND SaleOrderDetailID = " & selectedrow("SaleOrderDetailID").ToString)
                        If rows.Length > 0 Then
                            ' Already Exists

                        Else
                            ' The row filter only passes lines whose bNotPartofStock is True, so
                            ' this flag is True for each row that reaches here.
                            bnotPartofStock = IIf(selectedrow("bNotPartofStock") Is Nothing, False, selectedrow("bNotPartofStock"))
                            newRow = dsDespatch.Tables("tblDespatchDetail").NewRow
                            If iDespatchID > 0 Then
                                newRow("DespatchID") = iDespatchID
                            End If
                            newRow("TempDespatchDetailID") = miTempDespatchDetailID
                            newRow("DespatchDetailID") = miTempDespatchDetailID
                            miTempDespatchDetailID = miTempDespatchDetailID - 1
                            newRow("SaleOrderDetailID") = selectedrow("SaleOrderDetailID")
                            newRow("ProductID") = selectedrow("ProductID")
                            newRow("QtyDespatched") = 0
                            newRow("QtyDesregarded") = 0
                            newRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            newRow("IsError") = 0
                            newRow("ProductCode") = selectedrow("ProductCode")
                            newRow("ProductName") = selectedrow("ProductName")
                            newRow("ProductCategoryName") = selectedrow("ProductCategoryName")
                            newRow("ManufacturerName") = selectedrow("ManufacturerName")
                            newRow("QtyOrdered") = selectedrow("Quantity")
                            newRow("QtyOnBackOrder") = selectedrow("BackOrderQty")
                            If mbPickListRequire = True Then
                                newRow("QtyPicked") = selectedrow("PickListQty")
                            Else
                                newRow("QtyPicked") = selectedrow("AllocatedQty")
                            End If
                            newRow("QtyOutstanding") = selectedrow("Quantity") - selectedrow("DispatchedQty") _
                                                       - selectedrow("CanceledQty") - newRow("QtyDespatched") - newRow("QtyDesregarded")
                            'If the productclass is intangible then make intangible=true so the quantity adjust amendment can happen
                            newRow("bIntangible") = 1
                            newRow("bIsConnectable") = selectedrow("bIsConnectable")
                            ' Unlike MergeNewlyPicked, the line outstanding quantity starts from
                            ' the total outstanding rather than from a picked or allocated
                            ' quantity.
                            newRow("QtyOutstandingLine") = newRow("QtyOutstanding")
                            productRow = dtProduct.Rows.Find(selectedrow("ProductID"))
                            If Not IsNothing(productRow) Then
                                productClassRows = frmDespatchNSimple.FindProductClass(productRow("ProductClassID"), dtProductClass)
                                ' The test needs a class row with a non-null ProductTypeID.
                                ' Because bnotPartofStock is True here, the middle term is True
                                ' for any type other than 1, so the test passes for every type
                                ' except 1. A type 1 line is added with nothing despatched.
                                If productClassRows.Length > 0 AndAlso Not IsDBNull(productClassRows(0)("ProductTypeID")) AndAlso ((CInt(productClassRows(0)("ProductTypeID")) = 15 Or CInt(productClassRows(0)("ProductTypeID")) = 6 Or CInt(productClassRows(0)("ProductTypeID")) = 2 Or CInt(productClassRows(0)("ProductTypeID")) = 3) Or (Not (productClassRows(0)("ProductTypeID") = 1 AndAlso bnotPartofStock = True)) Or CInt(productClassRows(0)("ProductTypeID")) = 8) Then
                                    ' A passing line is despatched in full. Example: Quantity 4,
                                    ' DispatchedQty 1 and CanceledQty 0 give both outstanding
                                    ' figures 3, so QtyDespatched becomes 3 and both figures drop
                                    ' to 0. QtyOutstandingLine must be read before it is zeroed.
                                    newRow("QtyDespatched") = newRow("QtyOutstandingLine")
                                    newRow("QtyOutstanding") = newRow("QtyOutstanding") - newRow("QtyOutstandingLine")
                                    newRow("QtyOutstandingLine") = 0

                                End If
                            End If
                            dsDespatch.Tables("tblDespatchDetail").Rows.Add(newRow)
                            ' Update the system dispatched Qty for these records if dispatchqty is enable
                            SaleDetailRows = frmDespatchNSimple.FindSaleDetail(selectedrow("ProductID"), selectedrow("SaleOrderDetailID"), dtSaleOrderDetail)
                            ' QtyDespatched is 0 for a line that failed the type test, so that
                            ' line leaves DispatchedQty unchanged. Only the first row returned by
                            ' FindSaleDetail is updated.
                            If SaleDetailRows.Length > 0 Then
                                SaleDetailRows(0).Item("DispatchedQty") = SaleDetailRows(0).Item("DispatchedQty") + newRow.Item("QtyDespatched")
                            End If

                        End If
                    Next selectedrow
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
