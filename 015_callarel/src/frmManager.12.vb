' Fills the manager form's shared dgvDetails grid with one of several pending-work lists, and
' colours grid rows that need attention. Each list method sends the logged-in session's site,
' employee and dealer, plus the current filter controls, to a web-service call on oWS. It
' decompresses the returned bytes into a DataSet with mCommon.DecompressDataSet and binds one
' named table's DefaultView to dgvDetails, usually sorted ascending by a date column. Some lists
' keep the DataSet in form fields (dsPickListPending, dsFulfillmentDespatchPending,
' dsStatusUpdate) or add client-only columns before binding. Every method catches its own
' exceptions and shows the message in a box instead of passing them on.
Imports Calritro.View.Common
Imports salestar.classes.DistributionInvoicePending
Imports salestar.classes.PendingDespatchCollection
Imports Calritro.View.Utility.Withdraw
Imports salestar.classes.SaleOrderSearch
Imports salestar.classes.SystemLog
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports salestar.classes.Sale

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "list"

    ''' <summary>
    ''' Loads the pick-list view filtered by the txt3 reference and customer boxes, channel and
    ''' dealer category. The DataSet is kept in dsPickListPending, which ListPendingDespatch also
    ''' overwrites, so the field holds whichever of the two ran last.
    ''' </summary>
    Private Sub ListPendingPickLists()
        Try
            Dim intSession As Integer
            Dim byt As Byte()

            byt = oWS.PendingPickListSearchForManagerByte(2, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode, txt3SaleOrderRef.Text.Trim, txt3Customer.Text.Trim, 0, CInt(cbo3Channel.SelectedValue), CInt(cmbDealerCategory.SelectedValue))
            ' intSession is passed in at its default of 0 and is not read after the call.
            dsPickListPending = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As DataView = dsPickListPending.Tables("tblSaleByWarehouseStatus").DefaultView

            dgvDetails.DataSource = dv


            ' Columns("SaleDate") returns Nothing when the table lacks that column, and Sort then
            ' throws; the Catch below reports it after the grid has already been rebound.
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
            ' The grid now holds new rows, so the select-all box is cleared to match.
            chkSelectAll.Checked = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the Fulfilment despatch pending list
    ''' </summary>
    Private Sub ListFulfilmentDespatchPending()
        Try
            Dim intSession As Integer
            Dim index As Integer

            ' With no fulfilment selected, -1 is sent; CInt(Nothing) would give 0, which could not
            ' be told apart from a real value of 0.
            If cmbFulfillment.SelectedValue Is Nothing Then
                index = -1
            Else
                index = CInt(cmbFulfillment.SelectedValue)
            End If

            Dim strSearchKey As String = Trim(txtProCode.Text)
            Dim byt As Byte()


            ' The sale-order date pickers are passed with their time-of-day parts, and the product
            ' code is passed untrimmed while the reference box is trimmed.
            byt = oWS.PendingFulfillmentDespatchSearchForManagerByte(19, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode, txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text, index, dtpSaleOrderFrom.Value, dtpSaleOrderTo.Value)

            dsFulfillmentDespatchPending = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As DataView = dsFulfillmentDespatchPending.Tables("tblSaleByWarehouseStatusDetail").DefaultView
            dgvDetails.DataSource = dv

            If Not dv Is Nothing Then
                dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ListPendingDespatch()
        Try

            ' Returns without reloading while mbPendingDespatchLoaded is True; this method never
            ' sets the flag, so whatever code sets or clears it decides whether a refresh happens.
            If mbPendingDespatchLoaded = True Then Exit Sub

            Dim strSearchKey As String = Trim(txtProductBarCode.Text)

            Dim intSession As Integer
            Dim byt As Byte()
            Dim intWarehouseStatus As Integer
            Dim intSearchType As Integer = 0
            Dim intChannel As Integer
            ' Radio choice maps to a search type: rbnAll gives 1, rbnOnlyAccessory 2, rbnOther 3,
            ' and 0 stays when none is checked.
            If rbnAll.Checked = True Then
                intSearchType = 1
            ElseIf rbnOnlyAccessory.Checked Then
                intSearchType = 2
            ElseIf rbnOther.Checked Then
                intSearchType = 3
            End If
            ' Status position maps to the code the service expects: position 0 sends 0, 1 sends 6,
            ' 2 sends 3; any other position leaves the default 0.
            If Cbo3Status.SelectedIndex = 0 Then
                intWarehouseStatus = 0
            ElseIf Cbo3Status.SelectedIndex = 1 Then
                intWarehouseStatus = 6
            ElseIf Cbo3Status.SelectedIndex = 2 Then
                intWarehouseStatus = 3
            End If
            ' The channel is sent as the combo's position, not its SelectedValue as in
            ' ListPendingPickLists; choosing the third entry sends 2.
            If cbo3Channel.SelectedIndex = 0 Then
                intChannel = 0
            Else
                intChannel = cbo3Channel.SelectedIndex
            End If

            ' CInt(txtDisplayRecords.Text) throws on empty or non-numeric text, so the service is
            ' not called and the Catch shows the error.
            byt = oWS.PendingDespathSearchForManagerByte(3, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode,
                                              strSearchKey, intSearchType, CInt(txtDisplayRecords.Text), txt3SaleOrderRef.Text,
                                              txt3Customer.Text, intWarehouseStatus, intChannel, CInt(cmbDealerCategory.SelectedValue))

            dsPickListPending = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As DataView = dsPickListPending.Tables("tblSaleByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dv

            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
            ' Locked rows are painted first; the overdue pass only looks at rows whose
            ' DespatchOpenedBy is 0, so the two passes never colour the same row.
            changeColorForLockedDespatched()
            changeColorForOverdueDespatch()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a client-side bSelect column so rows can be ticked, then stores the DataSet in
    ''' dsStatusUpdate, which ListPendingDespatchCollection also replaces.
    ''' </summary>
    Private Sub ListPendingDocumentPrint()
        Try
            Dim intSession As Integer
            Dim byt As Byte()

            byt = oWS.PendingDocumentPrintForManagerByte(4, cSession.LogedInSiteID, 2, cSession.LogedInEmployeeID, cSession.DealerCode, txtRef8.Text, CInt(cbocourier.SelectedValue), CInt(cboChannel8.SelectedValue))
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dtCol As DataColumn = New DataColumn
            With dtCol
                .ColumnName = "bSelect"
                .DataType = System.Type.GetType("System.Boolean")
                ' The Boolean column converts the default 0 to False, and adding it fills every
                ' loaded row with that default, so all rows start unticked.
                .DefaultValue = 0
            End With
            ' The column is added before binding so the grid creates a column for it along with
            ' the service's columns.
            ds.Tables("tblDespatchByWarehouseStatus").Columns.Add(dtCol)
            dsStatusUpdate = ds
            Dim dv As DataView = ds.Tables("tblDespatchByWarehouseStatus").DefaultView

            dgvDetails.DataSource = dv

            dgvDetails.Sort(dgvDetails.Columns("DespatchDate"), System.ComponentModel.ListSortDirection.Ascending)
            chkSelectAll.Checked = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "Change Color"

    ''' <summary>
    ''' Paints IndianRed every row whose DespatchOpenedBy has a numeric value above 0. It exits
    ''' quietly when the bound table has no such column, so it can be called after any list.
    ''' </summary>
    Private Sub changeColorForLockedDespatched()
        Try
            If dgvDetails.Columns.Contains("DespatchOpenedBy") = False Then
                Exit Sub
            End If

            Dim i As Integer
            For i = 0 To dgvDetails.RowCount - 1

                ' Appending "" turns Nothing or DBNull into "", which Val reads as 0; "12" gives
                ' 12 and the row is coloured, while an empty cell gives 0 and is left alone.
                If Val(dgvDetails.Item("DespatchOpenedBy", i).Value & "") > 0 Then
                    dgvDetails.Rows(i).DefaultCellStyle.BackColor = Color.IndianRed
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Paints Red rows that no one has opened and whose SaleDate falls on an earlier calendar day
    ''' than today. Both columns must exist, or it exits.
    ''' </summary>
    Private Sub changeColorForOverdueDespatch()
        Try
            If dgvDetails.Columns.Contains("DespatchOpenedBy") = False Then
                Exit Sub

            End If

            If dgvDetails.Columns.Contains("SaleDate") = False Then
                Exit Sub

            End If

            Dim i As Integer
            For i = 0 To dgvDetails.RowCount - 1

                If Val(dgvDetails.Item("DespatchOpenedBy", i).Value & "") = 0 Then
                    ' IIf evaluates both branches, but only the result is used; a cell that is not
                    ' a date falls back to now and so is never counted as overdue.
                    Dim dt As Date = IIf(IsDate(dgvDetails.Item("SaleDate", i).Value) = True, dgvDetails.Item("SaleDate", i).Value, Date.Now)

                    ' Round-tripping both values through a day-only format drops the time, so the
                    ' test is by calendar day: a sale at 23:00 yesterday is overdue, but one at
                    ' 00:01 today is not.
                    If CDate(Format(dt, "dd/MMM/yyyy")) < CDate(Format(Date.Now, "dd/MMM/yyyy")) Then
                        dgvDetails.Rows(i).DefaultCellStyle.BackColor = Color.Red

                    End If
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same day-based check as the overdue pass, but on ExpiryDate, and only for rows whose
    ''' SaleOrderRef has a numeric value of 0.
    ''' </summary>
    Private Sub changeColorForExpireLayAway()
        Try
            If dgvDetails.Columns.Contains("SaleOrderRef") = False Then
                Exit Sub
            End If
            If dgvDetails.Columns.Contains("ExpiryDate") = False Then
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To dgvDetails.RowCount - 1
                ' Val reads only leading digits, so a reference of "ABC123" gives 0 and is
                ' checked, while "123" is skipped.
                If Val(dgvDetails.Item("SaleOrderRef", i).Value & "") = 0 Then
                    Dim dt As Date = IIf(IsDate(dgvDetails.Item("ExpiryDate", i).Value) = True, dgvDetails.Item("ExpiryDate", i).Value, Date.Now)
                    If CDate(Format(dt, "dd/MMM/yyyy")) < CDate(Format(Date.Now, "dd/MMM/yyyy")) Then
                        dgvDetails.Rows(i).DefaultCellStyle.BackColor = Color.Red
                    End If
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Mirrors ListPendingDocumentPrint with a different service call and an extra dealer-category
    ''' filter; it also adds bSelect and replaces dsStatusUpdate.
    ''' </summary>
    Private Sub ListPendingDespatchCollection()
        Try
            Dim intSession As Integer
            Dim byt As Byte()

            byt = oWS.PendingDespatchCollectionForManagerByte(1, cSession.LogedInSiteID, 2, cSession.LogedInEmployeeID, cSession.DealerCode, txtRef8.Text, CInt(cbocourier.SelectedValue), CInt(cboChannel8.SelectedValue), CInt(cmbDealerCategory3.SelectedValue))
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dtCol As DataColumn = New DataColumn
            With dtCol
                .ColumnName = "bSelect"
                .DataType = System.Type.GetType("System.Boolean")
                .DefaultValue = 0
            End With
            ds.Tables("tblDespatchByWarehouseStatus").Columns.Add(dtCol)
            dsStatusUpdate = ds
            Dim dv As DataView = ds.Tables("tblDespatchByWarehouseStatus").DefaultView

            dgvDetails.DataSource = dv

            dgvDetails.Sort(dgvDetails.Columns("DespatchDate"), System.ComponentModel.ListSortDirection.Ascending)
            chkSelectAll.Checked = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the credit-control sale orders under a wait cursor, which the Finally block restores
    ''' even when the call fails. bWithSaleOrderValue is set to 1 before the search.
    ''' </summary>
    Private Sub ListPendingCreditControl()
        Try
            Me.Cursor = Cursors.WaitCursor
            bWithSaleOrderValue = 1
            Dim intEmployeeID As Integer = cSession.LogedInEmployeeID

            Dim byt As Byte()
            Dim intSession As Integer
            byt = oWS.SaleOrderSearchForManagerImprovedByte(cSession.LogedInSiteID, 15, CInt(cmbCCPChannel.SelectedValue), intEmployeeID, 0, cSession.DealerCode, 1, txtProCode.Text, txtCCPSalesOrderRef.Text.Trim, txtCCPCustomer.Text.Trim)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)

            Dim dtCol As DataColumn = New DataColumn
            With dtCol
                .ColumnName = "bSelect"
                .DataType = System.Type.GetType("System.Boolean")
                .DefaultValue = 0
            End With
            ds.Tables("tblSaleOrderSearch").Columns.Add(dtCol)
            ' Every row gets the same image resource as its default, and AllowDBNull False keeps
            ' the cell from being empty.
            Dim NoteImgColumn As New DataColumn("NoteImage")
            With NoteImgColumn
                .DataType = System.Type.GetType("System.Object")
                .AllowDBNull = False
                .DefaultValue = WinResourceFile.ss_sub_copy
            End With
            ds.Tables("tblSaleOrderSearch").Columns.Add(NoteImgColumn)

            ds.Tables("tblSaleOrderSearch").Columns("SaleOrderID").AutoIncrement = False

            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView

            dgvDetails.DataSource = dv

            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the customer-receive list and adds a CustomerReceivedDate column with no default, so
    ''' it starts as DBNull on each row; editable styling is applied after binding.
    ''' </summary>
    Private Sub ListPendingCustomerReceive()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.PendingCustomerReceiveForManagerByte(3, cSession.LogedInSiteID, 2, cSession.LogedInEmployeeID, cSession.DealerCode, txtRef8.Text.Trim, CInt(cbocourier.SelectedValue), CInt(cboChannel8.SelectedValue))
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            ' The guard only covers adding the column; a missing table still fails when the view
            ' is read below, and the Catch reports it.
            If Not ds Is Nothing AndAlso Not ds.Tables("tblDespatchByWarehouseStatus") Is Nothing Then
                Dim dtCol As New DataColumn
                With dtCol
                    .ColumnName = "CustomerReceivedDate"
                    .DataType = System.Type.GetType("System.DateTime")
                End With
                ds.Tables("tblDespatchByWarehouseStatus").Columns.Add(dtCol)
            End If

            Dim dt As Data.DataView = ds.Tables("tblDespatchByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dt

            dgvDetails.Sort(dgvDetails.Columns("DespatchDate"), System.ComponentModel.ListSortDirection.Ascending)
            mCommon.GridStylingSetEditableColor(dgvDetails)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lists calls without audio clips between the two call-date pickers, oldest conversation
    ''' first.
    ''' </summary>
    Private Sub ListCustomerCallsWithOutAudioClips()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.ListCallsWithOutAudiosByte(cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode, dtCallDateFrom.Value, dtCallDateTo.Value)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As DataView = ds.Tables("tblCall").DefaultView
            dgvDetails.DataSource = dv
            dgvDetails.Sort(dgvDetails.Columns("ConversationDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Filters despatches by reference, courier and tracking number; unlike the other despatch
    ''' lists it passes no channel.
    ''' </summary>
    Private Sub ListPendingDespatchDelivery()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.PendingDespatchDeliveryForManagerByte(2, cSession.LogedInSiteID, 2, 0, cSession.DealerCode, txtRef8.Text.Trim, CInt(cbocourier.SelectedValue), txtTreckingNo.Text.Trim)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dt As Data.DataView = ds.Tables("tblDespatchByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dt
            dgvDetails.Sort(dgvDetails.Columns("DespatchDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shares its service call and filters with ListPendingPORejected, differing only in the first
    ''' argument (1 here, 3 there); the delivery-date pair is filled with now because it is not used
    ''' as a filter here.
    ''' </summary>
    Private Sub ListPendingPOApproval()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.PurchaseOrderSearchByWarehouseStatusByte(1, cSession.LogedInSiteID, cSession.DealerCode, txt18PORef.Text.Trim, CInt(cmb18Supplier.SelectedValue), dtp18From.Value, dtp18To.Value, CInt(cmb18Status.SelectedValue), Date.Now, Date.Now)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dt As Data.DataView = ds.Tables("tblPurchaseOrderByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dt
            dgvDetails.Sort(dgvDetails.Columns("OrderDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ListPendingPORejected()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.PurchaseOrderSearchByWarehouseStatusByte(3, cSession.LogedInSiteID, cSession.DealerCode, txt18PORef.Text.Trim, CInt(cmb18Supplier.SelectedValue), dtp18From.Value, dtp18To.Value, CInt(cmb18Status.SelectedValue), Date.Now, Date.Now)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dt As Data.DataView = ds.Tables("tblPurchaseOrderByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dt
            dgvDetails.Sort(dgvDetails.Columns("OrderDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the distribution-invoice list from the service using the sale and despatch
    ''' references, date range, chosen dealer and dealer category.
    ''' </summary>
    Private Sub ListDistributionInvoicePending()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            byt = oWS.DistributionInvoicePendingListByte(cSession.DealerCode, txtSaleRef.Text.Trim, txtDespatchRef.Text.Trim, dtp33From.Value, dtp33To.Value, DistributionInvoiceDealerID, CInt(cmbDealerCategory4.SelectedValue))
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As Data.DataView = ds.Tables("tblDistributionInvoicePending").DefaultView
            dgvDetails.DataSource = dv

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds bytes the caller already holds and filters them locally through RowFilter instead of
    ''' calling the service.
    ''' </summary>
    Private Sub ListDistributionInvoicePending(ByVal byt As Byte())
        Try
            Dim intSession As Integer
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dv As Data.DataView = ds.Tables("tblDistributionInvoicePending").DefaultView

            ' Quotes are doubled so text containing an apostrophe cannot break the expression, and
            ' each text filter is a prefix match. The upper bound is the To date plus 86399
            ' seconds, so a To of 5 March keeps despatches up to 23:59:59 that day; the From bound
            ' keeps only the date, so it starts at midnight.
            Dim strFilter As String = "DespatchRef Like '" & Replace(txtDespatchRef.Text, "'", "''") & "%' and SaleOrderRef Like '" & Replace(txtSaleRef.Text, "'", "''") & "%' and DespatchDate >= #" & Format(dtp33From.Value, "dd/MMM/yyyy") & "#  and DespatchDate <= #" & Format(DateAdd(DateInterval.Second, 3600 * 24 - 1, dtp33To.Value.Date), "dd/MMM/yyyy h:m:s tt") & "# and DealerName Like '" & Replace(lblDealerDIstributionInvoice.Text, "'", "''") & "%'"
            dv.RowFilter = strFilter
            dgvDetails.DataSource = dv

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ListPendingPOSupplierDelivery()
        Try
            Dim intSession As Integer
            Dim byt As Byte()
            Dim tDeliveryFrom As Date
            Dim tDeliveryTo As Date

            ' An unchecked From picker is replaced by a fixed early date and an unchecked To
            ' picker by now, so leaving either unchecked leaves that end open up to the present.
            If dtpDeliveryDateFrom.Checked Then
                tDeliveryFrom = dtpDeliveryDateFrom.Value
            Else
                tDeliveryFrom = CDate("#1/1/1900#")
            End If

            If dtpDeliveryDateTo.Checked Then
                tDeliveryTo = dtpDeliveryDateTo.Value
            Else
                tDeliveryTo = Date.Now
            End If

            ' The same service call as the approval and rejected lists, with 2 as the first
            ' argument and the real delivery range.
            byt = oWS.PurchaseOrderSearchByWarehouseStatusByte(2, cSession.LogedInSiteID, cSession.DealerCode, txt19PORef.Text.Trim, CInt(cmb19Supplier.SelectedValue), dtp19From.Value, dtp19To.Value, CInt(cmb19Status.SelectedValue), tDeliveryFrom, tDeliveryTo)
            Dim ds As DataSet = mCommon.DecompressDataSet(byt, intSession)
            Dim dt As Data.DataView = ds.Tables("tblPurchaseOrderByWarehouseStatus").DefaultView
            dgvDetails.DataSource = dt
            dgvDetails.Sort(dgvDetails.Columns("OrderDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lists despatch-pending reserved purchase orders, either for every employee or for the
    ''' logged-in one only.
    ''' </summary>
    Private Sub ListDespatchPendingReservedPO()
        Dim byt As Byte()
        Try
            Dim intSession As Integer
            Dim dsLogin As DataSet = New DataSet
            dsLogin = cSession.EmployeeFunction
            ' The session's EmployeeFunction table decides the scope: a row with FunctionID 1061
            ' sends employee 0, and any other case sends the logged-in employee's ID.
            Dim foundRows() As DataRow = dsLogin.Tables(0).Select(("FunctionID=" & 1061))

            Dim intEmployeeID As Integer
            If foundRows.Length > 0 Then
                intEmployeeID = 0 'get all dispatch pending through
            Else
                intEmployeeID = cSession.LogedInEmployeeID
            End If
            byt = oWS.DespatchPendingReservedPOListByte(txt19PORef.Text, CInt(cmb19Supplier.SelectedValue), dtp19From.Value, dtp19To.Value, CInt(cmb19Status.SelectedValue), cSession.LogedInSiteID, intEmployeeID, cSession.DealerCode)

            Dim dsresult As DataSet = mCommon.DecompressDataSet(byt, intSession)
            ' This service returns its rows in a table named PurchaseOrderSearch, not the table
            ' name the other purchase-order lists read.
            Dim dv As DataView = dsresult.Tables("PurchaseOrderSearch").DefaultView
            dgvDetails.DataSource = dv
            dgvDetails.Sort(dgvDetails.Columns("OrderDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region
End Class
