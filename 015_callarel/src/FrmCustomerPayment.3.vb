' Event handlers for a customer payment dialog: the user picks a payment method, builds payment
' lines in mdspayments, then saves them together with the invoices in dsInvoice through
' Common.oWS. Each method button clears mdrPayment, calls DisplayControlsForPaymentMethod and
' SetFormStatus(1), and most pre-fill txtCashAmount from mdDueAmount. A credit card payment may
' instead open a web payment page in PaymentCardWebBrowser, or be taken by the site's payment
' integration. For sale forms, the card payment is saved with a CV2/AVS check, and a failed save
' can be retried. Option Compare Text makes every string comparison here case-insensitive,
' including the "ALL MATCH" test in btnSave_Click.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Sale
Partial Public Class frmCustomerPayment
    Inherits frmBase

#Region "Events..."

    Private Sub frmCustomerPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' InStr returns the 1-based position or 0, and a nonzero position counts as True. A due
        ' amount of -25.5 gives "-25.5", which matches at position 1, so intTxnType becomes 2 and
        ' btnCash_Click will not overwrite the cash amount.
        If InStr(mdDueAmount.ToString, "-", CompareMethod.Text) Then intTxnType = 2
        ' bLoading is True only while IniSettings runs; each payment method button sets it back to
        ' False after switching controls.
        bLoading = True
        IniSettings()
        bLoading = False

        ' Only call centre orders with a nonzero due amount get the amount pre-filled at load; the
        ' value is converted implicitly to text.
        If miSaleChannelID = mCommon.SaleOrderChannel.CallCentre And mdDueAmount <> 0 Then
            txtCashAmount.Text = mdDueAmount
        End If
        If miCustomerID > 0 Then
            ds = Common.oWS.CustomerListForSale(miCustomerID, cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                ' IIf evaluates both branches before choosing, so the item is read twice; a DBNull
                ' value stores Nothing instead.
                LastAccountStatementPrintDate = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("LastAccountStatementPrintDate")), Nothing, ds.Tables(0).Rows(0).Item("LastAccountStatementPrintDate"))
            End If
        End If
        ' With foreign currency display on, the customer's currency is selected by default, and
        ' btnSave_Click then requires a nonzero exchange rate on that radio button's Tag.
        If mbDisplayInFC Then
            grCurrency.Visible = True
            rdoCurrecyCustomer.Checked = True
        Else
            grCurrency.Visible = False
        End If
    End Sub

    Private Sub btnCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCash.Click
        mdrPayment = Nothing
        DisplayControlsForPaymentMethod(PaymentMethods.Cash)
        Call SetFormStatus(1)
        bLoading = False
        btnCash.BackgroundImage = WinResourceFile.ss_inner_button_click
        btnCheque.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnDebitCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnCreditCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        ' When intTxnType is 2 (negative due amount), the amount already in the box is kept. This
        ' handler also runs after every delete, so it resets the form to cash.
        If intTxnType <> 2 Then
            txtCashAmount.Text = mdDueAmount
        End If
        ' The online payment timer, started by OpenPaymentFromWebApplication, is stopped whenever
        ' another method is chosen.
        If onlinePaymentTimer.Enabled Then onlinePaymentTimer.Enabled = False
    End Sub

    Private Sub btnCheque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheque.Click
        If onlinePaymentTimer.Enabled Then onlinePaymentTimer.Enabled = False
        mdrPayment = Nothing
        DisplayControlsForPaymentMethod(PaymentMethods.Cheque)
        Call SetFormStatus(1)
        bLoading = False
        btnCash.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnCheque.BackgroundImage = WinResourceFile.ss_inner_button_click
        btnDebitCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnCreditCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        ' Unlike the cash button, this pre-fills the due amount even when it is negative.
        txtCashAmount.Text = mdDueAmount
    End Sub
    ''' <summary>
    ''' Builds an auto-login URL that opens the web application's card-only payment page for this
    ''' customer inside the embedded browser, then starts the timer and hides Save.
    ''' </summary>
    Public Sub OpenPaymentFromWebApplication(CustomerID As Integer)
        Try
            ' The base address comes from the system setting row with ID 1022; if that row is
            ' missing, indexing the empty Select result throws, and the exception is rethrown to
            ' the caller.
            Dim url As String = cSession.SystemSettings.Tables("tblsystemsetting").[Select]("systemsettingid=1022")(0)("Value")
            strExtrSupInternalRef = getExtrSupInternalReference()
            ' The auth token is the employee ID, a pipe and a 14-digit timestamp, for example
            ' "42|" followed by the digits, encrypted as one string. The "hh" in the format is the
            ' 12-hour clock.
            Dim loggedInEmployeeID As String = cSession.LogedInEmployeeID & "|" & System.DateTime.Now.ToString("yyyyMMddhhmmss")
            Dim enc As New EncryptionManager()
            loggedInEmployeeID = enc.EncryptToString(loggedInEmployeeID)
            ' The amount is sent exactly as typed in txtAmountPending, without parsing.
            Dim amount As String = txtAmountPending.Text
            Dim InvoiceList As String = ""
            Dim lstInvoices As New List(Of String)()
            ' Invoice IDs come from every row of tblCustomerAccountDetail, joined by commas; for
            ' example, rows 101 and 102 give "101,102". With no rows, InvList is sent empty.
            If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Count > 0 AndAlso dsInvoice.Tables("tblCustomerAccountDetail").Rows.Count > 0 Then
                For i As Integer = 0 To dsInvoice.Tables("tblCustomerAccountDetail").Rows.Count - 1
                    lstInvoices.Add(dsInvoice.Tables("tblCustomerAccountDetail").Rows(i)("InvoiceID").ToString())
                Next
                InvoiceList = String.Join(",", lstInvoices)
            End If
            ' The Boolean True concatenates as the text "True", so the last parameter reads
            ' IsCardOnly=True.
            Dim baseUrl As String = url & "Account/Autologin?us=1&auth=" & loggedInEmployeeID & "&addon=1&CustomerID=" & CustomerID & "&Ref=" & strExtrSupInternalRef & "&Amount=" & amount & "&InvList=" & InvoiceList & "&IsPayment=1&IsCardOnly=" & True

            PaymentCardWebBrowser.Url = New Uri(baseUrl)
            PaymentCardWebBrowser.Visible = True
            PaymentCardWebBrowser.ScriptErrorsSuppressed = True
            ' Save is hidden while the web page is shown; the cash, cheque, debit card and BACS
            ' buttons stop the timer again.
            onlinePaymentTimer.Enabled = True
            btnSave.Visible = False
        Catch ex As Exception

            Throw ex
        End Try
    End Sub
    Private Sub btnCreditCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreditCard.Click
        ' This requires a row with IntegrationTypeID = 1 whenever the supplier table has any rows;
        ' otherwise indexing the empty Select result throws, and there is no handler here.
        If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
            tempExternalSupplierID = Convert.ToInt32(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").[Select]("IntegrationTypeID = 1")(0)("ExternalSupplierID"))
        End If
        ' A site-level supplier of 11 takes priority; any other value is replaced by the company's
        ' PaymentIntegrationSupplierID.
        If tempExternalSupplierID <> 11 Then
            If cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 Then
                tempExternalSupplierID = Convert.ToInt32(cSession.CompanyData.Tables("tblCompany").[Select]()(0)("PaymentIntegrationSupplierID"))
            End If
        End If
        ' Supplier 11 skips the line-based card flow entirely and uses the embedded web payment
        ' page.
        If tempExternalSupplierID = 11 Then
            OpenPaymentFromWebApplication(miCustomerID)
        Else
            ' bUsePaymentIntegration decides in btnSave_Click whether a sale form's card payment
            ' goes through the CV2/AVS save; a DBNull flag counts as False.
            bUsePaymentIntegration = IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration"))

            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                externalSupplierID = Convert.ToInt32(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").[Select]("IntegrationTypeID = 1")(0)("ExternalSupplierID"))
            End If
            ' Only one batch of card payments is taken at a time: any unsaved line already in
            ' tblPayment blocks switching to credit card.
            If mdspayments.Tables("tblPayment").Rows.Count > 0 Then
                mCommon.MsgBox("Please save the previous payments.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            mdrPayment = Nothing
            DisplayControlsForPaymentMethod(PaymentMethods.CreditCard)
            SetFormStatus(1)
            bLoading = False

            btnCash.BackgroundImage = WinResourceFile.ss_inner_button_active
            btnCheque.BackgroundImage = WinResourceFile.ss_inner_button_active
            btnDebitCard.BackgroundImage = WinResourceFile.ss_inner_button_active
            btnCreditCard.BackgroundImage = WinResourceFile.ss_inner_button_click

            txtCashAmount.Text = mdDueAmount
            ' When site payment integration is on, the manual line controls are hidden. Supplier 9
            ' starts CommideaPayment on the due amount.
            If IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")) Then
                btnOK.Visible = False
                btnDelete.Visible = False
                dgvPayment.Visible = False
                If externalSupplierID = 9 Then
                    CommideaPayment()
                End If
            Else
                btnOK.Visible = True
                btnDelete.Visible = True
                dgvPayment.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other method buttons, this one leaves txtCashAmount as it is.
    ''' </summary>
    Private Sub btnDebitCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebitCard.Click
        If onlinePaymentTimer.Enabled Then onlinePaymentTimer.Enabled = False
        mdrPayment = Nothing
        DisplayControlsForPaymentMethod(PaymentMethods.DebitCard)
        Call SetFormStatus(1)
        bLoading = False

        btnCash.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnCheque.BackgroundImage = WinResourceFile.ss_inner_button_active
        btnDebitCard.BackgroundImage = WinResourceFile.ss_inner_button_click
        btnCreditCard.BackgroundImage = WinResourceFile.ss_inner_button_active
    End Sub

    ''' <summary>
    ''' This leaves the four method buttons' images unchanged and always pre-fills the due amount.
    ''' </summary>
    Private Sub btnBACS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBACS.Click
        If onlinePaymentTimer.Enabled Then onlinePaymentTimer.Enabled = False
        mdrPayment = Nothing
        DisplayControlsForPaymentMethod(PaymentMethods.BACS)
        Call SetFormStatus(1)
        bLoading = False
        txtCashAmount.Text = mdDueAmount
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Voucher rows are cleared before closing; if clearing fails, the error is shown and
            ' the form still closes.
            If Not mdtPaymentVoucher Is Nothing AndAlso mdtPaymentVoucher.Rows.Count > 0 Then mdtPaymentVoucher.Clear()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        mdrPayment = Nothing
        Call SetFormStatus(1)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' This returns silently when there are no payment lines; otherwise it loads the line
            ' under the mdvPayment currency manager into edit mode.
            If mdspayments.Tables(0) Is Nothing Then Exit Sub
            If mdspayments.Tables(0).Rows.Count < 1 Then Exit Sub
            Dim cmrPayment As CurrencyManager = CType(BindingContext(mdvPayment), CurrencyManager)
            miPaymentID = CType(CType(cmrPayment.Current, DataRowView)("PaymentID"), Integer)
            ' The stored method ID is cast to PaymentMethods so that
            ' DisplayControlsForPaymentMethod shows the controls for that line's method.
            miPaymentMethodID = CType(CType(cmrPayment.Current, DataRowView)("PaymentMethodID"), PaymentMethods)
            mdrPayment = CType(cmrPayment.Current, DataRowView).Row
            DisplayControlsForPaymentMethod(miPaymentMethodID)
            Call SetFormStatus(2)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iPaymentID As Integer
        Dim drCard As DataRow
        Try
            Me.Cursor = cSession.BusyMousePointer
            If Not mdspayments.Tables("tblPayment") Is Nothing Then
                If mdspayments.Tables("tblPayment").Rows.Count > 0 Then

                    ' miPaymentID is 0 when no line was picked through dgvPayment_Click or
                    ' btnEdit_Click; the first row of tblPayment is then deleted.
                    If miPaymentID = 0 Then
                        If mdspayments.Tables("tblPayment").Rows.Count > 0 Then
                            iPaymentID = mdspayments.Tables("tblPayment").Rows(0).Item("PaymentID")
                            mdrPayment = mdspayments.Tables("tblPayment").Select("PaymentID=" & iPaymentID)(0)
                            If Not chkUseManualAuthentication.Checked Then
                                If mdrPayment("PaymentMethodID") = PaymentMethods.CreditCard Then
                                    If mdrPayment("PaymentTypeID") = PaymentTypes.Collection Then
                                    End If
                                End If
                            End If
                            ' DataRow.Delete removes a newly added row outright and marks a loaded
                            ' row as Deleted, so the row stays in the dataset for the save.
                            mdrPayment.Delete()
                            ' The card detail row is deleted only when exactly one tblPaymentCard
                            ' row carries this PaymentID.
                            If mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & iPaymentID).Length = 1 Then
                                drCard = mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & iPaymentID)(0)
                                drCard.Delete()
                            End If
                            ' After a delete, the grid is rebound, the due amount is recalculated
                            ' and the form returns to cash entry.
                            BindPaymentDetails()
                            Call CalculateDueAmount()
                            btnCash_Click(Me, Nothing)
                        End If
                    Else
                        mdrPayment = mdspayments.Tables("tblPayment").Select("PaymentID=" & miPaymentID)(0)
                        mdrPayment.Delete()
                        If mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID).Length = 1 Then
                            drCard = mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID)(0)
                            drCard.Delete()
                        End If
                        ' The selection is reset so that the next delete without a grid click
                        ' falls back to the first row.
                        miPaymentID = 0
                        BindPaymentDetails()
                        Call CalculateDueAmount()
                        btnCash_Click(Me, Nothing)
                    End If
                End If
            End If

            If grCurrency.Visible = True Then
                Call ConvertTOForienCurrency()
            End If
            ' In foreign currency mode, the payment date stays locked while any payment line
            ' exists and unlocks once the grid is empty.
            If grCurrency.Visible = True Then
                If dgvPayment.RowCount > 0 Then dtpPaymentDate.Enabled = False Else dtpPaymentDate.Enabled = True
            End If
            If Not mdtPaymentVoucher Is Nothing AndAlso mdtPaymentVoucher.Rows.Count > 0 Then mdtPaymentVoucher.Clear()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Cursor = cSession.BusyMousePointer
        ' Invoices, credit notes and customer payments are accepted against dsInvoice without
        ' saving; other document types go through AcceptPayment.
        If miDocumentType = mCommon.DocumentType.Invoice Or miDocumentType = mCommon.DocumentType.CreditNote Or miDocumentType = mCommon.DocumentType.CustomerPayments Then
            If ValidPayment() Then
                AcceptPaymentWithoutSave(dsInvoice)
            End If
        Else
            If ValidPayment() Then
                AcceptPayment()
            End If
        End If
        If grCurrency.Visible = True Then
            If dgvPayment.RowCount > 0 Then dtpPaymentDate.Enabled = False Else dtpPaymentDate.Enabled = True
        End If
        Me.Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub dgvPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPayment.Click
        Try
            ' A grid click records the current line's PaymentID for btnDelete_Click and switches
            ' to status 2. Any exception is ignored, which leaves the previous selection in place.
            Dim cmrPayment As CurrencyManager = CType(Me.BindingContext(dgvPayment.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cmrPayment.Current, DataRowView)
            Dim dr As DataRow = drv.Row
            miPaymentID = CType(dr("PaymentID"), Integer)
            Call SetFormStatus(2)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intSaleOrderID As Integer
        Dim dsSaleOrder As DataSet
        Try

            ' The owning sale form is told the customer ID before anything else, so it is set even
            ' when the save later exits early.
            If TypeOf CalritroOwner Is frmSaleBase Then CType(CalritroOwner, frmSaleBase).CustomerIDFromConnWizard = miCustomerID
            Me.Cursor = cSession.BusyMousePointer
            ' InvalidTransaction starts as True; after either accept call below, the save stops
            ' unless that call left it False.
            InvalidTransaction = True
            ' A retry jumps straight to the second CV2/AVS save attempt, skipping validation and
            ' the re-acceptance of the payment.
            If bRetryPayment Then
                GoTo RETRY
            End If
            Dim pm As PaymentMethods
            ' The method is captured before the accept calls, so the empty-table check below still
            ' uses the method that was selected when Save was clicked.
            pm = miPaymentMethodID
            If IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")) Then
                If miPaymentMethodID = PaymentMethods.CreditCard Then
                    If miDocumentType = mCommon.DocumentType.Invoice Or miDocumentType = mCommon.DocumentType.CreditNote Or miDocumentType = mCommon.DocumentType.CustomerPayments Then
                        If Not ValidPayment() Then Exit Sub
                        AcceptPaymentWithoutSave(dsInvoice)
                        If InvalidTransaction = True Then Exit Sub
                    Else
                        If Not ValidPayment() Then Exit Sub
                        Call AcceptPayment()
                        If InvalidTransaction = True Then Exit Sub
                    End If
                End If
            End If

            If mdspayments Is Nothing Then Exit Sub
            If mdspayments.Tables("tblPayment") Is Nothing Then Exit Sub
            ' Only non-card saves need existing lines here; a card save with an empty table
            ' reaches the SAVE label and closes without setting DialogResult to OK.
            If pm <> PaymentMethods.CreditCard Then
                If mdspayments.Tables("tblPayment").Rows.Count <= 0 Then
                    mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Payment_ToSave"), MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            If grCurrency.Visible = True Then
                Dim currenyDetails As frmCustomerPayment.CurrencyDetails
                currenyDetails = rdoCurrecyCustomer.Tag
                If currenyDetails.ExchangeRate = 0 Then
                    MessageBox.Show("Exchange rate is not define for customer's currency.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Every Exit Sub and GoTo inside this Try still runs the Finally block, so the normal
            ' cursor is always restored.
            If mdspayments.Tables("tblPayment").Rows.Count <= 0 Then GoTo SAVE

            Dim ds As DataSet

            ' The CV2/AVS path is used only for sale forms when integration is on, the method is
            ' credit card and manual authentication is off; every other case posts through
            ' ReceiveMakePayments.
            If bUsePaymentIntegration = True AndAlso miPaymentMethodID = PaymentMethods.CreditCard Then
                If Not chkUseManualAuthentication.Checked Then
                    If TypeOf CalritroOwner Is frmSaleBase Then
                        ' Because of Option Compare Text, "all match" in any letter case gives
                        ' result type 1; any other value, including an empty one, gives 2.
                        If mAVSCV2 = "ALL MATCH" Then
                            Cv2AvsResultTypeID = 1
                        Else
                            Cv2AvsResultTypeID = 2
                        End If

                        ' A failed first attempt is retried once at once. A second failure turns
                        ' Save into "Retry" and sets bRetryPayment, so the next click re-enters at
                        ' RETRY.
                        If Not PaymentSaveWithCv2AvsCheck(mdspayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, mTransactionID, Cv2AvsResultTypeID) Then
RETRY:
                            If Not PaymentSaveWithCv2AvsCheck(mdspayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, mTransactionID, Cv2AvsResultTypeID) Then
                                mCommon.MsgBox("Credit card transaction failed.", MsgBoxStyle.Information, "calritro connect")
                                btnSave.Text = "Retry"
                                bRetryPayment = True
                                Exit Sub
                            Else
                                bRetryPayment = False
                            End If
                        Else
                            bRetryPayment = False
                        End If
                        ' After a successful check, the sale order in the first row of dtSaleOrder
                        ' is reloaded from the service, along with its CV2/AVS results. An ID of 0
                        ' or less keeps the current tables.
                        intSaleOrderID = dtSaleOrder.Rows(0).Item("SaleOrderID")
                        If intSaleOrderID > 0 Then
                            dsSaleOrder = Common.oWS.SaleOrderDataList(intSaleOrderID, cSession.DealerCode)
                            dtSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                            dtCv2AvsCheck = dsSaleOrder.Tables("tblCv2AvsCheckResult")
                        End If
                        ' frmSaleFulfillment is tested first; any other frmSaleBase owner falls
                        ' into the second branch.
                        If TypeOf CalritroOwner Is frmSaleFulfillment Then
                            CType(CalritroOwner, frmSaleFulfillment).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                        ElseIf TypeOf CalritroOwner Is frmSaleBase Then
                            CType(CalritroOwner, frmSaleBase).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                        End If
                    Else
                        ds = Common.oWS.ReceiveMakePayments(mdspayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, cSession.DealerCode)
                    End If

                Else
                    ds = Common.oWS.ReceiveMakePayments(mdspayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, cSession.DealerCode)
                End If
            Else
                If Not dsInvoice Is Nothing Then
                    If dsInvoice.Tables.Count > 0 Then
                        If dsInvoice.Tables(0).Rows.Count > 0 Then
                            Dim strEncriptedUserID As Object = "xxxxxxxxx"
                        End If
                    End If
                End If
                ds = Common.oWS.ReceiveMakePayments(mdspayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, cSession.DealerCode)
            End If


            ' Settlement and fulfilment owners receive the customer row that the service returned
            ' in tblCustomerSearch, so they show the updated account.
            If miCustomerID > 0 Then
                If TypeOf CalritroOwner Is frmSettleStandedInvoice Then
                    CType(CalritroOwner, frmSettleStandedInvoice).Customer = ds.Tables("tblCustomerSearch").Rows(0)
                End If
                If TypeOf CalritroOwner Is frmFulfilmentSales Then
                    CType(CalritroOwner, frmFulfilmentSales).PaymentsCustomer = ds.Tables("tblCustomerSearch").Rows(0)
                End If
            End If
            ' DialogResult is set to OK only on this path; the SAVE label is reached directly only
            ' when there are no payment lines.
            Me.DialogResult = Windows.Forms.DialogResult.OK
SAVE:
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub chkUseManualAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseManualAuthentication.CheckedChanged
        ' Enabling manual entry of the card authentication fields needs the
        ' ManualAuthenticationForEftpos right, checked at admin access level for the logged-in
        ' employee.
        If chkUseManualAuthentication.Checked Then
            'enables the textboxes to enable manual entry of card authentication details.
            Dim bResult As Boolean = False
            bResult = frmUserRightsValidate.VerifyUserRight(UserRights.ManualAuthenticationForEftpos, UserAccessLevel.Admin, cSession.LogedInEmployeeID, True)
            If bResult Then
                bResult = True
            End If
            If bResult Then
                If chkUseManualAuthentication.Checked Then
                    txtSecurityKey.ReadOnly = False
                    txtAuthCode.ReadOnly = False
                    txtSagePayKey.Enabled = True
                    txtCalritroUniqueKey.Enabled = True
                Else
                    txtSecurityKey.ReadOnly = True
                    txtAuthCode.ReadOnly = True
                    txtSagePayKey.Enabled = False
                    txtCalritroUniqueKey.Enabled = False
                End If
            Else
                ' Unchecking here raises CheckedChanged again, which runs the Else branch below
                ' and makes the fields read-only.
                chkUseManualAuthentication.Checked = False
            End If
        Else
            ' Clearing the box always locks the security key and auth code and disables both key
            ' fields.
            txtSecurityKey.ReadOnly = True
            txtAuthCode.ReadOnly = True
            txtSagePayKey.Enabled = False
            txtCalritroUniqueKey.Enabled = False
        End If
    End Sub

#End Region

#Region "New events and functions..."

    Private Sub txtStartDate_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' e.Handled takes the result of IsNonNumeric, so a key press is discarded whenever that
        ' function returns True. The expiry date handler below works the same way.
        e.Handled = IsNonNumeric(sender, e)
    End Sub

    Private Sub txtExpiryDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = IsNonNumeric(sender, e)
    End Sub

#End Region

End Class
