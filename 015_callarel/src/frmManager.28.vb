' Fills the shared grid dgvDetails with a manager's worklists: sale orders by status, return
' orders, invoices and credit notes awaiting completion or printing, incomplete returns, proofs
' awaiting review, dealer returns and equipment awaiting connection. Each list method calls the
' web service oWS with the session's site, employee and dealer code plus the form's filter
' controls, turns the reply into a DataSet, sometimes adds a Boolean tick column, narrows rows
' through a DataView RowFilter and binds the view to dgvDetails. Failures are caught and shown in
' a message box, so the grid keeps its previous source when a call throws.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports mCommon = Calritro.View.Common.Common
Imports System.ComponentModel

Partial Public Class frmManager
    Inherits ReportPageBase


    ''' <summary>
    ''' Picks the service call by Status, then adds a tick column and a client-side filter only for
    ''' certain statuses before binding and sorting.
    ''' </summary>
    Private Sub ListSaleOrders(ByVal Status As mCommon.SaleOrderStatus, Optional ByVal iWithSaleOrderValue As Integer = 1)
        Try

            ' Sets the shared field to 1 whatever iWithSaleOrderValue holds.
            bWithSaleOrderValue = 1
            Dim iEmployeeID As Integer = cSession.LogedInEmployeeID

            Dim data() As Byte
            If Status = SaleOrderStatus.UnapprovedOrder Then
                ' The fifth argument is 1 only for unapproved orders; the other sale order
                ' searches pass 0, and ListReturnSaleOrders passes 2.
                data = oWS.SaleOrderSearchForManagerImprovedByte(cSession.LogedInSiteID, Status, CInt(cbo2Channel.SelectedValue), iEmployeeID, 1, cSession.DealerCode, iWithSaleOrderValue, _
                            txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim)

            ElseIf Status = SaleOrderStatus.StockAllocationPending Then
                ' Only this status also sends the selected dealer category as an extra argument.
                data = oWS.SaleOrderSearchForManagerImprovedByte(cSession.LogedInSiteID, Status, CInt(cbo2Channel.SelectedValue), iEmployeeID, 0, cSession.DealerCode, iWithSaleOrderValue, _
                            txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim, cmbDealerCategory2.SelectedValue)
            Else
                data = oWS.SaleOrderSearchForManagerImprovedByte(cSession.LogedInSiteID, Status, CInt(cbo2Channel.SelectedValue), iEmployeeID, 0, cSession.DealerCode, iWithSaleOrderValue, _
                            txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim)
            End If


            Dim length As Integer
            ' The reply is a compressed byte array; if the table tblSaleOrderSearch is missing,
            ' the next table lookup returns Nothing and the resulting exception lands in the catch
            ' below.
            Dim ds As DataSet = mCommon.DecompressDataSet(data, length)

            ' Only these three statuses get a tickable column; each call works on a fresh DataSet,
            ' so the column is never added twice.
            If Status = SaleOrderStatus.UnapprovedOrder OrElse Status = SaleOrderStatus.OrderValidatePending OrElse Status = SaleOrderStatus.OrderValidatingFailed Then
                Dim OnCheckColumn As New DataColumn
                With OnCheckColumn
                    .ColumnName = "bSelect"
                    .DataType = Type.GetType("System.Boolean")
                    ' The integer 0 is converted to the column's Boolean type, so new rows start
                    ' unticked.
                    .DefaultValue = 0
                End With
                ds.Tables("tblSaleOrderSearch").Columns.Add(OnCheckColumn)
            End If


            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView
            ' The client-side filter is skipped for every status in this list, leaving their rows
            ' as the service returned them.
            If (Status <> SaleOrderStatus.StockAllocationPending And Status <> SaleOrderStatus.IncompleteOrder And Status <> SaleOrderStatus.POPending And Status <> SaleOrderStatus.UnapprovedOrder And Status <> SaleOrderStatus.IdentityPending And Status <> SaleOrderStatus.OrderValidatePending And Status <> SaleOrderStatus.OrderValidatingFailed) Then

                If (txt2SaleOrderRef.Text.Trim <> "" Or txt2Customer.Text.Trim <> "") Then
                    ' Reference and customer match as prefixes; single quotes in the customer text
                    ' are doubled to keep the filter expression valid, so O'Neil becomes
                    ' 'O''Neil%'.
                    dv.RowFilter = "SaleOrderRef Like '" & txt2SaleOrderRef.Text & "%' And CustomerName Like '" & txt2Customer.Text.Replace("'", "''") & "%'"
                    If Status = SaleOrderStatus.IncompleteOrder Then
                        dv.RowFilter = "SaleOrderRef Like '" & txt2SaleOrderRef.Text & "%' And CustomerName Like '" & txt2Customer.Text.Replace("'", "''") & "%' And Channel Not Like 'Retail'"
                    End If
                    If Status = SaleOrderStatus.StockAllocationPending Then
                        dv.RowFilter = "SaleOrderRef Like '" & txt2SaleOrderRef.Text & "%' And CustomerName Like '" & txt2Customer.Text.Replace("'", "''") & "%'"
                    End If
                End If
            End If


            ' This status gets its own filter, which replaces any filter set above.
            If Status = SaleOrderStatus.FulfilmentDespatchPending Then
                Dim FulfillmentSupplierOrderStatusID As Integer
                ' With no fulfilment status chosen, -1 is placed in the filter.
                If cmbFulfillment.SelectedValue Is Nothing Then
                    FulfillmentSupplierOrderStatusID = -1
                Else
                    FulfillmentSupplierOrderStatusID = cmbFulfillment.SelectedValue
                End If
                Dim SaleFromDate As Date
                If dtpSaleOrderFrom.Checked = True Then
                    ' The start date is moved back 30 days; for 10 March the filter starts at 8
                    ' February.
                    SaleFromDate = dtpSaleOrderFrom.Value.Date.AddDays(-30)
                Else
                    ' An unchecked picker yields 1 January 1800 rather than leaving the date
                    ' unset.
                    SaleFromDate = #1/1/1800#
                End If
                Dim SaleToDate As Date
                If dtpSaleOrderTo.Checked = True Then
                    ' One day is added so the chosen end day itself still falls within the range.
                    SaleToDate = dtpSaleOrderTo.Value.Date.AddDays(1)
                Else
                    SaleToDate = #1/1/1800#
                End If
                ' Customer and product code match anywhere in the text (leading %), while the
                ' reference still matches only as a prefix; the dates are joined in their default
                ' string form.
                Dim strDvFilter As String = "SaleOrderRef Like '" & txt2SaleOrderRef.Text & "%' And CustomerName Like '%" & txt2Customer.Text.Replace("'", "''") & "%' And ProductCode Like '%" & txtProCode.Text & "%' " & _
                " And FulfillmentSupplierOrderStatusID =  " & FulfillmentSupplierOrderStatusID & " and saleDate >= " & SaleFromDate & "and saleDate <= " & SaleToDate & ""
                dv.RowFilter = strDvFilter
            End If

            ' Sorting needs a SaleDate column in the result, otherwise the lookup fails and the
            ' catch shows the error.
            dgvDetails.DataSource = dv
            Call dgvDetails.Sort(dgvDetails.Columns("SaleDate"), ListSortDirection.Ascending)

        Catch ex As Exception
            ' Errors are shown and swallowed, so callers cannot tell the list failed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same search with 2 as the fifth argument, always adds the tick column and applies
    ''' no client-side filter.
    ''' </summary>
    Private Sub ListReturnSaleOrders(ByVal Status As mCommon.SaleOrderStatus, Optional ByVal iWithSaleOrderValue As Integer = 1)
        Dim data() As Byte
        Dim length As Integer
        Try

            bWithSaleOrderValue = 1
            Dim iEmployeeID As Integer = cSession.LogedInEmployeeID
            Dim OnCheckColumn As New DataColumn

            data = oWS.SaleOrderSearchForManagerImprovedByte(cSession.LogedInSiteID, Status, CInt(cbo2Channel.SelectedValue), iEmployeeID, 2, cSession.DealerCode, iWithSaleOrderValue, _
                            txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim)


            Dim ds As DataSet = mCommon.DecompressDataSet(data, length)

            With OnCheckColumn
                .ColumnName = "bSelect"
                .DataType = Type.GetType("System.Boolean")
                .DefaultValue = 0
            End With
            ds.Tables("tblSaleOrderSearch").Columns.Add(OnCheckColumn)
            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView


            dgvDetails.DataSource = dv
            Call dgvDetails.Sort(dgvDetails.Columns("SaleDate"), ListSortDirection.Ascending)


        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Lists invoices and credit notes pending completion, keeps the DataSet in dsInvoiceCNPending
    ''' for use outside this method, and colours credit notes.
    ''' </summary>
    Private Sub ListPenddingInvoices()
        Try


            Dim data() As Byte
            Dim length As Integer
            data = oWS.PendingInvoiceCreditNoteCompleteForManager(txtinvoicereference.Text.Trim, txt20SORef.Text.Trim, txt20Customer.Text, _
                        dtp20From.Value, dtp20To.Value, cSession.LogedInEmployeeID, cmbinvoiceType.SelectedValue, cSession.DealerCode)
            Dim ds As DataSet = DecompressDataSet(data, length)
            ' Stores the whole DataSet, not the view, in the shared field.
            dsInvoiceCNPending = ds
            Dim dv As DataView
            dv = ds.Tables("SerchedListOfInvoices").DefaultView

            dgvDetails.DataSource = dv
            ' Colouring runs after binding because grid rows exist only once the data source is
            ' set.
            For Each row As DataGridViewRow In dgvDetails.Rows
                If row.Cells("InvoiceTypeID").Value = 2 Then ' credit note
                    For Each cell As DataGridViewColumn In dgvDetails.Columns
                        row.Cells(cell.Name).Style.ForeColor = Color.Red
                    Next
                End If
            Next

            ' The select-all box is only ever shown here, never hidden, so it stays visible from
            ' an earlier search that found rows.
            If dgvDetails.Rows.Count > 0 Then

                chkSelectAll.Visible = True

            End If


        Catch ex As Exception


            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Like ListPenddingInvoices, but the service returns invoices for printing and the client
    ''' filter narrows them further.
    ''' </summary>
    Private Sub ListPrintPenddingInvoices()
        Try

            Dim data() As Byte
            Dim length As Integer
            data = oWS.PendingInvoiceCreditNotePrintForManager(txtinvoicereference.Text.Trim, txt20SORef.Text.Trim, txt20Customer.Text.Trim, _
                        dtp20From.Value, dtp20To.Value, cSession.LogedInEmployeeID, cmbinvoiceType.SelectedValue, cSession.DealerCode)
            Dim ds As DataSet = DecompressDataSet(data, length)
            dsInvoiceCNPending = ds
            Dim dv As DataView
            dv = ds.Tables("SerchedListOfInvoices").DefaultView

            ' A selected type of 0 leaves out the InvoiceTypeID condition, so every type is shown.
            If cmbinvoiceType.SelectedValue = 0 Then

                ' Only rows with InvoiceStatusID 2 and no printed flag pass; isnull treats a
                ' missing bPrinted as 0, so rows never marked printed are included.
                dv.RowFilter = "InvoiceReference Like '" & txtinvoicereference.Text.Trim & "%' and InvoiceStatusID=2" & _
                               " and isnull(bPrinted,0)=0 and isnull(SaleOrderRef,'') Like '" & txt20SORef.Text & "%' and InvoiceDate >= #" & Format(dtp20From.Value, "dd/MMM/yyyy") & "#  " & _
                               "and InvoiceDate <= #" & Format(DateAdd(DateInterval.Second, 86399, dtp20To.Value), "dd/MMM/yyyy h:m:s tt") & "# and isnull(DisplayName2,'') Like '" & txt20Customer.Text.Replace("'", "''") & "%'"

            Else


                ' Same conditions as the branch above with the chosen invoice type added as an
                ' exact match.
                dv.RowFilter = "InvoiceTypeID = " & cmbinvoiceType.SelectedValue & " and InvoiceReference Like '" & txtinvoicereference.Text.Trim & "%' and InvoiceStatusID=2" & _
                               " and isnull(bPrinted,0)=0" & " and isnull(SaleOrderRef,'') Like '" & txt20SORef.Text & "%' and InvoiceDate >= #" & Format(dtp20From.Value, "dd/MMM/yyyy") & "#  " & _
                               "and InvoiceDate <= #" & Format(DateAdd(DateInterval.Second, 86399, dtp20To.Value), "dd/MMM/yyyy h:m:s tt") & "# " & "and isnull(DisplayName2,'') Like '" & txt20Customer.Text.Replace("'", "''") & "%'"

            End If



            dgvDetails.DataSource = dv


            ' Repeats the red colouring after binding; rows hidden by the filter are not in
            ' dgvDetails.Rows and are skipped.
            For Each row As DataGridViewRow In dgvDetails.Rows
                If row.Cells("InvoiceTypeID").Value = 2 Then ' credit note
                    For Each cell As DataGridViewColumn In dgvDetails.Columns
                        row.Cells(cell.Name).Style.ForeColor = Color.Red
                    Next
                End If
            Next

            If dgvDetails.Rows.Count > 0 Then

                chkSelectAll.Visible = True

            End If


        Catch ex As Exception


            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Binds incomplete return orders directly; all filtering is left to the service call.
    ''' </summary>
    Private Sub ListIncomplteReturns()
        Try
            Dim data() As Byte
            Dim length As Integer
            Dim iEmpID As Integer = cSession.LogedInEmployeeID
            data = oWS.IncompleteReturnOrderSearchforManager(cSession.LogedInSiteID, cmb21Channel.SelectedValue, cSession.LogedInEmployeeID, txtSaleOrderReference.Text.Trim, _
                                                   txt21Customer.Text.Trim, dtp21From.Value, dtp21To.Value, cSession.DealerCode)
            Dim ds As DataSet = mCommon.DecompressDataSet(data, length)
            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView
            dgvDetails.DataSource = dv
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lists proofs awaiting review; the end date is sent as a formatted string stretched to
    ''' 23:59:59 of the chosen day.
    ''' </summary>
    Private Sub ListProofsReviewPending()
        Try
            Dim data As Byte()
            Dim length As Integer

            data = oWS.ProofReviewPendingList(cmbProofReviewSite.SelectedValue, cmbProofReviewSalePerson.SelectedValue, cmbProoReviewStatus.SelectedValue, _
                                              dtpProofReviewSaleFrom.Value.Date, Format(DateAdd(DateInterval.Second, 86399, dtpProofReviewSaleTo.Value.Date), "dd/MMM/yyyy h:m:s tt"), _
                                              cmbProofReviewSaleChannel.SelectedValue, chkProofReviewShowInadequateProof.Checked, cSession.DealerCode, cmbProofReviewQuality.SelectedValue)

            Dim ds As DataSet = mCommon.DecompressDataSet(data, length)
            Dim dv As DataView = ds.Tables("tblProofReviewPending").DefaultView
            ' A new BindingSource is made on each call, but the grid is bound to its underlying
            ' view, not to the BindingSource itself.
            dbsProofReviewPending = New BindingSource
            dbsProofReviewPending.DataSource = dv
            dgvDetails.DataSource = dbsProofReviewPending.DataSource

            ' Resets select-all so it does not carry over from the previous result.
            chkSelectAll.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other lists, the service returns a DataSet directly, kept in dsResultsDRR.
    ''' </summary>
    Private Sub ListDealerReturnReceivePending()
        Try
            ' product 1 = contract phone, dealer return status 4 = closed
            dsResultsDRR = oWS.DealerReturnSearchForManager(txtReferenceDRR.Text.Trim, txtDealerDRR.Text.Trim, txtRANumberDRR.Text.Trim, txtTrackableNumberDRR.Text.Trim, dtpDateFromDRR.Value, dtpDateToDRR.Value, _
                                                       1, 4, cSession.DealerCode)

            Try
                ' The Selected column is added only when missing, so reusing a DataSet that
                ' already has it does not throw on a duplicate name.
                If dsResultsDRR.Tables("tblDealerReturnSearchForOpen").Columns("Selected") Is Nothing Then
                    Dim OnCheckColumn As New DataColumn("Selected", Type.GetType("System.Boolean"))
                    OnCheckColumn.DefaultValue = 0
                    dsResultsDRR.Tables("tblDealerReturnSearchForOpen").Columns.Add(OnCheckColumn)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try

            ' Binds the first table, which is not looked up by the name used above.
            dgvDetails.DataSource = dsResultsDRR.Tables(0).DefaultView

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Sets the authentication header on oWS before searching; it stays on oWS for any later call
    ''' made through it.
    ''' </summary>
    Public Sub ListEquipmentPendingConnection(ByVal Status As mCommon.ConnectionStatus)
        Dim dv As DataView
        Try
            Dim oauthentication As New ws.cSalestarAuthentication
            oauthentication.UserName = cSession.UserName
            oauthentication.Password = cSession.Password
            oWS.cSalestarAuthenticationValue = oauthentication

            Dim data() As Byte
            Dim length As Integer
            ' Most search arguments are fixed empty strings and 1800 dates; filtering by phone,
            ' reference, customer, site and tariff happens client-side below.
            data = oWS.SearchEquipmentPendingConnectionsByte(0, "01/01/1800", "01/01/1800", "", "", "", Status, cSession.LogedInSiteID, False, _
                                                               "", "", "1/1/1800", "1/1/1800", cSession.LogedInEmployeeID, False, cSession.DealerCode, cboNetwirkStatus.SelectedValue)
            Dim ds As DataSet = DecompressDataSet(data, length)
            dv = ds.Tables("tblConnectionSearch").DefaultView

            ' Site index 0 means no site condition; any other choice adds a SiteName prefix match
            ' on the combo's text.
            If cboSite.SelectedIndex = 0 Then
                ' A network status of 6 matches rows with status 6 or 7, any other positive value
                ' matches that value exactly, and 0 or below adds no status condition.
                If cboNetwirkStatus.SelectedValue = 6 Then
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%'  And Tariff Like '" & txtTariffSearch.Text & "%' And (NetworkStatus = 6 Or NetworkStatus = 7) "
                ElseIf cboNetwirkStatus.SelectedValue > 0 Then
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%'  And Tariff Like '" & txtTariffSearch.Text & "%' And NetworkStatus = '" & cboNetwirkStatus.SelectedValue & "' "
                Else
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%'  And Tariff Like '" & txtTariffSearch.Text & "%' "
                End If
            Else
                If cboNetwirkStatus.SelectedValue = 6 Then
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And SiteName Like '" & cboSite.Text & "%' And Tariff Like '" & txtTariffSearch.Text & "%' And (NetworkStatus = 6 Or NetworkStatus = 7) "
                ElseIf cboNetwirkStatus.SelectedValue > 0 Then
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And SiteName Like '" & cboSite.Text & "%' And Tariff Like '" & txtTariffSearch.Text & "%' And NetworkStatus = '" & cboNetwirkStatus.SelectedValue & "' "
                Else
                    dv.RowFilter = "PhoneNumber Like '" & txtPhone.Text & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And SiteName Like '" & cboSite.Text & "%' And Tariff Like '" & txtTariffSearch.Text & "%' "
                End If
            End If

            ' DefaultView is the same object as dv, so the filter set above still applies to what
            ' the grid shows.
            dgvDetails.DataSource = ds.Tables("tblConnectionSearch").DefaultView
            Call dgvDetails.Sort(dgvDetails.Columns("SaleDate"), ListSortDirection.Ascending)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when the session's tblEmployeeFunction table holds at least one row for
    ''' FunctionID.
    ''' </summary>
    Private Function UserRights(ByVal FunctionID As Integer) As Boolean
        Try

            Dim dr() As DataRow = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & FunctionID)
            If dr.Length > 0 Then Return True Else Return False

        Catch ex As Exception
            ' After an error the message is shown and the function ends without a Return, so it
            ' yields False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function


End Class
