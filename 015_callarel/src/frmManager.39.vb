' Handles the manager screen's actions on the shared dgvDetails grid: printing or emailing pending
' invoices and credit notes, moving fulfilment supplier orders between statuses, cancelling them,
' sending sale orders to credit control, and listing and processing dealer returns. Each action
' reads rows flagged in the grid's underlying DataTable (bActionSelect, bSelect or Selected) or
' its current row, asks for confirmation, calls the oWS web service, then reloads the affected
' list and calls DisplayState or DisplayOnlyEffectedState. The fulfilment handlers call
' GetSelected first, which fills miSelected and miselectedSaleOrderIDs, and they check the status
' codes in miSelected before sending anything. The list methods receive a compressed byte array,
' decompress it into a DataSet and rebind the grid. Each handler catches its own errors and shows
' them in a message box.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Calritro.View.Common
Imports EBusiness
Imports EBusinessTypes
Imports Salestar.Reports
Imports commonEnums
Imports System.Linq
Imports Calritro.View.Commission.StaffCommission


Partial Public Class frmManager
    Inherits ReportPageBase


    ''' <summary>
    ''' Sends each flagged invoice or credit note by email or by printing, marks the ones that went
    ''' out as printed through the web service, then refreshes the pending list. Example: three rows
    ''' are flagged, no email template exists and two prints succeed; only those two InvoiceIDs are
    ''' passed to UpdateInvoicePrintedStatus.
    ''' </summary>
    Private Sub btnPrintICPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintICPP.Click
        Dim ds As New DataSet
        Dim arr As ArrayList
        Dim print As Boolean
        Try
            Dim rows() As DataRow = Me.dsInvoiceCNPending.Tables(0).Select("bActionSelect = 1")
            If rows.Length = 0 Then
                mCommon.MsgBox("Select an Invoice/Credit Note.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If
            arr = New ArrayList
            ' The template is checked once before the loop, so the whole batch is either queued
            ' for email or printed directly.
            Dim bEmail As Boolean = mCommon.IsEmailTemplateExists(mCommon.EmailStndrdFncID.INVOICE, 0, "en", 0)

            For Each row As DataRow In rows


                If bEmail = True Then

                    ' A queued row is counted as done without checking a result, so in email mode
                    ' arr ends with one entry per flagged row.
                    mCommon.SaveEmailPendingQueue(CInt(row("InvoiceID")), mCommon.EmailStndrdFncID.INVOICE, "", "", "", 0, 0, 0, 0, 0, 1, 0, 0, 0D, 0D, 0D, 0D, 0, 0, 0, 0, True)
                    arr.Add(row("InvoiceID"))
                Else
                    If PrintInvoiceDirect(row) = True Then
                        arr.Add(row("InvoiceID"))
                    End If
                End If

            Next
            ' Every emailed row is added, so this message can only appear in print mode, when
            ' every PrintInvoiceDirect call returned False.
            If arr.Count = 0 Then
                mCommon.MsgBox("Printing/emailing process generated an error." + vbCrLf + "Please check your printer(s)/email setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' ToArray(GetType(Integer)) copies the boxed InvoiceID values into an Integer array
            ' and throws InvalidCastException if a stored value is not a boxed Integer. The lists
            ' are refreshed only when the service reports success.
            print = Common.oWS.UpdateInvoicePrintedStatus(DirectCast(arr.ToArray(GetType(Integer)), Integer()), True, cSession.DealerCode)
            If print = True Then
                Me.ListPrintPenddingInvoices()
                Me.DisplayState(True, True)
                Me.SelectCurrentStatus()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Suspends the selected fulfilment orders. Every row flagged with bActionSelect must have
    ''' status 1; the flagged SaleOrderIDs are then sent as one comma-separated list to
    ''' FulfillmentDespatchpendingUpdate, and the pending list is reloaded.
    ''' </summary>
    Private Sub btnSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspend.Click
        Try
            Dim i As Int32
            Dim x As String
            Dim ustrSaleOrder(), ustrBO() As DataRow

            Dim dtResults As DataTable
            Dim dv As DataView

            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If

            ' GetSelected fills miSelected, which the checks below read; its return value is not
            ' used.
            Me.GetSelected()
            If miSelected.Length = 0 Then
                mCommon.MsgBox("Please Select at least one sale order", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            Else
                If mCommon.MsgBox("Do you want to suspend selected sale order(s) to be sent to the supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = Windows.Forms.DialogResult.No Then Exit Sub
                ' A single row with any other status stops the whole action before any update, so
                ' no partial batch is sent.
                For i = 0 To miSelected.Length - 1
                    If miSelected(i) <> 1 Then
                        mCommon.MsgBox("please select not sent sale order ", MsgBoxStyle.Information, "salestar connect") : Exit Sub
                    End If
                Next

                dv = CType(dgvDetails.DataSource, DataView)
                dtResults = CType(dgvDetails.DataSource, DataView).Table

                ustrBO = dtResults.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())
                ' Sorting by SaleOrderID makes x ascending. x starts as Nothing, which & treats as
                ' an empty string. Example: flagged orders 15 and 12 give "12,15," with a trailing
                ' comma.
                ustrSaleOrder = dv.Table.Select("bActionSelect=1", "SaleOrderID")

                For i = 0 To ustrSaleOrder.Length - 1

                    Dim Item As DataRow = ustrSaleOrder(i)
                    x = x & Item("SaleOrderID") & ","
                Next
                ' The three status handlers differ only in the last arguments: "3", 2 here, "1", 1
                ' for Mark as Not Sent and "6", 3 for Cancel.
                Common.oWS.FulfillmentDespatchpendingUpdate(x, "", "3", 2, cSession.DealerCode)
                Me.ListFulfilmentDespatchPending()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the grid's underlying DataTable rather than the DataView, so rows hidden by a view
    ''' filter but still flagged with bActionSelect are included. It fills miSelected with each
    ''' row's FulfillmentSupplierOrderStatusID and miselectedSaleOrderIDs with its SaleOrderID,
    ''' index for index. Callers read these fields rather than a return value.
    ''' </summary>
    Private Function GetSelected() As Integer()
        Try
            Dim dtResults As DataTable
            Dim row As DataRow
            Dim ustr() As DataRow
            Dim i As Integer
            dtResults = CType(dgvDetails.DataSource, DataView).Table
            ustr = dtResults.Select("bActionSelect = 1")
            ' ReDim to ustr.Length - 1 gives an empty array (upper bound -1) when nothing is
            ' flagged, and the callers' Length = 0 check relies on that.
            ReDim miSelected(ustr.Length - 1)
            ReDim miselectedSaleOrderIDs(ustr.Length - 1)
            If ustr.Length > 0 Then
                For Each row In ustr
                    miSelected(i) = CType(row("FulfillmentSupplierOrderStatusID"), Integer)
                    miselectedSaleOrderIDs(i) = CType(row("SaleOrderID"), Integer)
                    i = i + 1
                Next
            End If
        Catch ex As Exception

            ' The error is rethrown so the calling handler's catch shows the message and stops
            ' before any update.
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Returns the flagged orders to status 1 after checking that each one has status 2 or 3, which
    ''' the message calls sent or suspended.
    ''' </summary>
    Private Sub btnMarkAsNotSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkAsNotSent.Click
        Try
            Dim i As Int32
            Dim x As String
            Dim ustrSaleOrder(), ustrBO() As DataRow
            Dim dtResults As DataTable
            Dim dv As DataView

            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If


            Me.GetSelected()

            If miSelected.Length = 0 Then
                mCommon.MsgBox("Please select at least one sale order.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            Else

                If mCommon.MsgBox("Do you want to mark selected sale order(s) as ‘Not Sent’?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = Windows.Forms.DialogResult.No Then Exit Sub
                For i = 0 To miSelected.Length - 1
                    ' The empty Then branch accepts 2 or 3; any other status shows the message and
                    ' exits with nothing updated.
                    If miSelected(i) = 2 Or miSelected(i) = 3 Then
                    Else
                        mCommon.MsgBox("Please select sent or suspended sale order(s).  ", MsgBoxStyle.Information, "salestar connect") : Exit Sub
                    End If
                Next

                dv = CType(dgvDetails.DataSource, DataView)
                dtResults = CType(dgvDetails.DataSource, DataView).Table

                ustrBO = dtResults.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())
                ustrSaleOrder = dv.Table.Select("bActionSelect=1", "SaleOrderID")

                For i = 0 To ustrSaleOrder.Length - 1

                    Dim Item As DataRow = ustrSaleOrder(i)
                    x = x & Item("SaleOrderID") & ","
                Next
                Common.oWS.FulfillmentDespatchpendingUpdate(x, "", "1", 1, cSession.DealerCode)
                Me.ListFulfilmentDespatchPending()

            End If

        Catch ex As Exception
            ' As in the other handlers, errors are shown in a message box.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the sale orders flagged with bSelect (not bActionSelect) to credit control in a single
    ''' service call, then reloads the list that matches the status node in lviCurrentItem.Tag.
    ''' </summary>
    Private Sub btnSendToCrControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendToCrControl.Click
        Dim ustrSaleOrderIDs() As Integer
        Dim dv As DataView
        Dim iItem As Integer
        Dim iCurrentOrder As Integer
        Dim iChannelID As Integer
        Try
            dv = CType(dgvDetails.DataSource, DataView)

            If Not dv.Table Is Nothing Then
                If dv.Table.Select("bSelect=1").Length > 0 Then

                    iCurrentOrder = 0
                    Dim strInvoiceNo As String = ""
                    Dim function1 As New DataSet
                    function1 = cSession.EmployeeFunction
                    ' Rows come sorted by SaleOrderID, so rows of the same order sit next to each
                    ' other, and comparing with the previous ID keeps each order once. Example:
                    ' rows for orders 8, 5, 5 give [5, 8]. iCurrentOrder starts at 0, so an order
                    ' with ID 0 is not added.
                    For Each r As DataRow In dv.Table.Select("bSelect=1", "SaleOrderID")
                        If iCurrentOrder <> r.Item("SaleOrderID") Then
                            iCurrentOrder = CInt(r.Item("SaleOrderID"))
                            iChannelID = CInt(r.Item("ChannelID"))
                            If ustrSaleOrderIDs Is Nothing Then
                                ' The array grows one slot at a time with ReDim Preserve; the
                                ' first ID creates it with a single element.
                                ReDim Preserve ustrSaleOrderIDs(0)
                            Else
                                ReDim Preserve ustrSaleOrderIDs(ustrSaleOrderIDs.GetUpperBound(0) + 1)
                            End If
                            ustrSaleOrderIDs(ustrSaleOrderIDs.Length - 1) = iCurrentOrder
                        End If
                    Next
                    If Not ustrSaleOrderIDs Is Nothing AndAlso ustrSaleOrderIDs.Length > 0 Then
                        ' Answering No exits inside the Try, so the Finally still resets the
                        ' cursor.
                        If MessageBox.Show("Are you sure you want to send selected order(s) to credit control ?", "salestar connect", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
                        Me.Cursor = Cursors.WaitCursor
                        If oWS.SaleOrderMoveCreditControl(ustrSaleOrderIDs, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.CountryID, cSession.DealerCode) Then
                            mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "salestar connect")
                            ' The status node decides which list is reloaded: Treasury_Suspension
                            ' reloads unapproved sale orders, Credit_Control_App_Rej and
                            ' Delivery_Cancellation_Suspension reload rejected orders, and any
                            ' other node reloads return sale orders.
                            If CInt(lviCurrentItem.Tag) = mCommon.SaleOrderStatus.Treasury_Suspension Then
                                ListSaleOrders(mCommon.SaleOrderStatus.UnapprovedOrder, 1)
                            ElseIf CInt(lviCurrentItem.Tag) = mCommon.SaleOrderStatus.Credit_Control_App_Rej Then
                                ListRejectedOrders()
                            ElseIf CInt(lviCurrentItem.Tag) = mCommon.SaleOrderStatus.Delivery_Cancellation_Suspension Then
                                ListRejectedOrders()
                            Else
                                ListReturnSaleOrders(mCommon.SaleOrderStatus.UnapprovedOrder, 1)
                            End If
                            Me.DisplayOnlyEffectedState(CType(lviCurrentItem.Tag, CompanyDepartmentFunction), True)
                            chkSelectAll.Checked = False

                        Else
                            mCommon.MsgBox("Process was not completed successfully.", MsgBoxStyle.Information, "salestar connect")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Cancels flagged fulfilment orders whose status is 2 or 4 (sent or partially despatched, per
    ''' the message). With no fulfilment supplier (iEbusinessProcessFulfillmentSupplierID &lt;= 0)
    ''' it asks for confirmation and sends all orders in one update. With a supplier it handles the
    ''' orders one by one and contacts the supplier for Internet orders. Manual allocation is then
    ''' updated for each cancelled order.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim x As String
            Dim o As String
            Dim i As Int32
            Dim ustrSaleOrder() As DataRow
            Dim ustrSuplierOderNumber() As DataRow

            Dim ustr As DataTable
            Dim dv As DataView
            Dim ustrBO() As DataRow

            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If

            Me.GetSelected()

            If miSelected.Length = 0 Then
                mCommon.MsgBox("Please select at least one sale order.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            Else
                ' The confirmation is asked only when no fulfilment supplier is set; with a
                ' supplier, the per-order path runs without a prompt.
                If iEbusinessProcessFulfillmentSupplierID <= 0 Then
                    If mCommon.MsgBox("Do you want to cancel the selected purchase order(s) sent to the supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                For i = 0 To miSelected.Length - 1
                    If miSelected(i) = 2 Or miSelected(i) = 4 Then
                    Else
                        mCommon.MsgBox("Please select sent or partially despatched sale order(s). ", MsgBoxStyle.Information, "salestar connect") : Exit Sub
                    End If
                Next

                dv = CType(dgvDetails.DataSource, DataView)
                ustr = CType(dgvDetails.DataSource, DataView).Table

                ustrBO = ustr.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())
                ustrSaleOrder = dv.Table.Select("bActionSelect=1", "SaleOrderID")

                For i = 0 To ustrSaleOrder.Length - 1

                    Dim Item As DataRow = ustrSaleOrder(i)
                    x = x & Item("SaleOrderID") & ","
                Next

                ' o is sorted by SaleOrderID, as x is, so the nth entry of o belongs to the nth
                ' order in x.
                ustrSuplierOderNumber = dv.Table.Select("bActionSelect=1", "SaleOrderID")

                For i = 0 To ustrSuplierOderNumber.Length - 1

                    Dim Item As DataRow = ustrSuplierOderNumber(i)
                    o = o & Item("POReference") & ","
                Next

                ' Supplier path: each order with a positive SaleOrderID whose SaleOrderStatusID is
                ' neither 6 nor 7 is handled on its own.
                If (iEbusinessProcessFulfillmentSupplierID > 0) Then
                    Dim ustrSaleOrder1() As DataRow
                    ustrSaleOrder1 = dv.Table.Select("bActionSelect=1", "SaleOrderID")
                    Dim strSaleOrderId As String
                    Dim strSaleOrderRef As String
                    Dim strFulfillmentSupplierOrderNo As String
                    Dim dtSaleDate As DateTime

                    For i = 0 To ustrSaleOrder1.Length - 1
                        Dim Item As DataRow = ustrSaleOrder1(i)
                        ' With Option Strict Off the row values are compared with 7 and 6 through
                        ' late-bound conversion, and Or evaluates both sides.
                        If (CInt(Item("SaleOrderID")) > 0 AndAlso Not (Item("SaleOrderStatusID") = 7 Or Item("SaleOrderStatusID") = 6)) Then
                            strSaleOrderId = Item("SaleOrderID").ToString
                            strSaleOrderRef = Item("SaleOrderRef").ToString
                            strFulfillmentSupplierOrderNo = Item("FulfillmentSupplierOrderNo").ToString
                            dtSaleDate = CType(Item("SaleDate"), DateTime)

                            ' Internet orders retry CancelInternetOrder while mBSupplierRespond is
                            ' False. The loop ends only when the flag becomes True, or when the
                            ' user answers No after a False return.
                            If (Item("ChannelID") = mCommon.SaleOrderChannel.Internet AndAlso iEbusinessProcessFulfillmentSupplierID > 0) Then
                                mBSupplierRespond = False
                                While mBSupplierRespond = False
                                    If CancelInternetOrder(strSaleOrderRef, strFulfillmentSupplierOrderNo, dtSaleDate) = False Then
                                        If mCommon.MsgBox("Supplier link failed to respond properly.Do you want to try again?", MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.No Then Exit While
                                    End If
                                End While
                            Else
                                ' Orders from other channels are cancelled straight away with the
                                ' supplier order number, and the flag is cleared so the block
                                ' below does not update them a second time.
                                mBSupplierRespond = False
                                oWS.FulfillmentDespatchpendingUpdate(strSaleOrderId & ",", strFulfillmentSupplierOrderNo & ",", "6", 3, cSession.DealerCode)
                                oWS.SaleOrderDetailUpdateManualAllocation(strSaleOrderId, cSession.LogedInSiteID, cSession.DealerCode)
                            End If
                            ' The flag can be True here only on the Internet path after the
                            ' supplier responded; the update is then sent without a supplier order
                            ' number.
                            If mBSupplierRespond Then
                                oWS.FulfillmentDespatchpendingUpdate(strSaleOrderId & ",", "", "6", 3, cSession.DealerCode)
                                oWS.SaleOrderDetailUpdateManualAllocation(strSaleOrderId, cSession.LogedInSiteID, cSession.DealerCode)
                            End If

                        End If
                    Next
                Else
                    ' No supplier: one batch update with the paired ID and PO reference lists
                    ' built above, then manual allocation for each order with a positive ID.
                    oWS.FulfillmentDespatchpendingUpdate(x, o, "6", 3, cSession.DealerCode)
                    Dim ustrSaleOrder1() As DataRow
                    ustrSaleOrder1 = dv.Table.Select("bActionSelect=1", "SaleOrderID")
                    Dim strSaleOrderId As String

                    For i = 0 To ustrSaleOrder1.Length - 1
                        Dim Item As DataRow = ustrSaleOrder1(i)
                        If (CInt(Item("SaleOrderID")) > 0) Then

                            strSaleOrderId = Item("SaleOrderID").ToString

                            oWS.SaleOrderDetailUpdateManualAllocation(strSaleOrderId, cSession.LogedInSiteID, cSession.DealerCode)
                        End If
                    Next
                End If

                Me.DisplayState(True, True)
            End If
            ' Runs after either path; the earlier exits leave before reaching it.
            Me.ListFulfilmentDespatchPending()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The handler is empty, so clicking the label does nothing.
    ''' </summary>
    Private Sub lblFullfilment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFullfilment.Click

    End Sub


    ''' <summary>
    ''' Opens the dealer return receive dialog for the grid's current row, from either the button or
    ''' the menu item. The current row is flagged Selected = 1 and read back from
    ''' tblDealerReturnSearchForOpen to get its IDs, and null IDs become 0. After the modal dialog
    ''' closes, the list and screen state are reloaded.
    ''' </summary>
    Private Sub btnDealerReturnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerReturnReceive.Click, tsmiWarehouse_Dealer_Return_Receive.Click
        Dim cm As CurrencyManager

        Dim row() As DataRow
        Dim dvDetails As DataView
        Dim frmDealerReturnReceive As frmDealerReturnReceiveNew

        Dim DealerID As Integer
        Dim DealerReturnID As Integer

        Try
            If dgvDetails.Rows.Count = 0 Then
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If

            dvDetails = CType(dgvDetails.DataSource, DataView)
            ' Setting the flag through the CurrencyManager's Current row marks the row the user is
            ' on, whatever the grid's sort order.
            cm = CType(Me.BindingContext.Item(dvDetails), CurrencyManager) : CType(cm.Current, DataRowView).Item("Selected") = 1
            ' AcceptChanges commits the flag in dsResultsDRR before the Select below reads it.
            dsResultsDRR.AcceptChanges()
            row = dsResultsDRR.Tables("tblDealerReturnSearchForOpen").Select("Selected=1")

            frmDealerReturnReceive = New frmDealerReturnReceiveNew
            frmDealerReturnReceive.FromManager = True
            frmDealerReturnReceive.SalestarOwner = Me

            ' row(0) is the first row with Selected = 1 in table order.
            DealerReturnID = CInt(IIf(IsDBNull(row(0).Item("DealerReturnID")), 0, row(0).Item("DealerReturnID")))
            DealerID = CInt(IIf(IsDBNull(row(0).Item("DealerID")), 0, row(0).Item("DealerID")))

            frmDealerReturnReceive.DealerReturnID = DealerReturnID
            frmDealerReturnReceive.FromManager = True
            frmDealerReturnReceive.DealerID = DealerID
            ' ShowDialog blocks, so the reload below runs only after the dialog closes. The form
            ' is disposed explicitly because WinForms does not dispose a form shown with
            ' ShowDialog when it closes.
            frmDealerReturnReceive.ShowDialog()
            frmDealerReturnReceive.Dispose()

            Me.ListDealerReturnReceivePending()
            Me.DisplayState(True, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches dealer returns of the given type that match the filter boxes and date range,
    ''' decompresses the returned bytes into a DataSet, and binds tblDealerReturn to the grid with
    ''' the oldest RequestSubmittedDate first. It is called with 3 after a rejected return is
    ''' authorised.
    ''' </summary>
    Private Sub ListDealerReturn(ByVal iDealerReturnType As Integer)

        Dim ustrCompressed As Byte()
        Dim ds As DataSet
        Dim iUncompressedSize As Integer

        Try
            ustrCompressed = oWS.DealerReturnListForManagerByte(txtDRDealer.Text, _
            txtDRRANumber.Text, _
            txtDRProduct.Text, _
            txtDRTrackableNumber.Text, _
            dtpDRDateFrom.Value, _
            dtpDRDateTo.Value, _
            iDealerReturnType, _
            cSession.DealerCode)

            ds = mCommon.DecompressDataSet(ustrCompressed, iUncompressedSize)
            dgvDetails.DataSource = ds.Tables("tblDealerReturn").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("RequestSubmittedDate"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Follows the same fetch, decompress and bind sequence for suspended connections, sorted by
    ''' ConnectionDate ascending.
    ''' </summary>
    Private Sub ListSuspendedConnections()
        Dim ustrCompressed As Byte()
        Dim ds As DataSet
        Dim iUncompressedSize As Integer

        Try
            ' CInt of an unset SelectedValue (Nothing) gives 0 as the channel filter.
            ustrCompressed = oWS.SuspendedConnectionListByte(txtSuspendConnectionSORef.Text, txtSuspendConnectionCustomer.Text, CInt(cmbSuspendConnectionChannel.SelectedValue), txtSuspendConnectionPhoneNo.Text, txtSuspendConnectionRef.Text, cSession.DealerCode)
            ds = mCommon.DecompressDataSet(ustrCompressed, iUncompressedSize)
            dgvDetails.DataSource = ds.Tables("tblConnectionSearch").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("ConnectionDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The handler for dtpDateToDRR is empty, so changing the date does not refresh anything by
    ''' itself.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateToDRR.ValueChanged

    End Sub

    ''' <summary>
    ''' Authorises one rejected dealer return, the grid's current row, from either the button or the
    ''' menu item. Its ID goes into a one-element array and its status is set to Rejected_Authorized
    ''' through the web service. The type 3 dealer return list and the screen state are then
    ''' reloaded.
    ''' </summary>
    Private Sub btnRejectDRAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectDRAuthorize.Click, tsmi__RejectedDR_Authorize.Click
        Dim dvDetails As DataView
        Dim cm As CurrencyManager
        Dim iDRID As Integer
        Dim ustrDealerReturnIDs() As Integer
        Try
            ' The inner Try catches any error and resets the cursor in its Finally; the outer
            ' catch sees only errors raised by that handling itself.
            Try
                If dgvDetails.Rows.Count = 0 Then Exit Sub
                ReDim ustrDealerReturnIDs(0)
                dvDetails = CType(dgvDetails.DataSource, DataView)
                cm = CType(BindingContext.Item(dvDetails), CurrencyManager)
                iDRID = CInt(CType(cm.Current, DataRowView).Item("DealerReturnID"))
                ' A zero DealerReturnID ends the action with no prompt and no update.
                If iDRID = 0 Then Exit Sub
                ustrDealerReturnIDs(0) = iDRID

                If MessageBox.Show("Are you sure you want to authorise selected order?", "salestar connect", MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
                Me.Cursor = Cursors.WaitCursor()
                Common.oWS.DealerReturnUpdateStatus(ustrDealerReturnIDs, mCommon.DealerReturnStatus.Rejected_Authorized, cSession.LogedInEmployeeID, "", cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.DealerCode)
                ' This message is shown once the service call returns without raising an
                ' exception.
                mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "salestar connect")
                ListDealerReturn(3)
                Me.DisplayOnlyEffectedState(CType(lviCurrentItem.Tag, CompanyDepartmentFunction), True)

            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
