' Builds and saves a supplier despatch from the form and shows its detail lines in a grid.
' AssignDespatchData copies the form controls into the single despatch row and stamps the detail
' rows. UpdateDespatchData then checks the supplier return, gathers the changed tables, runs a
' timestamp concurrency check and sends everything to the web service. tsOriginalTimeStamp is
' shared state: it is set after each save and compared on the next one. The remaining routines
' prepare the grid, total the despatch value and tax, and check that lines and mandatory statuses
' are present before a status is reached.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common
Imports calritro.CardTransaction

Partial Public Class frmSupplierDespatch
    Inherits frmBase


#Region " Variable Declarations "        

#End Region

    ''' <summary>
    ''' Writes the form's values into row 0 of dtDespatch, creating that row first when needed, and
    ''' updates the supplier return status from the detail quantities. Nothing is sent to the server
    ''' here; UpdateDespatchData sends these rows afterwards. Any exception is rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub AssignDespatchData()
        Dim drwDespatch As DataRow
        Dim drwSupplierReturn As DataRow
        Dim arrDrwDespatchDetail() As DataRow
        Dim iStatusOld As Integer

        Try
            ' Row 0 of dtSupplierReturn must already exist; with an empty table this line throws
            ' and the exception is rethrown below.
            drwSupplierReturn = dtSupplierReturn.Rows(0)

            ' A new row is added only when there is no saved despatch ID and the table is still
            ' empty. Otherwise the existing row 0 is edited, so repeated calls never add a second
            ' despatch row.
            If iDespatchID < 1 AndAlso dtDespatch.Rows.Count < 1 Then
                drwDespatch = dtDespatch.NewRow()
                drwDespatch("EmployeeID") = cSession.LogedInEmployeeID
                drwDespatch("DespatchStatusID") = frmSupplierDespatch.lstDespatchStatusType("Created")
                drwDespatch("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtDespatch.Rows.Add(drwDespatch)

            Else
                drwDespatch = dtDespatch.Rows(0)
                iStatusOld = CInt(drwDespatch("DespatchStatusID"))
                ' A despatch asked to stay at Created is stored as Modified once it is edited. Any
                ' other requested status is stored as given, e.g. Collected stays Collected.
                If OrderStatusTypeID = lstDespatchStatusType("Created") Then
                    drwDespatch("DespatchStatusID") = frmSupplierDespatch.lstDespatchStatusType("Modified")
                Else
                    drwDespatch("DespatchStatusID") = OrderStatusTypeID
                End If

                drwDespatch("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            drwDespatch("DespatchDate") = dtpDespatchDate.Value
            drwDespatch("SupplierReturnID") = drwSupplierReturn("SupplierReturnID")
            ' An all-blank reference is stored as DBNull rather than as spaces.
            drwDespatch("Reference") = IIf(lblDespatchReference.Text.Trim.Length > 0, lblDespatchReference.Text, DBNull.Value)
            ' A courier is stored only when the combo holds a numeric value; with no selection
            ' both Courier and CourierName become DBNull.
            drwDespatch("Courier") = IIf(IsNumeric(cmbCourier.SelectedValue), CInt(cmbCourier.SelectedValue), DBNull.Value)
            If IsNumeric(cmbCourier.SelectedValue) Then
                Dim drCourierRow() As DataRow
                ' The courier name is looked up in the delivery method lookup table by ID. If no
                ' row matches, the name is stored as DBNull.
                drCourierRow = dsLookups.Tables("tblDeliverymethod").Select("DeliverymethodID = " + cmbCourier.SelectedValue.ToString)
                drwDespatch("CourierName") = IIf(drCourierRow.Length > 0, drCourierRow(0).Item("Name").ToString, DBNull.Value)
            Else
                drwDespatch("CourierName") = DBNull.Value
            End If
            drwDespatch("CourierTrackingNumber") = IIf(txtTrackingNos.Text.Length > 0, txtTrackingNos.Text, DBNull.Value)
            ' TotalTax is stored only when the text box parses as a number; otherwise it is
            ' DBNull.
            drwDespatch("TotalTax") = IIf(IsNumeric(txtTotalTax.Text), txtTotalTax.Text, DBNull.Value)
            ' DespatchTotal holds the value computed elsewhere on the form and is copied here as
            ' it stands.
            drwDespatch("TotalValue") = DespatchTotal
            drwDespatch("SendingSiteID") = cSession.LogedInSiteID

            '' if status = collected then save the collection date time
            drwDespatch("CollectionDateTime") = IIf(drwDespatch("DespatchStatusID") = lstDespatchStatusType("Collected"), dtpCollectionDateTime.Value, DBNull.Value)

            ' The delivered flag and the collection date logic above both follow the status
            ' already set in this row. When the form is saved as complete, the status is changed
            ' again below.
            drwDespatch("bDelivered") = chkDeliveryReceived.Checked
            drwDespatch("PostalDeliveryReference") = IIf(txtPostalDeliveryRef.Text.Trim.Length > 0, txtPostalDeliveryRef.Text, DBNull.Value)
            ' Only detail rows that are new or modified since the last AcceptChanges are stamped.
            ' Unchanged lines keep their existing employee IDs.
            arrDrwDespatchDetail = dtDespatchDetail.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            Dim drwDespatchDetail As DataRow
            For Each drwDespatchDetail In arrDrwDespatchDetail
                ' A detail row with a null or zero ID has not been saved yet, so it gets
                ' CreatedEmployeeID. Any row with a real ID gets UpdatedEmployeeID instead.
                If IsDBNull(drwDespatchDetail("DespatchDetailID")) OrElse Object.Equals(drwDespatchDetail("DespatchDetailID"), 0) Then
                    dsDespatch.Tables("tblDespatchDetail").Rows(dsDespatch.Tables("tblDespatchDetail").Rows.IndexOf(drwDespatchDetail))("CreatedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    dsDespatch.Tables("tblDespatchDetail").Rows(dsDespatch.Tables("tblDespatchDetail").Rows.IndexOf(drwDespatchDetail))("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If
            Next

            drwDespatch("bComplete") = blSaveComplete

            ' Saving as complete promotes only a Created or Modified despatch to Completed.
            ' Statuses such as Collected are left as they are.
            If blSaveComplete Then
                If drwDespatch("DespatchStatusID") = lstDespatchStatusType("Created") Or _
                   drwDespatch("DespatchStatusID") = lstDespatchStatusType("Modified") Then
                    drwDespatch("DespatchStatusID") = lstDespatchStatusType("Completed")

                    arrDrwDespatchDetail = frmSupplierDespatchSimple.FindDespatchDetail(0, 0, dtDespatchDetail)
                End If
            End If

            '' if there are outstanding quantities then set the order to partially despatched 
            If dtDespatchDetail.Select("QtyDespatched>0").Length > 0 Then
                ' This block runs only when at least one line has a despatched quantity. A single
                ' line with outstanding quantity sets the return status to 10; if no line has
                ' outstanding quantity it is set to 11.
                Dim bFoundOutstanding As Boolean
                bFoundOutstanding = False
                For Each drwDespatchD As DataRow In dtDespatchDetail.Rows
                    If drwDespatchD("QtyOutstandingForReturn") > 0 Then
                        bFoundOutstanding = True
                        Exit For
                    End If
                Next
                drwSupplierReturn("SupplierReturnStatusID") = IIf(bFoundOutstanding, 10, 11)
            End If


        Catch oExcep As Exception

            Throw oExcep
        End Try


    End Sub


    ''' <summary>
    ''' Sends the despatch, its details, the supplier return and the changed inventory and audit
    ''' rows to the service in one compressed DataSet. It returns False when the supplier return
    ''' blocks the save or when a concurrency conflict reloads the form. Otherwise it returns
    ''' bInsertOrder as left by the save call.
    ''' </summary>
    Private Function UpdateDespatchData() As Boolean
        Dim iyDataRet() As Byte
        Dim dsChanges As New DataSet
        Dim dsReturn As DataSet
        Dim vMessages As Integer
        Dim bInsertOrder As Boolean

        bInsertOrder = False
        Try

            ' Stops before anything is merged or sent when CheckSRNStatus returns False; the
            ' function result is then False.
            If CheckSRNStatus() = False Then Exit Function

            ' The despatch and supplier return tables are sent whole as copies. The inventory,
            ' audit and return item tables send only their changed rows.
            dsChanges.Merge(dtDespatch.Copy)
            dsChanges.Merge(dtDespatchDetail.Copy)
            If Not dsInventory.Tables("tblInventoryNew").GetChanges Is Nothing Then
                dsChanges.Merge(dsInventory.Tables("tblInventoryNew").GetChanges)
                ' The merged inventory table is renamed so the service receives it as
                ' tblInventory, not under the form's local table name.
                dsChanges.Tables("tblInventoryNew").TableName = "tblInventory"
            End If

            ' Container changes come from the table in dsInventory when it has any.
            ' dtInventoryContainernew is used only when that table has none, so at most one source
            ' is merged.
            If Not dsInventory.Tables("tblInventoryContainerNew").GetChanges Is Nothing Then
                dsChanges.Merge(dsInventory.Tables("tblInventoryContainerNew").GetChanges)
                dsChanges.Tables("tblInventoryContainerNew").TableName = "tblInventoryContainer"

            ElseIf Not dtInventoryContainernew.GetChanges Is Nothing Then
                dsChanges.Merge(dtInventoryContainernew.GetChanges)
                dsChanges.Tables("tblInventoryContainerNew").TableName = "tblInventoryContainer"
            End If
      
            If Not dtInventoryAudit.GetChanges Is Nothing Then dsChanges.Merge(dtInventoryAudit.GetChanges)
            If Not dtInventoryAuditDetail.GetChanges Is Nothing Then dsChanges.Merge(dtInventoryAuditDetail.GetChanges)

            dsChanges.Merge(dtSupplierReturn.Copy)
            If Not dtSupplierReturnItem.GetChanges Is Nothing Then dsChanges.Merge(dtSupplierReturnItem.GetChanges)

            ''concurrency check
            If Not IsNothing(tsOriginalTimeStamp) Then
                ' The check runs only when a timestamp was stored by an earlier save or load; an
                ' empty timestamp skips it.
                If tsOriginalTimeStamp.Length > 0 Then
                    Dim tsNewDateTime() As Byte
                    Dim i As Integer
                    tsNewDateTime = Common.oWS.ConcurrencyCheckGetLastUpdate(ConcurrencyObjectType.tblDespatch, iDespatchID, cSession.DealerCode)
                    ' Compares the server's last-update bytes with the stored ones one position at
                    ' a time. Any differing byte means another save happened, so the form is
                    ' reloaded and False is returned. If every byte matches, the server timestamp
                    ' is touched before the save goes ahead.
                    For i = 0 To tsNewDateTime.Length - 1
                        If tsNewDateTime(i) <> tsOriginalTimeStamp(i) Then
                            MsgBox(CStr(GetResourceString("ConcurrencyErr_Msg")), MsgBoxStyle.Information, "calritro connect")

                            ''somehow need to set the system to a state where record can be reselected properly
                            ''just calling    'frmDespatch_Load(sender, e)' sets the variables iDespatchID etc
                            ''that are used to get the data. so they would not have the correct value
                            ''resulting in a empty form
                            Dim x As Integer
                            ' frmDespatch_Load reads iDespatchID, so the ID is zeroed for the
                            ' reload and then restored from x. This lets
                            ' LoadDespatchAndSupplierReturn fetch the current server copy of the
                            ' same despatch.
                            x = iDespatchID
                            bEnableNew = True  'just so that clicking new button will have no effect
                            dgvDetails.DataSource = Nothing
                            ' Standalone initiation and zeroed IDs make frmDespatch_Load reset the
                            ' form without loading a record.
                            meInitiationType = enumInitiationType.Standalone

                            iDespatchID = 0
                            miSupplierReturnID = 0

                            frmDespatch_Load(Nothing, Nothing)
                            iDespatchID = x
                            LoadDespatchAndSupplierReturn()
                            PopulateLookups(False)

                            ''set form mode
                            Select Case CInt(dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID"))
                                ' After reloading, Error, Cancelled and Delivered despatches open
                                ' read-only; every other status reopens the form for editing.
                                Case Is = lstDespatchStatusType("Error"), _
                                            lstDespatchStatusType("Cancelled"), _
                                            lstDespatchStatusType("Delivered")
                                    'lock down form
                                    eMode = enumMode.View
                                Case Else
                                    ''form can be edited
                                    eMode = enumMode.Edit
                            End Select

                            Return False
                        End If
                    Next

                    ''concurrency ok. update the timestamp
                    Common.oWS.ConcurrencyCheckUpdateLastUpdate(ConcurrencyObjectType.tblDespatch, iDespatchID, "Reference", cSession.DealerCode)
                End If
            End If

            ' bInsertOrder is passed to the service call; the code below only acts on it if the
            ' call sets it to True.
            iyDataRet = Common.oWS.DespatchSaveByte(CompressDataset(dsChanges), iDespatchID, bInsertOrder, UserType.Retail, cSession.DealerCode)

            ' vMessages receives the message count from DecompressDataSet, and dsReturn holds the
            ' data returned by the service.
            dsReturn = DecompressDataSet(iyDataRet, vMessages)
            ' The timestamp is read again after the save, so the next save compares against this
            ' save's update and not the one before it.
            tsOriginalTimeStamp = Common.oWS.ConcurrencyCheckGetLastUpdate(ConcurrencyObjectType.tblDespatch, iDespatchID, cSession.DealerCode)
            ' When bInsertOrder is True, the grid is unbound before dsDespatch is replaced with
            ' the returned data. The grid is then not left bound to the old DataSet.
            If bInsertOrder Then
                dgvDetails.DataSource = Nothing
                Me.dsDespatch = dsReturn.Copy
            End If
            Return bInsertOrder
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the save may go ahead. A negative miSupplierReturnID skips the server
    ''' check and returns True. When the return's status is 6 the user is warned that the return
    ''' note is cancelled, and False is returned. After an error message it returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function CheckSRNStatus() As Boolean
        Dim ds As DataSet
        Dim dr As DataRow

        Try
            ''check the status of the supplier return note.
            If miSupplierReturnID < 0 Then Return True


            ds = Common.oWS.SupplierReturnSelect(miSupplierReturnID, cSession.DealerCode)
            ' Assumes the service returns at least one tblSupplierReturn row for the ID; an empty
            ' result throws here and is shown by the handler below.
            dr = ds.Tables("tblSupplierReturn").Rows(0)
            If dr("SupplierReturnStatusID") = 6 Then
                MessageBox.Show("Changes are not allowed for " & lblDespatchReference.Text.Trim & " since supplier return note " & lblSRNReference.Text.Trim & " is cancelled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
    End Function

    ''' <summary>
    ''' Clears any existing rows and columns, then applies GridStyling and fixed settings. GridDraw
    ''' must run afterwards to add the columns.
    ''' </summary>
    Private Sub GridInitialize()

        Try

            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            'formatting properties of the datagrid
            GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = True
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' With automatic column generation off, only the columns added in GridDraw appear when
            ' a data source is bound.
            dgvDetails.AutoGenerateColumns = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    Private Sub GridDraw()
        Try


            ' The second argument is the name used to find columns below, e.g.
            ' Columns("ProductCode") at the sort. It must stay the same as those lookups.
            dgvDetails.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Product Code", "ProductCode", 160, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Description", "ProductName", 280, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(AddDataGridViewColumn("Despatched Quantity", "QtyDespatched", 90, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Outstanding Quantity", "QtyOutstandingForReturn", 90, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(AddDataGridViewColumn("Returned Quantity", "QtyReturned", 90, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Total Quantity Despatched", "TotQtyDespatchedForReturn", 90, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))


            ' ProductID is kept in the grid but hidden, and rows start sorted by product code in
            ' ascending order.
            dgvDetails.Columns("ProductID").Visible = False
            dgvDetails.Sort(dgvDetails.Columns("ProductCode"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Returns the value of the despatch before tax and stores the total tax in DespatchTax. An
    ''' exception shows a message and yields 0, the Decimal default.
    ''' </summary>
    Private Function CalculateDespatchTotal(ByRef dtDD As DataTable, ByRef dtSRI As DataTable) As Decimal

        Dim drwSupplierReturnItem As DataRow
        Dim drwDespatchDetail As DataRow
        Dim drwProduct As DataRow
        Dim iLineTotal As Decimal
        Dim iItemTotal As Decimal
        Dim iLineTax As Decimal
        Dim iDespatchTax As Decimal


        Try

            iItemTotal = 0
            iDespatchTax = 0
            iLineTotal = 0
            iLineTax = 0

            ' Trackable return items are matched to a despatch detail by DespatchDetailID and
            ' priced by the return item's Quantity. Other items are matched by ProductID and
            ' priced by that detail's QtyDespatched. Items with no matching detail add nothing.
            For Each drwSupplierReturnItem In dtSRI.Rows
                If Convert.ToBoolean(drwSupplierReturnItem("bTrackable")) = True Then
                    If Not IsDBNull(drwSupplierReturnItem("DespatchDetailID")) Then
                        If dtDD.Select("DespatchDetailID=" & drwSupplierReturnItem("DespatchDetailID")).Length > 0 Then
                            drwDespatchDetail = dtDD.Select("DespatchDetailID=" & drwSupplierReturnItem("DespatchDetailID"))(0)

                            ' A missing ProductPrice counts as 0, so the line adds nothing to
                            ' either total. Example: Quantity 3 at price 10 gives a line total of
                            ' 30.
                            iLineTotal = CDec(drwSupplierReturnItem("Quantity")) * CDec(IIf(IsDBNull(drwSupplierReturnItem("ProductPrice")), 0, drwSupplierReturnItem("ProductPrice")))
                            iItemTotal += iLineTotal
                            ' Tax is added only when the session cache holds a product table and a
                            ' matching product row; otherwise the line adds value but no tax.
                            If Not cSession.dsCache.Tables("tblProduct") Is Nothing Then
                                Dim arrDrwProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & drwDespatchDetail("ProductID"))
                                drwProduct = Nothing
                                If arrDrwProduct.Length > 0 Then drwProduct = arrDrwProduct(0)
                                If Not drwProduct Is Nothing Then
                                    ' The tax rate is treated as a percentage. With a line total
                                    ' of 30 and TaxRate 20, 30 × 20 × 0.01 adds 6 to the despatch
                                    ' tax. A missing rate counts as 0.
                                    iLineTax = iLineTotal * CDec(IIf(IsDBNull(drwProduct("TaxRate")), 0, drwProduct("TaxRate"))) * 0.01
                                    iDespatchTax += iLineTax
                                End If
                            End If
                        End If

                    End If

                Else
                    ' For non-trackable items, only the first despatch detail with the same
                    ' ProductID is used, even if several match.
                    If dtDD.Select("ProductID=" & drwSupplierReturnItem("ProductID")).Length > 0 Then
                        drwDespatchDetail = dtDD.Select("ProductID=" & drwSupplierReturnItem("ProductID"))(0)
                        iLineTotal = CDec(drwDespatchDetail("QtyDespatched")) * CDec(IIf(IsDBNull(drwSupplierReturnItem("ProductPrice")), 0, drwSupplierReturnItem("ProductPrice")))
                        iItemTotal += iLineTotal

                        If Not cSession.dsCache.Tables("tblProduct") Is Nothing Then
                            Dim arrDrwProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & drwDespatchDetail("ProductID"))
                            drwProduct = Nothing
                            If arrDrwProduct.Length > 0 Then drwProduct = arrDrwProduct(0)
                            If Not drwProduct Is Nothing Then
                                iLineTax = iLineTotal * CDec(IIf(IsDBNull(drwProduct("TaxRate")), 0, drwProduct("TaxRate"))) * 0.01
                                iDespatchTax += iLineTax
                            End If
                        End If
                    End If

                End If
            Next
            ' DespatchTax is set only on the success path; if an exception is caught, it keeps its
            ' previous value.
            DespatchTax = iDespatchTax

            Return iItemTotal
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when tblDespatchDetail exists and has at least one row. When the table
    ''' exists but is empty, the user is told to select products. When the table is missing, False
    ''' is returned with no message.
    ''' </summary>
    Private Function CheckItemsSelected() As Boolean
        Try
            Dim bFound As Boolean = False

            If Not dsDespatch.Tables("tblDespatchDetail") Is Nothing Then
                If dsDespatch.Tables("tblDespatchDetail").Rows.Count > 0 Then
                    bFound = True
                Else
                    MsgBox("Products should be selected before achieving this status", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

            Return bFound
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


    ''' <summary>
    ''' Checks each status flagged MandatoryBeforeFinalised in ascending status order. It reports
    ''' and stops at the first status that has no row in tblEventAudit. When no status is mandatory,
    ''' True is returned.
    ''' </summary>
    Private Function MandatoryStatusesFulfilled() As Boolean

        Try

            'get all mandatory statuses
            Dim orows As DataRow() = dsLookups.Tables("PurchaseOrderStatus").Select("MandatoryBeforeFinalised=" & True, "OrderStatusTypeID ASC")
            For Each orow_Mandatory As DataRow In orows
                'loop through order status audit to see if this particular mandatory status has been completed
                Dim bStatusDone As Boolean = False
                ' Any single audit row with the status's ID is enough to count that status as
                ' achieved.
                For Each orow_Audit As DataRow In dsDespatch.Tables("tblEventAudit").Select("OrderStatusID=" & orow_Mandatory("PurchaseOrderStatusID"))
                    bStatusDone = True
                Next
                If Not bStatusDone Then
                    MsgBox(String.Format("Order should have achieved {0} status before finalising", CStr(orow_Mandatory("Description"))), MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            ' After an error message the function returns False, the Boolean default, so
            ' finalising is not allowed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function
End Class
