' Handles trackable items on a goods-receiving form: it sets up the column layout of three
' trackable-item grids for a product class, and applies reject, disregard and undo-receive actions
' to the in-memory datasets. Each action finds the product row currently selected in dgProduct
' through its CurrencyManager. It then finds or creates the tblGRNDetail row for that product's
' PurchaseOrderDetailID and adjusts the quantity counters on both rows. Finally it calls an
' inventory helper and then CalculateOutstanding. Option Compare Text makes every string "=" here
' case-insensitive, including the MappingName checks against column names and TrackableFormatID
' values.
Option Compare Text

Imports Calritro.BusinessLayer


Partial Public Class frmReceive
    Inherits frmBase

#Region "Class Level Variables"

#End Region

    ''' <summary>
    ''' Lays out dgTrackableReject, dgTrackableUndoReceive and dgTrackableundoReject in the same
    ''' way. Every column is first hidden, read-only and unlabelled. Then only "Selected" (editable,
    ''' width 50), "ItemStatusName" and the columns whose MappingName equals a TrackableFormatID
    ''' tracked for iProductClassID are shown again. Each tracked column is labelled with that
    ''' format's Name. The function returns no value, and any exception is passed on to the caller.
    ''' </summary>
    Private Function ShowReleventFieldsWithCheck(ByVal iProductClassID As Integer)

        Try
            ' Without tracking data the grids keep their current layout, because the function
            ' leaves before any column is touched.
            If mdsProductClassTracking Is Nothing Then

                Exit Function
            End If


            ' The filter is built as text, so class 3 becomes "ProductClassID =3". Each matching
            ' row names one TrackableFormatID that should appear as a column.
            Dim drProductClassTracking() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)


            Dim objcolumnstyle As DataGridColumnStyle
            ' The reset pass runs first so that columns left visible by an earlier product class
            ' are hidden unless the loop below shows them again.
            For Each objcolumnstyle In dgTrackableReject.TableStyles(0).GridColumnStyles

                With objcolumnstyle
                    .ReadOnly = True
                    .Width = 0
                    .HeaderText = ""
                End With

            Next

            Dim sColumnname As String
            Dim dgcs As DataGridColumnStyle

            For Each dgcs In dgTrackableReject.TableStyles(0).GridColumnStyles
                sColumnname = dgcs.MappingName

                ' TempID and TrackableItemID are the keys that the reject and undo code reads from
                ' the selected rows, so they stay in the table but are never shown or edited.
                If dgcs.MappingName = "TempID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "TrackableItemID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "Selected" Then
                    dgcs.Width = 50
                    dgcs.ReadOnly = False
                    dgcs.HeaderText = "Select"
                End If

                ' This is a separate If rather than part of the chain above, so a status column is
                ' handled even if it were also named in the chain.
                If dgcs.MappingName = "ItemStatusName" Then
                    dgcs.Width = 75
                    dgcs.ReadOnly = True
                    dgcs.HeaderText = "Status"
                    dgcs.Alignment = HorizontalAlignment.Left
                End If
                Dim i As Integer
                For i = 0 To drProductClassTracking.Length - 1

                    ' Trackable columns are mapped by the format ID in text form. A tracking row
                    ' with TrackableFormatID 4 matches the column whose MappingName is "4", and
                    ' every other column stays hidden.
                    If CStr(drProductClassTracking(i).Item("TrackableFormatID")) = sColumnname Then
                        dgcs.ReadOnly = True
                        dgcs.Width = 125

                        ' Rows.Find searches on the primary key of tblTrackableFormat. If no
                        ' format row matches, dr is Nothing and reading dr("Name") throws, which
                        ' the Catch block rethrows.
                        Dim dr As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drProductClassTracking(i).Item("TrackableFormatID"))
                        dgcs.HeaderText = dr("Name")
                    Else

                    End If

                Next

            Next

            If mdsProductClassTracking Is Nothing Then
                Exit Function
            End If

            ' The same product-class rows drive the undo-receive grid, so all three grids show the
            ' same trackable columns.
            Dim drTrackableUndRec() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)

            For Each objcolumnstyle In dgTrackableUndoReceive.TableStyles(0).GridColumnStyles

                With objcolumnstyle
                    .ReadOnly = True
                    .Width = 0
                    .HeaderText = ""
                End With

            Next

            Dim sColumnnameUndRec As String
            For Each dgcs In dgTrackableUndoReceive.TableStyles(0).GridColumnStyles
                sColumnnameUndRec = dgcs.MappingName

                If dgcs.MappingName = "TempID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "TrackableItemID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "Selected" Then
                    dgcs.Width = 50
                    dgcs.ReadOnly = False
                    dgcs.HeaderText = "Select"
                End If

                If dgcs.MappingName = "ItemStatusName" Then
                    dgcs.Width = 75
                    dgcs.ReadOnly = True
                    dgcs.HeaderText = "Status"
                    dgcs.Alignment = HorizontalAlignment.Left
                End If
                Dim i As Integer

                For i = 0 To drTrackableUndRec.Length - 1

                    If CStr(drTrackableUndRec(i).Item("TrackableFormatID")) = sColumnnameUndRec Then
                        dgcs.ReadOnly = True
                        dgcs.Width = 125

                        Dim dr As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drTrackableUndRec(i).Item("TrackableFormatID"))
                        dgcs.HeaderText = dr("Name")
                    Else

                    End If

                Next

            Next

            ' The third pass applies the same layout rules to the undo-reject grid.
            Dim drProductClassTrackingUndoReject() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)

            For Each objcolumnstyle In dgTrackableundoReject.TableStyles(0).GridColumnStyles

                With objcolumnstyle
                    .ReadOnly = True
                    .Width = 0
                    .HeaderText = ""
                End With

            Next

            Dim sColumnnameUndoReject As String
            For Each dgcs In dgTrackableundoReject.TableStyles(0).GridColumnStyles
                sColumnnameUndoReject = dgcs.MappingName

                If dgcs.MappingName = "TempID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "TrackableItemID" Then
                    dgcs.Width = 0
                    dgcs.ReadOnly = True
                ElseIf dgcs.MappingName = "Selected" Then
                    dgcs.Width = 50
                    dgcs.ReadOnly = False
                    dgcs.HeaderText = "Select"
                End If

                If dgcs.MappingName = "ItemStatusName" Then
                    dgcs.Width = 75
                    dgcs.ReadOnly = True
                    dgcs.HeaderText = "Status"
                    dgcs.Alignment = HorizontalAlignment.Left
                End If
                Dim i As Integer
                For i = 0 To drProductClassTrackingUndoReject.Length - 1

                    If CStr(drProductClassTrackingUndoReject(i).Item("TrackableFormatID")) = sColumnnameUndoReject Then
                        dgcs.ReadOnly = True
                        dgcs.Width = 125

                        Dim dr As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drProductClassTrackingUndoReject(i).Item("TrackableFormatID"))
                        dgcs.HeaderText = dr("Name")

                    Else

                    End If

                Next

            Next

        Catch ex As Exception
            ' Throw ex passes the exception to the caller, with its stack trace restarting at this
            ' line.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fills the two trackable quantity boxes from the selected product. The disregard box gets the
    ''' outstanding quantity and the undo-disregard box gets the quantity already disregarded.
    ''' </summary>
    Private Function SetQuentitiesForTrackableAdvanceFunctions()
        Try
            Dim cm As CurrencyManager
            ' The CurrencyManager for dgProduct's data source gives the selected product as a
            ' DataRowView through Current.
            cm = BindingContext(dgProduct.DataSource)
            Dim drView As DataRowView
            Dim dr As DataRow
            drView = cm.Current
            ' The first tblProductList row with the same ProductID is used. If there is no such
            ' row, indexing (0) throws.
            dr = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drView("ProductID"))(0)

            txtTrackableDisregard.Text = dr("QTYOutstanding")
            txtTrackableUndodisregard.Text = dr("QTYDisregarded")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Rejects trackable items in one of two modes. Normally the quantity is the number of ticked
    ''' rows in dv's table. With bIsOverReceive it is 1, and the last row of Table1 is marked
    ''' instead. Either way the rejected items get status 6, "Return Pool". The quantity is then
    ''' added to the GRN detail row and to the product's QTYRejected, and the inventory helper is
    ''' called.
    ''' </summary>
    Private Function RejectTrackableItem(Optional ByVal bIsOverReceive As Boolean = False)

        Try
            Dim iQtytoReject As Integer

            If Not bIsOverReceive Then

                ' If CheckDespatchedItems returns False for dvRejectable, the function leaves
                ' before any row or counter changes.
                If Not CheckDespatchedItems(dvRejectable) Then Exit Function
                ' Selected = 1 is read from the view's underlying table, so ticked rows that the
                ' view filters out are counted too.
                Dim drSelectedTrackableItem() As DataRow = dv.Table.Select("Selected = 1")
                ' With nothing ticked, iQtytoReject stays 0 and the GRN, inventory and counter
                ' steps below still run with that zero.
                If drSelectedTrackableItem.Length > 0 Then
                    iQtytoReject = drSelectedTrackableItem.Length

                    Dim iA As Integer
                    Dim drAddedTrackablItem() As DataRow
                    Dim drDeletedItem() As DataRow

                    For iA = 0 To drSelectedTrackableItem.Length - 1

                        ' A row without a TrackableItemID has not been saved yet, so its dataset
                        ' copy is found by TempID. Saved rows are found by TrackableItemID. Both
                        ' the grid row and the tblTrackableItem row get the new status so the two
                        ' stay in step.
                        If drSelectedTrackableItem(iA).Item("TrackableItemID") Is DBNull.Value Then
                            drAddedTrackablItem = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & drSelectedTrackableItem(iA).Item("TempID"))

                            drAddedTrackablItem(0).Item("ItemStatusID") = 6
                            drSelectedTrackableItem(iA).Item("ItemStatusID") = 6
                            drSelectedTrackableItem(iA).Item("ItemStatusname") = "Return Pool"
                        Else

                            drDeletedItem = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & drSelectedTrackableItem(iA).Item("TrackableItemID"))
                            drDeletedItem(0).Item("ItemStatusID") = 6
                            drSelectedTrackableItem(iA).Item("ItemStatusID") = 6
                            drSelectedTrackableItem(iA).Item("ItemStatusname") = "Return Pool"

                        End If

                    Next

                End If
            Else
                Dim drLastAddedManuContainer As DataRow
                Dim iContainerCount As Integer
                ' On an over-receive, the last row of Table1 is taken as the container just added.
                ' If Table1 is empty, no row is marked but the quantity is still 1.
                iContainerCount = mdsReceivableProduct.Tables("Table1").Rows.Count
                iQtytoReject = 1
                If iContainerCount <> 0 Then
                    drLastAddedManuContainer = mdsReceivableProduct.Tables("Table1").Rows(iContainerCount - 1)
                    drLastAddedManuContainer("ItemStatusID") = 6
                    drLastAddedManuContainer("ItemStatusID") = 6
                    drLastAddedManuContainer("ItemStatusname") = "Return Pool"
                End If
            End If

            Dim cm As CurrencyManager
            Dim drView As DataRowView
            Dim dr As DataRow
            cm = BindingContext(dgProduct.DataSource)
            drView = cm.Current
            ' Get the ProductID of the Current Product.
            dr = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drView("ProductID"))(0)

            Dim iPORecID As Integer
            iPORecID = dr("PurchaseOrderDetailID")

            ' GRN detail rows are matched to the purchase order line, and only the first match is
            ' updated.
            Dim drGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPORecID)

            ' A new GRN detail row takes its price from the textbox. CDec throws on text that is
            ' not a number.
            If drGRN.Length = 0 Then
                Dim drGRNDetail As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPORecID
                    .Item("ProductID") = dr("ProductID")
                    .Item("SupplierID") = dr("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyRejected") = iQtytoReject
                    .Item("bTrackable") = dr("bTrackable")
                    .Item("ProductPrice") = CDec(txtTrackableReceivedProductPrice.Text)
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)

            Else
                Dim drGRNDetail As DataRow = drGRN(0)
                ' The DBNull check is needed because adding to a null cell fails. Null plus 2
                ' stores 2, while 3 plus 2 stores 5.
                If drGRNDetail.Item("QtyRejected") Is DBNull.Value Then
                    drGRNDetail.Item("QtyRejected") = iQtytoReject
                Else
                    drGRNDetail.Item("QtyRejected") += iQtytoReject
                End If
                drGRNDetail.Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End If

            ' Rejected stock is booked to iDefaultReturnLocationID, not to the location chosen in
            ' cmbLocation.
            UpdateInventoryForNonTrackableReject(dr("ProductID"), iDefaultReturnLocationID, True, 0, iQtytoReject, bIsOverReceive)

            dr("QTYRejected") += iQtytoReject
            ' CalculateOutstanding is called after QTYRejected changes, so it sees the new total.
            CalculateOutstanding(dr)

            If Not bIsOverReceive Then
                Dim drTrackableRow As DataRow
                ' Deleted rows are skipped because reading or writing their fields throws. The
                ' reset clears every tick for the next reject.
                For Each drTrackableRow In dv.Table.Rows
                    If Not drTrackableRow.RowState = DataRowState.Deleted Then
                        drTrackableRow.Item("Selected") = 0
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Disregards iDisregardQTY units of the selected product. The only check is that the quantity
    ''' is not greater than QTYOutstanding, so zero or negative amounts go through. The amount is
    ''' added to QtyDisregarded on the GRN detail row and to QTYDisregarded on the product row, and
    ''' the stock is booked at the location in cmbLocation.
    ''' </summary>
    Private Function DisregardTrackableItem(ByVal iDisregardQTY As Integer)

        Try

            Dim cm As CurrencyManager
            Dim drView As DataRowView
            Dim dr As DataRow
            cm = BindingContext(dgProduct.DataSource)
            drView = cm.Current
            ' Get the ProductID of the Current Product.
            dr = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drView("ProductID"))(0)

            Dim iPORecID As Integer
            iPORecID = dr("PurchaseOrderDetailID")

            Dim drGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPORecID)

            ' With 5 outstanding and 7 entered, a message is shown, the box is reset to 5, and the
            ' function leaves before anything is written.
            If iDisregardQTY > dr("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTrackableDisregard.Text = dr("QTYOutstanding")
                Exit Function
            End If

            If drGRN.Length = 0 Then
                Dim drGRNDetail As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPORecID
                    .Item("ProductID") = dr("ProductID")
                    .Item("SupplierID") = dr("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)

            Else
                ' An existing GRN row has its keys rewritten, RejectionReasonID set to 0 and Note
                ' cleared before the disregarded amount is added.
                Dim drGRNDetail As DataRow = drGRN(0)
                drGRNDetail.Item("GRNID") = iGRNID
                drGRNDetail.Item("PurchaseOrderDetailID") = iPORecID
                drGRNDetail.Item("ProductID") = dr("ProductID")
                drGRNDetail.Item("SupplierID") = dr("SupplierID")
                drGRNDetail.Item("RejectionReasonID") = 0
                If drGRNDetail.Item("QtyDisregarded") Is DBNull.Value Then
                    drGRNDetail.Item("QtyDisregarded") = iDisregardQTY
                Else
                    drGRNDetail.Item("QtyDisregarded") += iDisregardQTY
                End If
                drGRNDetail.Item("Note") = ""
                drGRNDetail.Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End If

            dr("QTYDisregarded") += iDisregardQTY
            ' The flag passed here is False, while the reject path passes True, and the stock goes
            ' to the location selected in cmbLocation.
            UpdateInventoryForNonTrackableDisregarded(dr("ProductID"), CInt(cmbLocation.SelectedValue), False, 0, iDisregardQTY)
            CalculateOutstanding(dr)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Takes back the receipt of the ticked trackable items. Each one is deleted from the undo
    ''' grid's table and from tblTrackableItem. The count is then subtracted from QtyReceived on the
    ''' GRN detail row and from the product's QTYReceived, and the inventory helper is told how much
    ''' of the undo counts as rejected.
    ''' </summary>
    Private Function UndoReceiveTrackableItem()
        Try
            ' This check runs before AllowDelete is switched on, so leaving here does not leave
            ' the view open for deletion.
            If Not CheckDespatchedItems(dvRejectable) Then Exit Function
            ' Deleting is allowed only while this undo runs. It is switched off again on both the
            ' normal and the error path.
            dvUndoReceivable.AllowDelete = True

            Dim drSelectedTrackableItem() As DataRow = dvUndoReceivable.Table.Select("Selected = 1")

            If drSelectedTrackableItem.Length > 0 Then
                Dim iQtytoReject As Integer = drSelectedTrackableItem.Length

                Dim iA As Integer
                Dim drAddedTrackablItem() As DataRow
                Dim drDeletedItem() As DataRow

                For iA = 0 To drSelectedTrackableItem.Length - 1

                    If drSelectedTrackableItem(iA).Item("TrackableItemID") Is DBNull.Value Then
                        drAddedTrackablItem = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & drSelectedTrackableItem(iA).Item("TempID"))
                        ' Deleting a row that was added and never saved removes it at once. A
                        ' saved row is only marked Deleted, so the deletion can reach the database
                        ' later.
                        drAddedTrackablItem(0).Delete()
                        drSelectedTrackableItem(iA).Delete()

                    Else
                        drDeletedItem = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & drSelectedTrackableItem(iA).Item("TrackableItemID"))

                        drDeletedItem(0).Delete()
                        drSelectedTrackableItem(iA).Delete()

                    End If

                Next

                Dim cm As CurrencyManager
                Dim drView As DataRowView
                Dim drProduct As DataRow
                cm = BindingContext(dgProduct.DataSource)
                drView = cm.Current
                ' Get the ProductID of the Current Product.
                drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drView("ProductID"))(0)

                Dim iPORecID As Integer
                iPORecID = drProduct("PurchaseOrderDetailID")

                Dim drGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPORecID)
                Dim drGRNDetail As DataRow

                If drGRN.Length = 0 Then
                    drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                Else
                    With drGRN(0)
                        .Item("GRNID") = iGRNID
                        .Item("PurchaseOrderDetailID") = iPORecID
                        .Item("ProductID") = drProduct("ProductID")
                        .Item("SupplierID") = drProduct("SupplierID")
                        .Item("StoreLocationID") = cmbLocation.SelectedValue
                        ' QtyReceived is reduced only when it already holds a value. A null count
                        ' stays null rather than going negative.
                        If Not .Item("QtyReceived") Is DBNull.Value Then
                            .Item("QtyReceived") -= drSelectedTrackableItem.Length
                        End If
                        .Item("ProductPrice") = CDec(txtTrackableReceivedProductPrice.Text)
                        .Item("Note") = ""
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    End With
                End If

                'update inventory Trackable Undo Received
                Dim bTrackable As Boolean = True
                ' iQTYReceived is the received count after the undo. For example, with 10 ordered,
                ' none disregarded, 12 received and 3 undone it is 9. Then 10-0-9 = 1, which is
                ' above 0, and 10 < 12, so 1 is treated as rejected. With 8 received and 2 undone,
                ' the whole 2 is treated as rejected. With 15 received and 2 undone, 10-13 is 0 or
                ' less, so nothing is.
                Dim iQTYReceived As Integer = drProduct("QTYReceived") - drSelectedTrackableItem.Length
                Dim iTotalQTYRejected As Integer
                If (drProduct("OrderQuantity") - drProduct("QTYDisregarded") - iQTYReceived) <= 0 Then
                    iTotalQTYRejected = 0
                ElseIf (drProduct("OrderQuantity") - (-drProduct("QTYDisregarded"))) < drProduct("QTYReceived") Then
                    iTotalQTYRejected = drProduct("OrderQuantity") - drProduct("QTYDisregarded") - iQTYReceived
                Else
                    iTotalQTYRejected = drSelectedTrackableItem.Length
                End If
                UpdateInventoryForUndoReceive(drSelectedTrackableItem.Length, drProduct("ProductID"), bTrackable, iTotalQTYRejected)

                ' The product counter is reduced only after the inventory helper is called,
                ' because the branch above reads the old QTYReceived.
                drProduct("QTYReceived") -= drSelectedTrackableItem.Length
                CalculateOutstanding(drProduct)
            End If

            dvUndoReceivable.AllowDelete = False
        Catch ex As Exception
            ' Deletion is switched off again before rethrowing, so a failure does not leave the
            ' undo grid open for deletion.
            dvUndoReceivable.AllowDelete = False
            Throw ex
        End Try
    End Function


End Class
