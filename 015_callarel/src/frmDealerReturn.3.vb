' Builds and fills the authorisation grid of the dealer-return form, and resets the form for a new
' return. LoadData gets candidate rows from the web service in one of two ways, chosen by
' OrginFrom: for the scanned item text, or for rows picked in an item search. A scanned item is
' added and the method stops there. Rows from an item search are merged into the shared
' dsDealertReturn dataset, bound to dgvAuthorize through CreateGridColumnStyle and AddCol, and
' shown in red when past their refund period. Initialize clears that dataset, OpenMode,
' drSelectedItem and drSaleCustomer, so a later LoadData starts from an empty grid. Under Option
' Compare Text, every string = comparison here ignores case, including the OrginFrom checks.
Option Compare Text

Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports callarel.mCommon

Partial Public Class frmDealerReturn
    Inherits callarel.frmBase

#Region "GridStyle"
    ''' <summary>
    ''' Rebuilds every column of dgvAuthorize from scratch, so a second call drops the earlier
    ''' columns and their settings. IsReadOnly controls only Authorise, Return Reason, RA Number,
    ''' Network Disconnection Code, Return Comment and Sale Reference, plus the two quantity columns
    ''' for non-trackable items. Every other column is always read-only. With AutoGenerateColumns
    ''' off, only these columns appear, even though the bound table carries more fields.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsReadOnly As Boolean = False)
        Try
            Dim dgb As DataGridView = dgvAuthorize
            ' The shared styling helper runs first, so the properties set below override anything
            ' it set for the same properties.
            GridStylingDealerReturn(dgb)

            dgvAuthorize = dgb
            dgvAuthorize.AllowUserToAddRows = False
            dgvAuthorize.AllowUserToDeleteRows = False
            dgvAuthorize.AutoGenerateColumns = False

            dgvAuthorize.MultiSelect = False
            dgvAuthorize.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvAuthorize.AllowUserToResizeColumns = True

            dgvAuthorize.RowHeadersWidth = 22
            dgvAuthorize.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            'clear existing column
            With dgvAuthorize.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Product Name", "Name", 140, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))

                ' For trackable items both quantity columns are read-only whatever IsReadOnly
                ' says.
                If IsTrackableItem = True Then
                    .Add(AddDataGridViewColumn("Qty", "Quantity", 60, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "#0"))
                    .Add(AddDataGridViewColumn("Invoice Quantity", "InvoiceQuantity", 60, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False))
                Else
                    .Add(AddDataGridViewColumn("Qty", "Quantity", 60, DataGridViewContentAlignment.MiddleRight, IsReadOnly, GridColumnType.TextColumn, "#0"))
                    .Add(AddDataGridViewColumn("Invoice Quantity", "InvoiceQuantity", 60, DataGridViewContentAlignment.MiddleRight, IsReadOnly, GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False))
                End If

                .Add(AddDataGridViewColumn("Invoice Number", "InvoiceReference", 125, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sold Date", "SoldDate", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                ' Combo columns store the ID field named in DataPropertyName and display the text
                ' field of the lookup list. A row whose ID is not in the list will not match any
                ' combo item.
                .Add(AddDataGridViewColumn("Authorise", "DealerReturnDetailStatusID", 100, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.ComboColumn, "", Nothing, DealerReturnDetailStatusList, "Name", "DealerReturnDetailStatusID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))

                .Add(AddDataGridViewColumn("Return Reason", "ReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.ComboColumn, "", Nothing, ReturnReasonList, "ReturnReason", "ReturnReasonID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))

                .Add(AddDataGridViewColumn("RA Number", "RANumber", 75, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))

                .Add(AddDataGridViewColumn("Return Policy", "ReturnType", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Connected Date", "ConnectedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.Calender, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Trackable Detail", "TrackableDetail", 550, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Network Disconnection Code", "NetworkDisconnectionCode", 275, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.Calender, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Customer Return Window", "ReturnWindow", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Supplier Product Code", "DealerProductCode", 90, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Return Comment", "ReturnComment", 175, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Connection Reference", "ConnectionReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(AddDataGridViewColumn("Sale Reference", "SaleOrderReference", 125, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
            End With
        Catch ex As Exception
            ' The error is shown and not rethrown, so the grid can be left with only the columns
            ' added before the failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
#End Region

#Region "Search/Load"
    ''' <summary>
    ''' Binds the grid to the default view of tblDealerReturnDetail in mDealerReturn after AddCol
    ''' has run on that table. dvSearchData keeps this view, and LoadData reads dvSearchData.Table
    ''' for its duplicate-scan check, so this binding must exist before a scan is loaded.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            AddCol(mDealerReturn.Tables("tblDealerReturnDetail"))
            dvSearchData = mDealerReturn.Tables("tblDealerReturnDetail").DefaultView
            With dvSearchData
                .AllowDelete = True
                .AllowEdit = True
                .AllowNew = True
            End With
            dgvAuthorize.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a scanned row was added, when the scan was a duplicate, or when the final
    ''' table has rows. Returns False when the scan finds nothing or the table ends up empty. It
    ''' also returns its default False after the ValidateDealer exit or after an exception is shown.
    ''' </summary>
    Private Function LoadData(ByVal strTrackableItem As String, ByVal strProductCode As String, ByVal iProductID As Integer, ByVal iSaleOrderDetailID As Integer, ByVal IsTrackable As Boolean) As Boolean
        Dim mdsDealerReturn As DataSet
        Dim strCheck As String = ""
        Dim strIMEI As String = ""
        Dim dsSearchResult As New DataSet

        Try
            If OrginFrom = "Parent" Then
                ' Queries the service with the current Dealer and the scanned text as the search
                ' value.
                mdsDealerReturn = oWS.ListDealerReturnItemSearch(Dealer, 0, txtScanItem.Text, 0, "", "", "1/1/1800", "1/1/1800", "", cSession.DealerCode)
                strIMEI = txtScanItem.Text
                If OrginFrom = "Parent" Then
                    ' Copies the rows already on screen into a scratch dataset, so the duplicate
                    ' check can search them without touching the bound table.
                    dsSearchResult.Merge(dvSearchData.Table)
                    If CheckReplicateTrackableAvailability(dsSearchResult, strIMEI) = True Then
                        MsgBox("This item has been added already.", MsgBoxStyle.Information, "calritro connect")
                        ' OrginFrom is cleared only on a duplicate. The success path below returns
                        ' with it still set to Parent.
                        OrginFrom = ""
                        Return True
                    End If
                    Dim drItems() As DataRow
                    ' Select with no filter returns every row of the result, so the length check
                    ' is what catches an empty search.
                    drItems = mdsDealerReturn.Tables("tblDealerReturnDetail").Select
                    If drItems Is Nothing OrElse drItems.Length <= 0 Then
                        Return False
                    End If
                    ' Only the first match is used, and its quantity is forced to 1. For example,
                    ' a scan matching three service rows adds just one row with Quantity 1.
                    drItems(0)("Quantity") = 1
                    ' The row is copied into dsGridData and also passed to AddDatatoGrid. This
                    ' path returns before the column additions, merging and red highlighting
                    ' further down.
                    dsGridData.Tables(0).ImportRow(drItems(0))
                    AddDatatoGrid(drItems)
                    Return True
                End If
                If mdsDealerReturn.Tables(0).Rows.Count = 0 Then
                    MsgBox(" Trackable Item not found.", MsgBoxStyle.Information, "calritro connect")
                    Return True
                End If

            ElseIf OrginFrom = "ItemSearchDealerReturn" Then
                ' Passing -1 as the first argument serves only to obtain the result's table
                ' layout. Clone on the next line keeps that schema and drops every returned row.
                mdsDealerReturn = oWS.ListDealerReturnItemSearch(-1, 0, "", 0, "", "", "1/1/1800", "1/1/1800", "", cSession.DealerCode)

                mdsDealerReturn = mdsDealerReturn.Clone
                Dim i As Integer = 0
                ' Each selected row is imported unless dsDealertReturn already holds a row with
                ' the same SaleOrderDetailID. For example, selecting IDs 10 and 11 when 10 is
                ' already listed imports only 11. The counter i walks drSelectedItem in step with
                ' the For Each.
                For Each dr As DataRow In drSelectedItem
                    If Not dsDealertReturn Is Nothing Then
                        If dsDealertReturn.Tables.Count > 0 Then
                            If dsDealertReturn.Tables("tblDealerReturnDetail").Select("SaleOrderDetailID= " & drSelectedItem(i)("SaleOrderDetailID").ToString).Length = 0 Then

                                mdsDealerReturn.Tables(0).ImportRow(drSelectedItem(i))

                            End If
                        Else
                            mdsDealerReturn.Tables(0).ImportRow(drSelectedItem(i))
                        End If
                    Else
                        mdsDealerReturn.Tables(0).ImportRow(drSelectedItem(i))
                    End If
                    i += 1
                Next
            End If
            ' AcceptChanges marks the imported rows Unchanged, and Merge keeps that state, so they
            ' enter dsDealertReturn as unchanged rather than Added rows.
            mdsDealerReturn.AcceptChanges()

            ' When ValidateDealer returns True, the function leaves with its default False before
            ' any columns are added or the grid is rebound.
            If ValidateDealer(mdsDealerReturn) = True Then
                Exit Function
            End If
            ' Called with the default IsReadOnly False, so the editable columns open for editing.
            ' The columns are rebuilt before the grid is rebound.
            CreateGridColumnStyle()

            ' These fields are read by the grid and by the OpenMode copy loop. Columns.Add throws
            ' if a column of that name already exists, and the Catch reports it.
            With mdsDealerReturn.Tables(0)
                .Columns.Add("NetworkDisconnectionCode")
                .Columns.Add("RANumber")
                .Columns.Add("DisconnectedDate")
                .Columns.Add("DealerProductCode")
                .Columns.Add("CreatedDate")
                .Columns.Add("UpdatedDate")
                .Columns.Add("CreatedEmployeeID")
                .Columns.Add("UpdatedEmployeeID")
            End With
            ' Outside OpenMode the new rows are merged into whatever dsDealertReturn already
            ' holds, so repeated item searches accumulate rows.
            If OpenMode = False Then
                If dsDealertReturn Is Nothing Then
                    dsDealertReturn = New DataSet
                End If
                dsDealertReturn.Merge(mdsDealerReturn.Tables(0))
            Else
                ' In OpenMode the existing rows are set aside in dsDRT, and dsDealertReturn is
                ' rebuilt from the new rows' schema. The old rows are then appended after the new
                ' ones.
                Dim dsDRT As DataSet
                dsDRT = dsDealertReturn.Copy
                dsDealertReturn = mdsDealerReturn.Clone
                dsDealertReturn.Merge(mdsDealerReturn.Tables(0))
                ' Save-new and Note are enabled only when this load contributed at least one row,
                ' whatever the earlier rows were.
                If mdsDealerReturn.Tables(0).Rows.Count <> 0 Then
                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                Else
                    btnSaveNew.Enabled = False
                    btnNote.Enabled = False
                End If

                Dim iCount As Integer = 0
                If Not dsDRT Is Nothing Then
                    If dsDRT.Tables("tblDealerReturnDetail").Rows.Count > 0 Then
                        For Each dr As DataRow In dsDRT.Tables("tblDealerReturnDetail").Rows
                            ' Each earlier row is rebuilt field by field instead of imported. It
                            ' therefore gets RowState Added, today's CreatedDate and the logged-in
                            ' employee as creator. Any column not assigned here stays null.
                            Dim drNew As DataRow = dsDealertReturn.Tables("tblDealerReturnDetail").NewRow
                            ' iCount indexes the same row that dr refers to, one step per pass.
                            drNew("DealerReturnDetailID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DealerReturnDetailID")
                            drNew("DealerReturnID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DealerReturnID")
                            drNew("NetworkDisconnectionCode") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("NetworkDisconnectionCode")
                            drNew("SoldDate") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("SoldDate")
                            drNew("DisconnectedDate") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DisconnectedDate")
                            drNew("ReturnTypeID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ReturnTypeID")
                            drNew("ReturnWindow") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ReturnWindow")
                            drNew("ProductID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ProductID")
                            drNew("Quantity") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("Quantity")
                            drNew("ReturnReasonID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ReturnReasonID")
                            drNew("returnComment") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("returnComment")
                            drNew("trackableItemID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("trackableItemID")
                            drNew("ConnectionReference") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ConnectionReference")
                            drNew("InvoiceReference") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("InvoiceReference")
                            drNew("SaleOrderreference") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("SaleOrderreference")
                            drNew("DealerreturnDetailStatusID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DealerreturnDetailStatusID")
                            drNew("SupplierID") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("SupplierID")
                            drNew("Name") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("name")
                            drNew("OurProductCode") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("OurProductCode")
                            drNew("ReturnType") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("ReturnType")
                            drNew("RefundReturnPeriod") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("RefundReturnPeriod")
                            drNew("NetworkDisconnectionCode") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("NetworkDisconnectionCode")
                            drNew("RANumber") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("RANumber")
                            drNew("DisconnectedDate") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DisconnectedDate")
                            drNew("DealerProductCode") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("DealerProductCode")
                            drNew("TrackableDetail") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("TrackableDetail")
                            drNew("IMEI") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("IMEI")
                            drNew("SIMSERIAL") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("SIMSERIAL")
                            drNew("PhoneNo") = dsDRT.Tables("tblDealerReturnDetail").Rows(iCount)("PhoneNo")
                            drNew("CreatedDate") = Date.Today
                            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dsDealertReturn.Tables("tblDealerReturnDetail").Rows.Add(drNew)

                            iCount = iCount + 1
                        Next
                    End If

                Else
                    dsDealertReturn = mdsDealerReturn
                End If
            End If
            ' AddCol runs on the final table before binding, and the grid then shows that table's
            ' default view.
            AddCol(dsDealertReturn.Tables("tblDealerReturnDetail"))
            dgvAuthorize.DataSource = dsDealertReturn.Tables("tblDealerReturnDetail").DefaultView
            ' Grid row i is matched to table row i, so the colouring depends on the view listing
            ' rows in table order. Deleted rows are skipped because reading their current values
            ' throws.
            For i As Integer = 0 To dgvAuthorize.Rows.Count - 1
                If dsDealertReturn.Tables("tblDealerReturnDetail").Rows(i).RowState <> DataRowState.Deleted Then
                    ' A row turns red when it was sold before today minus RefundReturnPeriod days.
                    ' With a 30-day period, a sale 31 days ago is red and a sale exactly 30 days
                    ' ago is not. A null SoldDate or RefundReturnPeriod makes this line throw, and
                    ' the Catch reports it.
                    If dsDealertReturn.Tables("tblDealerReturnDetail").Rows(i)("SoldDate") < Date.Today.AddDays(-CInt(dsDealertReturn.Tables("tblDealerReturnDetail").Rows(i)("RefundReturnPeriod"))) Then
                        dgvAuthorize.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If

                End If
            Next

            ' The editable-cell colouring runs after the red fore colour is set, then
            ' SetSelectedQty runs on the bound rows.
            GridStylingSetEditableColorDealerReturn(dgvAuthorize)

            SetSelectedQty()

            ' ISTackableFordealerReturn is cleared after every load that reaches this point.
            ISTackableFordealerReturn = False
            ' Tables(0) is the detail table here. When it has rows, NewOpenEnable(False) also runs
            ' before returning True.
            If dsDealertReturn.Tables(0).Rows.Count > 0 Then
                NewOpenEnable(False)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

#Region "Method"
    ''' <summary>
    ''' Puts the form back to a blank new-return state. Scanning and item removal are enabled,
    ''' search and range are disabled, and the header fields become editable and empty. The
    ''' sub-status checkboxes are cleared and disabled, and printing is off. It also drops the
    ''' detail dataset, the selected search rows, the customer row and OpenMode, so the next
    ''' LoadData merges into an empty dataset instead of taking the OpenMode path.
    ''' </summary>
    Private Sub Initialize()
        txtScanItem.Enabled = True
        btnSearch.Enabled = False
        btnTrackableRange.Enabled = False
        btnRemoveItem.Enabled = True

        txtScanItem.ReadOnly = False
        txtRequestSubmittedBy.ReadOnly = False
        txtRequestSubmittedBy.Text = ""

        If Not dsDealertReturn Is Nothing Then
            ' Reset removes the tables and their schema, not just the rows, and the dataset is
            ' then replaced by a new empty one.
            dsDealertReturn.Reset()
            dsDealertReturn = New DataSet
        End If

        miDealerReturnstatus = 1
        lnklblDealer.Text = ""
        dtpAuthorizationIssued.Value = Date.Now
        dtpAuthorizationIssued.Checked = False
        txtCourier.Text = ""
        txtCourier.Text = ""
        cmbCourier.SelectedValue = -1
        dtpRequestSubmitted.Value = Date.Now
        dtpRequestSubmitted.Checked = False
        cmbCourier.SelectedValue = -1
        cmbDespatchMethod.SelectedValue = 1
        pDISPATMATCHMETHOD = True
        dgvAuthorize.DataSource = Nothing
        drSaleCustomer = Nothing
        iCustomerID = 0
        If Not dsDealertReturn Is Nothing Then dsDealertReturn.Reset()
        STATUS = Nothing
        ' Clear removes the rows of every table in mdsDealertReturn but keeps its schema.
        mdsDealertReturn.Clear()
        CourierSelected = False
        drSelectedItem = Nothing
        OpenMode = False
        txtScanItem.Text = ""
        btnSave.Enabled = True
        OpenMode = False

        setHeaderFieldState(True)


        btnNew.Enabled = True

        lblDealerReturnStatus.Text = ""

        btnComplete.Enabled = False
        btnCancelGRA.Enabled = False

        chkCreditNoteRaised.Checked = False
        chkGRAIssued.CheckState = CheckState.Unchecked
        chkReceived.Checked = False

        ' The checkbox colours are set after the three checkboxes are unchecked, so they reflect
        ' the cleared state.
        SetSubStatusCheckBoxColour(Panel3)

        Note = ""

        SetSubstatusCheckBoxEnableState(False)

        btnPrint.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches the three sub-status checkboxes together. Initialize passes False.
    ''' </summary>
    Private Sub SetSubstatusCheckBoxEnableState(ByVal state As Boolean)
        chkCreditNoteRaised.Enabled = state
        chkGRAIssued.Enabled = state
        chkReceived.Enabled = state
    End Sub

    ''' <summary>
    ''' Takes the name from drSaleCustomer and returns an empty string when no customer row is set.
    ''' Concatenating with an empty string turns a DBNull name into empty text. Any other error is
    ''' rethrown to the caller.
    ''' </summary>
    Private Function getDealer(ByVal iDealerID As Integer) As String
        Try
            If IsNothing(drSaleCustomer) Then
                Return ""
            End If
            Return drSaleCustomer("OrganisationName") & ""
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

End Class
