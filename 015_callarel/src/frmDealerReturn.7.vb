' Loads a dealer return into the form, merges newly picked items into its detail grid, and cancels
' the return through the web service. OpenReturn fills dsDealertReturn (header values for the
' controls) and mDealerReturn (the header and detail tables that are edited and saved), either
' from the service or from the saved dataset kept after a save. The status ID then decides whether
' the form is editable. AddDatatoGrid and CancelReturn both work on mDealerReturn, and
' CancelReturn reads its header row 0 directly, so that dataset must already be loaded. Option
' Compare Text makes VB string comparisons such as the "non trackable item" check ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mCommon
Partial Public Class frmDealerReturn
    Inherits frmBase





    ''' <summary>
    ''' Merges the selected search rows into tblDealerReturnDetail and rebinds dgvAuthorize to that
    ''' table's DefaultView. A trackable item that is already listed is left as it is. A
    ''' non-trackable item that matches an existing line on product code, invoice and sale order
    ''' detail has its quantity added to that line. Anything else becomes a new row filled from the
    ''' search row.
    ''' </summary>
    Private Sub AddDatatoGrid(ByVal drSelected() As DataRow)
        Dim drNewRow As DataRow
        Dim drExistingRow() As DataRow
        Dim drsearchedRow As DataRow


        Try

            ' IsAdded is reset for each source row, so every row chooses on its own between "merge
            ' into existing" and "fill a new row".
            For Each drsearchedRow In drSelected
                Dim IsAdded As Boolean = False
                If mDealerReturn IsNot Nothing Then
                    If mDealerReturn.Tables("tblDealerReturnDetail").Rows.Count > 0 Then
                        ' A null trackableItemID is put into the filter as 0, so a non-trackable
                        ' item only matches a detail row whose TrackableItemID is 0.
                        drExistingRow = mDealerReturn.Tables("tblDealerReturnDetail").Select("TrackableItemID=" & IIf(IsDBNull(drsearchedRow("trackableItemID")) = True, 0, drsearchedRow("trackableItemID")))

                        If drExistingRow.Length > 0 Then

                            ' The trackable item is already on the return, so IsAdded skips the
                            ' field copy below and picking the same serial twice adds nothing.
                            drNewRow = mDealerReturn.Tables("tblDealerReturnDetail").Select("TrackableItemID=" & drsearchedRow("trackableItemID"))(0)
                            drNewRow("DealerReturnDetailID") = drNewRow("DealerReturnDetailID")
                            IsAdded = True
                        Else
                            If IsDBNull(drsearchedRow("trackableItemID")) Then
                                ' Non-trackable lines are matched on DealerProductCode (a null
                                ' OurProductCode becomes 0), InvoiceReference and
                                ' SaleOrderDetailID, all as quoted strings in the filter.
                                drExistingRow = mDealerReturn.Tables("tblDealerReturnDetail").Select("DealerProductCode='" & IIf(IsDBNull(drsearchedRow("OurProductCode")) = True, 0, drsearchedRow("OurProductCode")) & "' and InvoiceReference ='" & drsearchedRow("InvoiceReference") & "' and SaleOrderDetailID='" & drsearchedRow("SaleOrderDetailID") & "'")
                                If drExistingRow.Length > 0 Then
                                    drNewRow = drExistingRow(0)
                                    drNewRow("DealerReturnDetailID") = drNewRow("DealerReturnDetailID")
                                    ' Quantities add up on the merged line, so an existing
                                    ' quantity of 2 plus a selected quantity of 3 gives 5.
                                    drNewRow("Quantity") = CInt(drNewRow("Quantity")) + CInt(drsearchedRow("Quantity"))
                                    IsAdded = True
                                Else
                                    ' The row is added to the table before its fields are set, and
                                    ' it takes the DealerReturnDetailID of the search row.
                                    drNewRow = mDealerReturn.Tables("tblDealerReturnDetail").NewRow()

                                    mDealerReturn.Tables("tblDealerReturnDetail").Rows.Add(drNewRow)
                                    drNewRow("DealerReturnDetailID") = drsearchedRow("DealerReturnDetailID")
                                End If
                            Else
                                drNewRow = mDealerReturn.Tables("tblDealerReturnDetail").NewRow()

                                mDealerReturn.Tables("tblDealerReturnDetail").Rows.Add(drNewRow)
                                drNewRow("DealerReturnDetailID") = drsearchedRow("DealerReturnDetailID")

                            End If
                        End If


                    Else 'add new
                        ' The detail table is empty, so nothing can match and each selected row
                        ' becomes a new line.
                        drNewRow = mDealerReturn.Tables("tblDealerReturnDetail").NewRow()

                        mDealerReturn.Tables("tblDealerReturnDetail").Rows.Add(drNewRow)

                        drNewRow("DealerReturnDetailID") = drsearchedRow("DealerReturnDetailID")
                    End If

                End If

                If IsAdded = False Then

                    With drNewRow
                        ' An open return's DealerReturnRef wins over the DealerReturnID carried on
                        ' the search row.
                        .Item("DealerReturnID") = IIf(DealerReturnRef <> Nothing, DealerReturnRef, drsearchedRow("DealerReturnID"))
                        .Item("NetworkDisconnectionCode") = DBNull.Value
                        .Item("RANumber") = DBNull.Value
                        .Item("SoldDate") = drsearchedRow("SoldDate")
                        .Item("DisconnectedDate") = DBNull.Value
                        .Item("ReturnTypeID") = drsearchedRow("ReturnTypeID")
                        .Item("ReturnWindow") = DBNull.Value
                        ' DealerProductCode and DisconnectedDate are nulled here but assigned
                        ' again from the search row further down, so those later values are the
                        ' ones kept.
                        .Item("DealerProductCode") = DBNull.Value
                        .Item("ProductID") = drsearchedRow("ProductID")
                        .Item("Quantity") = drsearchedRow("Quantity")
                        .Item("InvoiceQuantity") = drsearchedRow("InvoiceQuantity")
                        .Item("ReturnReasonID") = drsearchedRow("ReturnReasonID")
                        .Item("ReturnComment") = drsearchedRow("ReturnComment")
                        .Item("TrackableItemID") = drsearchedRow("trackableItemID")
                        .Item("ConnectionReference") = drsearchedRow("ConnectionReference")
                        .Item("InvoiceReference") = drsearchedRow("InvoiceReference")
                        .Item("SaleOrderReference") = drsearchedRow("SaleOrderReference")
                        .Item("DealerReturnDetailStatusID") = drsearchedRow("DealerReturnDetailStatusID")
                        .Item("SupplierID") = drsearchedRow("SupplierID")
                        ' CreatedDate and CreatedEmployeeID record the current time and the
                        ' logged-in employee, and the update audit fields start as null.
                        .Item("CreatedDate") = Date.Now
                        .Item("UpdatedDate") = DBNull.Value
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("UpdatedEmployeeID") = DBNull.Value
                        .Item("LastUpdated") = DBNull.Value
                        .Item("SaleOrderDetailID") = drsearchedRow("SaleOrderDetailID")
                        .Item("name") = drsearchedRow("name")
                        .Item("ProductCode") = drsearchedRow("ProductCode")
                        ' A blank or whitespace-only TrackableDetail is stored as "non trackable
                        ' item", the same label OpenReturn tests for when it looks up names and
                        ' invoice quantities.
                        If Trim(drsearchedRow("TrackableDetail").ToString()) = "" Then
                            .Item("TrackableDetail") = "non trackable item"
                        Else
                            .Item("TrackableDetail") = drsearchedRow("TrackableDetail")
                        End If
                        .Item("RefundReturnPeriod") = drsearchedRow("RefundReturnPeriod")
                        .Item("DealerProductCode") = drsearchedRow("OurProductCode")
                        .Item("DisconnectedDate") = drsearchedRow("DisconnectedDate")
                        .Item("connectedDate") = drsearchedRow("connectedDate")
                    End With

                End If

            Next

            ' AddCol runs after all rows are in place and before the view is bound.
            AddCol(mDealerReturn.Tables("tblDealerReturnDetail"))

            dvSearchData = mDealerReturn.Tables("tblDealerReturnDetail").DefaultView
            With dvSearchData
                ' Grid users can edit cells but cannot add or delete rows through the view.
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = True
            End With

            ' The DataSource is cleared first so that the grid rebinds, even though the same view
            ' object is assigned again.
            dgvAuthorize.DataSource = Nothing
            dgvAuthorize.DataSource = dvSearchData

        Catch ex As Exception

            ' Any failure in the merge is reported in a message box, and the rows processed before
            ' it stay in the table.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the return named by DealerReturnRef and does nothing when that is unset. With
    ''' bAfterSaved the data comes from dsDealerReturnSaved instead of the service. It then sets the
    ''' header controls and switches the form between editable and read-only by status. Finally it
    ''' fills missing names and invoice quantities on non-trackable lines and marks lines whose
    ''' refund period has run out.
    ''' </summary>
    Public Sub OpenReturn(Optional ByVal bAfterSaved As Boolean = False)

        Try
            Dim ds As DataSet
            If DealerReturnRef <> Nothing Then
                If bAfterSaved = True Then
                    ds = New DataSet
                    ' After a save, the "New" tables are copied and renamed into the usual names
                    ' to act as the header data. mDealerReturn is built separately from the saved
                    ' dataset's plain tblDealerReturn and tblDealerReturnDetail.
                    ds.Merge(dsDealerReturnSaved.Tables("tblDealerReturnNew"))
                    ds.Merge(dsDealerReturnSaved.Tables("tblDealerReturnDetailNew"))
                    ds.Tables("tblDealerReturnNew").TableName = "tblDealerReturn"
                    ds.Tables("tblDealerReturnDetailNew").TableName = "tblDealerReturnDetail"

                    Dim dsSelect As New DataSet
                    dsSelect.Merge(dsDealerReturnSaved.Tables("tblDealerReturn"))
                    dsSelect.Merge(dsDealerReturnSaved.Tables("tblDealerReturnDetail"))

                    mDealerReturn = dsSelect
                Else

                    ' Header data for the display and the editable mDealerReturn come from two
                    ' separate service calls.
                    ds = oWS.DealerReturnDeatailSelect(DealerReturnRef, 0, False, cSession.DealerCode)
                    mDealerReturn = oWS.DealerReturnSelect(cSession.DealerCode, DealerReturnRef, 0)
                End If
            Else
                Exit Sub
            End If

            dsDealertReturn = ds

            ' The header controls are only set when the header table has a row, and every value is
            ' read from row 0.
            If dsDealertReturn.Tables(0).Rows.Count > 0 Then

                iCustomerID = dsDealertReturn.Tables(0).Rows(0)("DealerID").ToString
                lblGRAnumber.Text = dsDealertReturn.Tables(0).Rows(0)("Reference").ToString
                ' The dealer name is read from the first table of mDealerReturn, not from
                ' dsDealertReturn.
                lnklblDealer.Text = mDealerReturn.Tables(0).Rows(0)("Dealer").ToString
                ' A null date leaves the picker as it was.
                If Not IsDBNull(dsDealertReturn.Tables(0).Rows(0)("AuthorizationIssuedDate")) Then
                    dtpAuthorizationIssued.Value = dsDealertReturn.Tables(0).Rows(0)("AuthorizationIssuedDate").ToString
                End If
                ' A stored courier name switches the form to the free-text courier box in place of
                ' the combo.
                If dsDealertReturn.Tables(0).Rows(0)("CourierName").ToString.Trim <> "" Then
                    txtCourier.Text = dsDealertReturn.Tables(0).Rows(0)("CourierName").ToString
                    txtCourier.Visible = True
                    cmbCourier.Visible = False
                End If

                lblDealerReturnStatus.Text = dsDealertReturn.Tables(0).Rows(0)("DealerReturnStatus").ToString()
                Note = dsDealertReturn.Tables(0).Rows(0)("Notes").ToString
                dtpRequestSubmitted.Value = dsDealertReturn.Tables(0).Rows(0)("RequestSubmittedDate").ToString
                txtRequestSubmittedBy.Text = dsDealertReturn.Tables(0).Rows(0)("RequestSubmittedBy").ToString
                ' An empty CourierID selects value 0 in the courier combo.
                cmbCourier.SelectedValue = IIf(dsDealertReturn.Tables(0).Rows(0)("CourierID").ToString = "", 0, dsDealertReturn.Tables(0).Rows(0)("CourierID").ToString)
                cmbDespatchMethod.SelectedValue = dsDealertReturn.Tables(0).Rows(0)("DispatchMethodID").ToString
                chkCreditNoteRaised.Checked = dsDealertReturn.Tables(0).Rows(0)("isCreditNoteRaised").ToString
                miDealerReturnstatus = dsDealertReturn.Tables(0).Rows(0)("DealerReturnStatusID")

                Dim cs As CheckState
                ' A null Received is treated as 0. The values 0, 1 and 2 map to unchecked,
                ' indeterminate and checked. Any other value leaves cs at its default, which is
                ' Unchecked.
                Select Case CInt(IIf(IsDBNull(dsDealertReturn.Tables(0).Rows(0)("Received")), 0, dsDealertReturn.Tables(0).Rows(0)("Received")))
                    Case 0
                        cs = CheckState.Unchecked
                    Case 1
                        cs = CheckState.Indeterminate
                    Case 2
                        cs = CheckState.Checked
                End Select

                chkReceived.CheckState = cs

                mdsDealertReturn = Nothing
                mdsDealertReturn = dsDealertReturn

                ' Status IDs 1 and 5 open the return for editing, and every other status makes it
                ' read-only.
                If dsDealertReturn.Tables(0).Rows(0)("DealerReturnStatusID").ToString = "1" OrElse dsDealertReturn.Tables(0).Rows(0)("DealerReturnStatusID").ToString = "5" Then
                    CreateGridColumnStyle(False)
                    btnRemoveItem.Enabled = True
                    btnSearch.Enabled = True
                    btnTrackableRange.Enabled = True
                    btnSave.Enabled = True
                    btnComplete.Enabled = mbAllowToComplete
                    txtScanItem.Enabled = True
                    txtRequestSubmittedBy.ReadOnly = False
                    DealerReturnFinalized = False
                    setControls(Level.OpenReturn)
                    txtScanItem.Enabled = True


                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    btnReturnDetail.Enabled = True
                Else
                    CreateGridColumnStyle(True)
                    btnRemoveItem.Enabled = False
                    btnSearch.Enabled = False
                    btnTrackableRange.Enabled = False
                    btnSave.Enabled = False
                    btnComplete.Enabled = False
                    txtScanItem.Enabled = False
                    txtRequestSubmittedBy.ReadOnly = True
                    DealerReturnFinalized = True

                    ' In read-only mode, the GRA issued box is ticked only for status 4.
                    If miDealerReturnstatus = 4 Then
                        chkGRAIssued.Checked = True
                    Else
                        chkGRAIssued.Checked = False
                    End If

                    btnSaveNew.Enabled = False
                    btnNote.Enabled = True
                    setControls(Level.OpenComformReturn)
                    txtScanItem.Enabled = False
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnReturnDetail.Enabled = False
                End If


                ' Adding a column that already exists throws, and the empty Catch absorbs that, so
                ' a table that already has InvoiceQuantity keeps it.
                Try
                    mDealerReturn.Tables("tblDealerReturnDetail").Columns.Add("InvoiceQuantity")
                Catch ex As Exception

                End Try

                ' Each detail line gets the "non trackable item" label when it has no
                ' TrackableDetail, and only lines with that label get the lookups below.
                For Each dr As DataRow In mDealerReturn.Tables("tblDealerReturnDetail").Rows

                    If dr("TrackableDetail").ToString() = "" Then
                        dr("TrackableDetail") = "non trackable item"
                    End If
                    If dr("TrackableDetail") = "non trackable item" Then
                        Dim isItemName As String = dr("Name") & ""
                        ' When the line has no name, the product search by dealer product code
                        ' supplies one. The name found here is only used by the invoice quantity
                        ' search further down.
                        If isItemName = "" Then
                            Dim dsItemProduct As DataSet
                            ' An empty product search result leaves the name blank.
                            dsItemProduct = oWS.ProductSearch("", dr("dealerproductCode"), "", 0, "", 1, 0, 0, "", cSession.DealerCode)
                            If dsItemProduct.Tables(0).Rows.Count > 0 Then
                                isItemName = dsItemProduct.Tables(0).Rows(0)("name").ToString()
                            End If
                        End If
                        ' An InvoiceQuantityNew column, when present, is copied into
                        ' InvoiceQuantity. Otherwise the first result of the dealer's item search
                        ' by name supplies it, and if there is no result the line keeps its
                        ' current value.
                        If mDealerReturn.Tables("tblDealerReturnDetail").Columns.Contains("InvoiceQuantityNew") Then
                            dr("InvoiceQuantity") = dr("InvoiceQuantityNew")
                        Else
                            Dim dsSearch As New DataSet
                            dsSearch = oWS.ListDealerReturnItemSearch(Val(mDealerReturn.Tables(0).Rows(0)("DealerID").ToString), 0, "", 0, isItemName, "", "1/1/1800", "1/1/1800", "", cSession.DealerCode)
                            If dsSearch.Tables(0).Rows.Count > 0 Then
                                dr("InvoiceQuantity") = dsSearch.Tables(0).Rows(0)("InvoiceQuantity")
                            End If
                        End If
                    End If
                Next
                ' Status 3 replaces whatever status text came from the data with "Cancelled".
                If dsDealertReturn.Tables(0).Rows(0)("DealerReturnStatusID").ToString = "3" Then
                    lblDealerReturnStatus.Text = "Cancelled"
                End If


                AddCol(mDealerReturn.Tables("tblDealerReturnDetail"))

                ' dvSearchData and the grid share the detail table's DefaultView, so edits in the
                ' grid go straight into mDealerReturn.
                dvSearchData = mDealerReturn.Tables("tblDealerReturnDetail").DefaultView

                dgvAuthorize.DataSource = mDealerReturn.Tables("tblDealerReturnDetail").DefaultView
                GridStylingSetEditableColorDealerReturn(dgvAuthorize)

            End If
            Dim r As Integer
            ' Grid row r is matched to table row r, which relies on the view showing the table
            ' rows in their own order.
            For r = 0 To dgvAuthorize.Rows.Count - 1
                If mDealerReturn.Tables("tblDealerReturnDetail").Rows(r).RowState <> DataRowState.Deleted Then
                    ' A line is shown in red when its SoldDate is more than RefundReturnPeriod
                    ' days ago. For example, with a period of 30, an item sold 45 days ago turns
                    ' red and one sold 20 days ago does not.
                    If mDealerReturn.Tables("tblDealerReturnDetail").Rows(r)("SoldDate") IsNot DBNull.Value AndAlso (mDealerReturn.Tables("tblDealerReturnDetail").Rows(r)("SoldDate") < Date.Today.AddDays(-CInt(mDealerReturn.Tables("tblDealerReturnDetail").Rows(r)("RefundReturnPeriod")))) Then
                        dgvAuthorize.Rows(r).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If
            Next

            ' Printing is enabled once loading finishes without an exception, even when the header
            ' table had no rows.
            btnPrint.Enabled = True


        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try


    End Sub


    ''' <summary>
    ''' Sets the header status of the loaded return and saves the whole of mDealerReturn through the
    ''' service. It returns True after a save attempt. It returns False when the return has a
    ''' Received value or when an exception is caught.
    ''' </summary>
    Private Function CancelReturn(Optional ByVal Status As Integer = -99) As Boolean
        Try


            Dim drDealerReturn As DataRow
            ' Only header row 0 of tblDealerReturn is changed. The detail rows are sent unchanged
            ' along with it.
            drDealerReturn = mDealerReturn.Tables("tblDealerReturn").Rows(0)


            ' A return can only be cancelled while Received is null, and any stored value,
            ' including 0, blocks it.
            If IsDBNull(drDealerReturn("Received")) Then
                ' Called with no argument, -99 stands for "no status given" and the status becomes
                ' 1, while CancelReturn(3) stores 3.
                drDealerReturn("DealerReturnStatusID") = IIf(Status = -99, 1, Status)
                drDealerReturn("CreatedDate") = Date.Now
                drDealerReturn("UpdatedDate") = Date.Now
                drDealerReturn("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drDealerReturn("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drDealerReturn("RequestSubmittedBy") = txtRequestSubmittedBy.Text
                drDealerReturn("Notes") = sNote

                Dim btCompressed() As Byte
                Dim canReturn As Integer = 0
                ' The dataset is compressed before sending, and the service answers with
                ' compressed bytes that are unpacked only when something came back.
                btCompressed = oWS.SaveDealerReturnByteWithTransaction(CompressDataset(mDealerReturn), cSession.DealerCode)
                Dim mdsDecompressed As DataSet = Nothing

                If Not btCompressed Is Nothing Then
                    mdsDecompressed = DecompressDataSet(btCompressed, canReturn)

                End If
                ' The label and success message are shown whatever status value was written.
                lblDealerReturnStatus.Text = "Cancelled"
                MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
                CancelReturn = True
            Else
                ' The function returns here without setting its result, so the caller gets False.
                MsgBox("Cannot cancel after receiving.", MsgBoxStyle.Information, "calritro connect")

                Exit Function

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
End Class
