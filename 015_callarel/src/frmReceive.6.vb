Option Compare Text

Imports System.data.sqlclient
Imports callarel.salestar.view.sale
Imports System.Data.SqlTypes
Imports callarel.salestar.Report

Partial Public Class frmReceive
    Inherits callarel.frmBase
#Region "Variable Declaration"

#End Region

    Private Function ShowRelevantFields(ByVal iProductClassID As Integer)

        Try
            ' Without tracking data the grid is left as it is.
            If mdsProductClassTracking Is Nothing Then Exit Function
            Dim getRows As Data.DataRow()
            getRows = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)

            ' Everything is hidden first, so format columns from a previously shown product class
            ' do not stay visible.
            For Each col As System.Windows.Forms.DataGridColumnStyle In dgTrackableInfo.TableStyles(0).GridColumnStyles
                col.ReadOnly = True
                col.Width = 0
                col.HeaderText = ""
            Next

            Dim sColumnName As String

            For Each col As System.Windows.Forms.DataGridColumnStyle In dgTrackableInfo.TableStyles(0).GridColumnStyles
                sColumnName = col.MappingName
                Select Case col.MappingName
                    Case "TempID" 'This field is to identify the records of taackables in the entry grid uniquelly(in case of same trackable id)
                        col.Width = 0
                        col.ReadOnly = True
                    Case "TrackableItemID"
                        col.Width = 0
                        col.ReadOnly = True
                End Select

                If col.MappingName = "ItemStatusName" Then
                    col.Width = 75
                    col.ReadOnly = True
                    col.HeaderText = "Status"
                    col.Alignment = System.Windows.Forms.HorizontalAlignment.Left
                End If

                For i As Integer = 0 To getRows.Length - 1

                    ' Grid column mapping names are format IDs as text. A column is shown only if
                    ' its ID is linked to this product class.
                    If CStr(getRows(i)("TrackableFormatID")) = sColumnName Then
                        col.ReadOnly = False
                        col.Width = 125
                        ' Find needs a primary key on the format table, and it throws without one.
                        Dim ro As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find((getRows(i)("TrackableFormatID")))
                        col.HeaderText = ro("Name")
                    Else


                    End If
                Next       'Which column is matchs with trackableformatid got, that is the column we want to enable and show
            Next
            If Not mdsProductClassTracking Is Nothing Then dgTrackableInfo.Refresh()
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    Private Function AddNewTrackableItem()
        Try
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(dgSelected.DataSource), CurrencyManager)
            Dim oRowView As DataRowView = oCurrencyManager.Current
            Dim Trackable As DataRow
            Trackable = mdsReceivableProduct.Tables("Table1").NewRow()

            Dim oProductCurrencyManager As CurrencyManager
            Dim oProductRowView As DataRowView
            If oRowView.Item("PODetailID") Is DBNull.Value Then
                oProductCurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
                oProductRowView = oProductCurrencyManager.Current
                oRowView.Item("PODetailID") = oProductRowView.Item("PurchaseOrderDetailID")
                oRowView.Item("ItemStatusID") = 1
                oRowView.Item("ItemStatusName") = "In Stock"
                ' The counter is read but not incremented here, so this row gets the same TempID
                ' that the receive step then gives its tracking row. For example, counter 4 gives
                ' TempID 5 to both.
                oRowView.Item("TempID") = iTempTrackableID + 1
            End If

            Dim cs As DataGridTableStyle = dgSelected.TableStyles("Table1")
            For Each col As DataGridColumnStyle In cs.GridColumnStyles
                ' Only visible columns are copied into the new row, and hidden ones keep their
                ' defaults.
                If col.Width > 0 Then
                    If oRowView.Item(col.MappingName) Is DBNull.Value Then
                        Trackable.Item(col.MappingName) = DBNull.Value
                    Else
                        Trackable.Item(col.MappingName) = Trim(oRowView.Item(col.MappingName))
                    End If
                    ' If PODetailID was not among the copied columns, the identifying fields are
                    ' filled from the current product.
                    If Trackable.Item("PODetailID") Is DBNull.Value Then
                        oProductCurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
                        oProductRowView = oProductCurrencyManager.Current
                        Trackable.Item("PODetailID") = oProductRowView.Item("PurchaseOrderDetailID")
                        Trackable.Item("ItemStatusID") = 1
                        Trackable.Item("ItemStatusName") = "In Stock"
                        Trackable.Item("TempID") = iTempTrackableID + 1
                    End If
                End If
            Next
            ' The row is added before receiving, so the receive step works on a table that already
            ' holds it.
            mdsReceivableProduct.Tables("Table1").Rows.Add(Trackable)

            ReceiveTrackableItem()

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Errors are shown to the user here rather than thrown out of the data event.
    ''' </summary>
    Private Sub TrackableITem_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Try
            ReceiveTrackableItem()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub
    Private Sub TrackableITem_RowChanging(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Try
            'Do nothing 
        Catch ex As Exception
            'Just ignore this 
        End Try
    End Sub

    Private Function ReceiveTrackableItem()
        Try
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim oRowView As DataRowView = oCurrencyManager.Current

            Dim getPORows As Data.DataRow                   'Row of tblProductList(POtable)
            Dim getGRNRows As Data.DataRow()                'Row of tblGRNDetail
            ' Takes the first product list row for the current product. With no match the indexer
            ' throws, and the receive is abandoned.
            getPORows = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & oRowView.Item("ProductID"))(0)
            ' The price is read before anything changes, so bad price text stops the receive early.
            Dim dReceivedPrice As Decimal = CDec(txtTrackableReceivedProductPrice.Text)

            Dim PurchaaseOrderDetailID As Integer = getPORows.Item("PurchaseOrderDetailID")
            getGRNRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & PurchaaseOrderDetailID)

            'while receiving a trackble item it should be checked whether the quantity of that trackable is less than the quantity outstanding (qty outstanding >= qty in trackable).if the qty outstanding equals the qty in trackable then no longer that trackable can be received further.
            Dim trackableavailability As Integer = getPORows.Item("QTYOutstanding")
            Dim rejectableavailability As Integer
            Dim bflag As Boolean = False
            ' An item is rejected whenever nothing is outstanding: zero here, or a negative
            ' outstanding in the branch below, since outstanding minus one is below zero only for
            ' values under one.
            If trackableavailability = 0 Then
                bflag = True
                Call RejectTrackableItem(True)
            ElseIf trackableavailability - 1 < 0 Then
                rejectableavailability = 1 - trackableavailability
                bflag = True
                Call RejectTrackableItem(True)
            End If
            ' Queried again after the rejection call, so the rows used below reflect any change
            ' that call made.
            getGRNRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & PurchaaseOrderDetailID)

            If getGRNRows.Length = 0 Then
                'No GRN following this purchase order has yet been received
                'Move the row value
                Dim grn As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow()
                'Add a new GRN
                With grn
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = PurchaaseOrderDetailID
                    .Item("ProductID") = getPORows.Item("ProductID")
                    .Item("SupplierID") = getPORows.Item("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = 1
                    .Item("bTrackable") = getPORows.Item("bTrackable")
                    ' The price read above is given to the new GRN row.
                    .Item("ProductPrice") = dReceivedPrice ' giving PO price to all receiving
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With

                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(grn)
            Else
                'GRN Exist for the same purchase order detail id
                With getGRNRows(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = PurchaaseOrderDetailID
                    .Item("ProductID") = getPORows.Item("ProductID")
                    .Item("SupplierID") = getPORows.Item("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    ' A null quantity is treated as zero, so the first receive sets it to one.
                    If .Item("QtyReceived") Is DBNull.Value Then
                        .Item("QtyReceived") = 1
                    Else
                        .Item("QtyReceived") = .Item("QtyReceived") + 1
                    End If
                    ' The price is overwritten on every receive, so the whole line carries the
                    ' price of the last item received.
                    .Item("ProductPrice") = dReceivedPrice 'receiving price changes
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If

            ' This runs for rejected items too, so the received counts rise by one either way. The
            ' reject flag only changes the item status, the fully-received message and the
            ' inventory call.
            getPORows.Item("QTYReceived") = getPORows.Item("QTYReceived") + 1
            getPORows.Item("ProductPrice") = dReceivedPrice
            'Update the undelivered qty from qty
            CalculateOutstanding(getPORows)
            'Show product fully received if qty received is equal to qty ordered. If trackable is there then it would have been already taken care by this point.
            If bflag = False Then
                ' The message shows only when the received count equals the order quantity exactly
                ' and the item was not rejected. A count that goes past the order is not announced
                ' again.
                If getPORows.Item("QTYReceived") = getPORows.Item("OrderQuantity") Then
                    MessageBox.Show(CType(getPORows("ProductName") & " fully received.", System.String), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Editprice()

            'add new trackable row even if Qty is zero
            Dim Trackable As DataRow
            Trackable = mdsReceivableProduct.Tables("tblTrackableItem").NewRow()
            With Trackable

                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = getPORows.Item("ProductID")
                If bflag = True Then
                    ' Status 6 is the status the undo-reject grid filters on. Status 1 feeds the
                    ' reject and undo-receive grids.
                    .Item("ItemStatusID") = 6
                Else
                    .Item("ItemStatusID") = 1 'default status is "In Stock"
                End If
                .Item("LocationID") = cmbLocation.SelectedValue
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                ' The counter is incremented before use, so with the default of zero the first
                ' TempID is 1 and each later one is unique within this form.
                iTempTrackableID = iTempTrackableID + 1
                .Item("TempID") = iTempTrackableID
            End With
            mdsReceivableProduct.Tables("tblTrackableItem").Rows.Add(Trackable)
            ' The reject flag is passed through so the inventory change can tell rejected items
            ' from stocked ones.
            UpdateInventory(getPORows.Item("ProductID"), cmbLocation.SelectedValue, True, 0, 0, bflag) 'Inventory Impact
            BindTrackableEntryGrid()

        Catch ex As Exception
            ' Any failure in this method is passed on to the caller, and no step after the
            ' failing one runs.
            Throw ex
        End Try
    End Function

    Private Function LoadAdvanceGrids(ByRef dsProductClassTrackings As DataSet)
        'Implementing tablestyle
        Try
            ' The column is dropped and recreated so every load starts with all check boxes
            ' cleared. Existing rows take the default.
            If mdsReceivableProduct.Tables("Table1").Columns("Selected") IsNot Nothing Then
                mdsReceivableProduct.Tables("Table1").Columns.Remove("Selected")
            End If

            Dim colselected As DataColumn = New DataColumn("Selected", Type.GetType("System.Boolean"))
            colselected.DefaultValue = 0 'Boolean's default value is false so we need not to write this.
            colselected.ReadOnly = False
            mdsReceivableProduct.Tables("Table1").Columns.Add(colselected)

            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim oRowView As DataRowView = oCurrencyManager.Current
            ' The first column of the current product row is used as the PO detail ID. Because the
            ' filter is built by concatenation, a null there leaves an invalid expression.
            Dim sFilter As String = "PODetailID = " & oRowView(0) & " And ItemStatusID = 1" 'status as "in stock" 

            dvRejectable = New DataView(mdsReceivableProduct.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)
            With dvRejectable
                ' Grids can edit the Selected flag but cannot add or delete rows.
                .AllowDelete = False
                .AllowNew = False
            End With

            With dgTrackableReject
                .DataSource = dvRejectable
                .TableStyles.Clear()

                Dim rejectableGrid As DataGridTableStyle = AddGridTableStyle("Table1")

                With rejectableGrid

                    'Add column style for the check box
                    .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, GridColumnType.BoolColumn, "", Nothing, False))

                    'Set column style for all the rest of the column (Other than the selected)
                    For i As Integer = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        ' Option Compare Text makes this caption check case-insensitive.
                        If mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption <> "Selected" Then
                            ' Every other column gets a zero-width style, so only the check box
                            ' shows unless a later step widens a column.
                            .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption, mdsReceivableProduct.Tables("Table1").Columns.Item(i).ColumnName, 0, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next

                End With
                .TableStyles.Add(rejectableGrid)
                GridStyling(dgTrackableReject, Nothing)
            End With

            dgTrackableReject.Refresh()

            Dim sFilter1 As String = "PODetailID = " & oRowView(0) & " And ItemStatusID = 1"  'update as 'in stock'

            ' This view uses the same in-stock filter as the reject grid, so both grids list the
            ' same rows. A status change moves a row out of both.
            dvUndoReceivable = New DataView(mdsReceivableProduct.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)
            With dvUndoReceivable
                .AllowDelete = False
                .AllowNew = False
            End With

            With dgTrackableUndoReceive
                .DataSource = dvUndoReceivable
                .TableStyles.Clear()

                Dim undoGrid As DataGridTableStyle = AddGridTableStyle("Table1")

                With undoGrid

                    'Add column style for the check box
                    .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, GridColumnType.BoolColumn, "", Nothing, False))

                    'Set column style for all the rest of the column (Other than the selected)
                    For i As Integer = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        If mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption <> "Selected" Then
                            .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption, mdsReceivableProduct.Tables("Table1").Columns.Item(i).ColumnName, 0, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next

                End With
                .TableStyles.Add(undoGrid)
                GridStyling(dgTrackableUndoReceive, Nothing)
            End With

            dgTrackableReject.Refresh()
            Dim sFilter2 As String = "PODetailID = " & oRowView(0) & " And ItemStatusID = 6"  'update as 'rejected'

            ' Only rejected items of this PO line are listed here, so they can be un-rejected.
            dvRejected = New DataView(mdsReceivableProduct.Tables("Table1"), sFilter2, "", DataViewRowState.CurrentRows)
            With dvRejected
                .AllowDelete = False
                .AllowNew = False
            End With

            With dgTrackableundoReject
                .DataSource = dvRejected
                .TableStyles.Clear()

                Dim undorejectableGrid As DataGridTableStyle = AddGridTableStyle("Table1")

                With undorejectableGrid

                    'Add column style for the check box
                    .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, GridColumnType.BoolColumn, "", Nothing, False))

                    'Set column style for all the rest of the column (Other than the selected)
                    For i As Integer = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        If mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption <> "Selected" Then
                            .GridColumnStyles.Add(AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns.Item(i).Caption, mdsReceivableProduct.Tables("Table1").Columns.Item(i).ColumnName, 0, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next

                End With

                .TableStyles.Add(undorejectableGrid)
                GridStyling(dgTrackableundoReject, Nothing)
            End With

            dgTrackableundoReject.Refresh()

            Call ShowReleventFieldsWithCheck(oRowView.Item("ProductClassID"))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
