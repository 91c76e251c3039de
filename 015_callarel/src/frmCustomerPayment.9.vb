' Records a card's CV2/AVS check result against the current sale order and the customer's invoice
' address, and enforces some payment-form input rules. ValdateAVSCV2 and GetCv2AvsCheckData share
' the same steps: find the invoice address, guard against a concurrent edit of the sale order,
' find or create the check row, fill it from the card fields, and stamp the sale order with the
' check ID and approval status. ValdateAVSCV2 saves those changes at once through the web service
' and reloads the order. GetCv2AvsCheckData only packages the changes, and
' PaymentSaveWithCv2AvsCheck sends them with the payment in one service call. Both rely on
' form-level state (drSaleCustomer, dtSaleOrder, dtCv2AvsCheck, iInvoiceAddressID) being loaded
' first, and both hand the resulting tables to the owning sale form.
Option Compare Text

Imports System.IO.Ports
Imports Calritro.View.Common
Imports Calritro.View.Stock
Imports System.Data.SqlClient
Imports System.Threading
Imports calritro.cardtransaction
Imports calritro.cardtransaction.cWorldPay
Imports calritro.cardtransaction.cSagepay
Imports Calritro.View.StartCredit
Imports System.Text
Imports System.Runtime.CompilerServices

Partial Public Class frmCustomerPayment
    Inherits frmBase

#Region "Variables and Properties"

#Region "Payment Variables "

#End Region

    ''' <summary>
    ''' Saves immediately: the sale order and check changes go to SaleOrderSave, then the order is
    ''' reloaded. Needs drSaleCustomer, row 0 of dtSaleOrder and dtCv2AvsCheck loaded. The form
    ''' closes after a save or a concurrency conflict; if the address list fails or any step throws,
    ''' it stays open and only a message is shown.
    ''' </summary>
    Private Function ValdateAVSCV2(ByVal reference As String, ByVal Cv2AvsResultTypeID As Integer)
        Try
            miCustomerID = drSaleCustomer.Item("CustomerID")
            Dim dtCustomerAddress As DataTable = Me.ListCustomerAddress(miCustomerID)
            ' ListCustomerAddress returns Nothing when its service call throws, after showing its
            ' own message, so nothing is saved and the form stays open.
            If dtCustomerAddress Is Nothing Then Exit Function
            ' When no address matches iInvoiceAddressID (for example 0), the array is empty and
            ' the else branch resets the check ID to 0 and the postcode to empty, which leads to a
            ' new check row below.
            drCustomerAddress = dtCustomerAddress.Select("AddressId =" & iInvoiceAddressID)
            If drCustomerAddress.Length > 0 Then
                ' The address row carries the ID of its last check; DBNull becomes 0 so the lookup
                ' below finds no row.
                miCv2AvsCheckResultID = IIf(IsDBNull(drCustomerAddress(0).Item("Cv2AvsCheckResultID")), 0, drCustomerAddress(0).Item("Cv2AvsCheckResultID"))
                msPostCode = CStr(drCustomerAddress(0).Item("PostCode"))
            Else
                miCv2AvsCheckResultID = 0
                msPostCode = String.Empty
            End If

            If TypeOf CalritroOwner Is frmSaleBase Then
                'check to see if the sale order is being updated by someone else
                Dim drSaleOrder As DataRow
                drSaleOrder = dtSaleOrder.Rows(0)
                ' Only rows already stored (Modified or Unchanged) are checked; an Added row has
                ' no server copy to conflict with.
                If drSaleOrder.RowState = DataRowState.Modified Or drSaleOrder.RowState = DataRowState.Unchanged Then
                    ' On a conflict the owner is flagged so it can react, and this form closes
                    ' without writing anything.
                    If mCommon.CheckForConcurrencyIssue(mCommon.ObjectType.Sale, CInt(drSaleOrder.Item("SaleOrderID")), dtSaleOrder, "SaleOrderRef", "LastUpdated", "SaleOrderID", False) Then
                        CType(CalritroOwner, frmSaleBase).ConcurrencyOccured = True
                        Me.Close()
                        Exit Function
                    End If
                End If
            End If

            Dim ok As Boolean = True
            If ok Then
                ' Reuses the check row linked to the address, so repeated checks update one
                ' record; an ID of 0 or one not in the table leads to a new row.
                Dim ldrCv2AvsAr() As DataRow = dtCv2AvsCheck.Select("Cv2AvsCheckResultID =" & miCv2AvsCheckResultID)
                Dim ldrCv2AvsCheck As DataRow

                Dim bNewCv2AvsCheck As Boolean

                If Not ldrCv2AvsAr Is Nothing AndAlso ldrCv2AvsAr.Length > 0 Then
                    bNewCv2AvsCheck = False
                    ldrCv2AvsCheck = ldrCv2AvsAr(0)
                Else
                    bNewCv2AvsCheck = True
                    ldrCv2AvsCheck = dtCv2AvsCheck.NewRow
                    dtCv2AvsCheck.Rows.Add(ldrCv2AvsCheck)
                End If

                ldrCv2AvsCheck.Item("Reference") = reference
                ldrCv2AvsCheck.Item("CustomerID") = miCustomerID
                ' Keeps only the last five characters; Math.Max stops a negative start. Example: a
                ' 16-character number gives start 11 and stores its last five digits; a
                ' 3-character entry is stored whole.
                ldrCv2AvsCheck.Item("CardNumber") = txtChequeNumber.Text.Trim.Substring(Math.Max(0, txtChequeNumber.Text.Trim.Length - 5))
                ' When setting 106 is present and true, the truncated value is replaced by the
                ' full number encrypted through mCommon.Encrypt, so only one of the two forms is
                ' stored.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 Then
                        If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0).Item("Value")) Then
                            ldrCv2AvsCheck.Item("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim(), "<passphrase>", "<salt-value>", "MD5", 2, "<init-vector-16>", 256)
                        End If
                    End If
                End If
                ldrCv2AvsCheck.Item("ValidFrom") = dtpStartDate.Value
                ldrCv2AvsCheck.Item("ValidTo") = dtpExpiryDate.Value
                ldrCv2AvsCheck.Item("IssueNumber") = txtIssueNumber.Text.Trim
                ldrCv2AvsCheck.Item("SecurityCode") = String.Empty
                ldrCv2AvsCheck.Item("PostCode") = msPostCode
                ' A result type of 0 is stored as DBNull rather than 0.
                ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID") = IIf(Cv2AvsResultTypeID = 0, System.DBNull.Value, Cv2AvsResultTypeID)
                If bNewCv2AvsCheck Then ldrCv2AvsCheck.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ldrCv2AvsCheck.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' A card type of 0 means none selected and is stored as DBNull.
                ldrCv2AvsCheck.Item("CardTypeID") = IIf(cmbCardType.SelectedValue = 0, DBNull.Value, cmbCardType.SelectedValue)

                'Add to sale order table 
                dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID") = ldrCv2AvsCheck.Item("Cv2AvsCheckResultID")
                dtSaleOrder.Rows(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' An invoice address ID of 0 is stored as DBNull on the sale order.
                dtSaleOrder.Rows(0).Item("InvoiceAddressID") = IIf(iInvoiceAddressID = 0, DBNull.Value, iInvoiceAddressID)

                ' Maps the stored result type to the approval status: 1 gives Completed, 2 gives
                ' Failed, and anything else, including DBNull from a 0 parameter, gives
                ' NotCompleted.
                If IIf(IsDBNull(ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")), 0, ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")) = 1 Then
                    dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.Completed
                ElseIf IIf(IsDBNull(ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")), 0, ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")) = 2 Then
                    dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.Failed
                Else
                    dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.NotCompleted
                End If
                ' The completed flag follows the raw parameter: only 1 sets it to 1.
                If Cv2AvsResultTypeID = 1 Then
                    dtSaleOrder.Rows(0).Item("IsCv2AvsCheckCompleted") = 1
                Else
                    dtSaleOrder.Rows(0).Item("IsCv2AvsCheckCompleted") = 0
                End If

                ' Only changed rows of the two tables are merged, so the service receives just
                ' these edits.
                Dim dsTemp As New DataSet
                'tblCv2AvsCheck
                If Not dtSaleOrder.GetChanges Is Nothing Then
                    dsTemp.Merge(dtSaleOrder.GetChanges)
                End If
                If Not dtCv2AvsCheck.GetChanges Is Nothing Then
                    dsTemp.Merge(dtCv2AvsCheck.GetChanges)
                End If

                If Not dsTemp Is Nothing Then

                    Dim iSaleOrderID As Integer = dtSaleOrder.Rows(0).Item("SaleOrderID")
                    ' The local tables still hold the pre-save rows after this call, so they are
                    ' replaced by a fresh load below.
                    Common.oWS.SaleOrderSave(dsTemp, cSession.LogedInSiteID, False, cSession.DealerCode)

                    ' After the reload, row 0 of the sale order carries the check ID as stored by
                    ' the server, which the address link below copies.
                    Dim dsSaleOrder As DataSet = Common.oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)
                    dtSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                    dtCv2AvsCheck = dsSaleOrder.Tables("tblCv2AvsCheckResult")


                    ' Only a new check is linked back to the address; an existing one is already
                    ' referenced there. Once linked, the next call finds this same row through the
                    ' address lookup.
                    If bNewCv2AvsCheck AndAlso drCustomerAddress.Length > 0 Then
                        Dim dsTemp3 As DataSet = New DataSet
                        drCustomerAddress(0).Item("Cv2AvsCheckResultID") = dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID")
                        drCustomerAddress(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Merging the address row into its own dataset lets GetChanges return just
                        ' that row's edits.
                        dsTemp3.Merge(drCustomerAddress)
                        If Not dsTemp3.GetChanges Is Nothing Then
                            ' The merged table keeps its source name tblAddressByObjectType; it is
                            ' renamed so the address save receives it as tblAddress.
                            dsTemp3.Tables("tblAddressByObjectType").TableName = "tblAddress"
                            Common.oWS.AddressSaveWithOut(dsTemp3.GetChanges, cSession.DealerCode)
                        End If
                        ' Keeps the form field in step with the ID now stored on the address.
                        miCv2AvsCheckResultID = dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID")
                    End If
                    ' frmSaleFulfillment is tested first, so an owner that is both types takes
                    ' that branch.
                    If TypeOf CalritroOwner Is frmSaleFulfillment Then
                        CType(CalritroOwner, frmSaleFulfillment).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                    ElseIf TypeOf CalritroOwner Is frmSaleBase Then
                        CType(CalritroOwner, frmSaleBase).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                    End If
                End If
                ' Closes whether or not the owner was one of the refreshable sale forms.
                Me.Close()


            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns only the first table; on an exception it shows a message and returns Nothing, which
    ''' both callers treat as a reason to stop.
    ''' </summary>
    Private Function ListCustomerAddress(ByVal iCustomerID) As DataTable
        Try
            ListCustomerAddress = Common.oWS.CustomerAddressList(iCustomerID, cSession.DealerCode).Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


#End Region


    'only allows numbers 0-9 , ".", and backspace keys
    ' ASCII 0=48, 9=57 . = 46 and backspace = 8
    Function IsNonNumeric(ByVal cont As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' Appends "0" so partial input still parses. Example: text "12" plus "." gives "12.0"
        ' (accepted), plus "a" gives "12a0" (rejected). The result is True only for a key to
        ' reject and False otherwise.
        If Not (IsNumeric(CType(cont, Control).Text & e.KeyChar & "0")) Then
            ' Backspace is never rejected, even when the resulting text would not be numeric.
            If Not e.KeyChar = Chr(Keys.Back) Then
                Return True
            End If
        End If
    End Function
    Private Sub Check_LastAccountStatementPrintDate()
        ' Setting 39 decides whether the rule applies: DBNull is treated as True, which skips the
        ' check, so only an explicit False enforces it.
        Dim drSystemSetting() As DataRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
        If drSystemSetting.Length > 0 Then
            If IIf(IsDBNull(drSystemSetting(0)("Value")), True, drSystemSetting(0)("Value")) = False Then
                ' A default Date value skips the check.
                If LastAccountStatementPrintDate <> Nothing Then
                    ' Example: with a statement on day D, a payment date of D or earlier becomes
                    ' D+1 and the user is told why. Changing Value here also fires
                    ' dtpPaymentDate_ValueChanged.
                    If LastAccountStatementPrintDate >= dtpPaymentDate.Value.Date Then
                        dtpPaymentDate.Value = LastAccountStatementPrintDate.AddDays(1)
                        Dim strDisp As String = "Payment date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ) ."
                        MsgBox(strDisp, MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dtpPaymentDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPaymentDate.LostFocus
        ' The statement-date rule is applied when focus leaves the picker.
        Check_LastAccountStatementPrintDate()
    End Sub
    Private Sub dtpPaymentDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPaymentDate.ValueChanged
        ' Exchange-rate details for the new date are reloaded only while amounts are shown in
        ' foreign currency.
        If mbDisplayInFC = True Then
            setCurrencyDetails(mCurrencyID, dtpPaymentDate.Value.Date)
        End If
    End Sub
    Private Sub btnCurrencyEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCurrencyEdit.Click
        Try
            ' Without the right, the exchange-rate dialog never opens.
            If Not frmUserRightsValidate.VerifyUserRight(1082, 2, cSession.LogedInEmployeeID, True) Then
                MsgBox("You don't have rights to change exchange rates.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim frmSaleExchangeRates As New frmSaleExchangeRate
            frmSaleExchangeRates.CalritroOwner = Me
            With frmSaleExchangeRates
                ' The customer currency radio button's Tag must hold a CurrencyDetails; otherwise
                ' the cast throws and the catch shows the message.
                .ExchaneCurrecySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                .ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                .CurrencyID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                .EmployeeID = cSession.LogedInEmployeeID
                .StartPosition = FormStartPosition.CenterScreen
                ' Modal, so disposal happens only after the user closes the dialog.
                .ShowDialog()
                .Dispose()

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the check data cannot be built (address list failure or concurrency
    ''' conflict, where the form also closes); otherwise returns the service's own result. An
    ''' exception shows a message and returns the Boolean default, False.
    ''' </summary>
    Private Function PaymentSaveWithCv2AvsCheck(ByVal mdsPayments As DataSet, ByVal mdsInvoice As DataSet, ByVal SiteID As Integer, ByVal EmployeeID As Integer, ByVal CustomerID As Integer, ByVal ShiftID As Integer, ByVal WorkStationID As Integer, ByVal FromDate As Date, ByVal ToDate As Date, ByVal boolUnallocated As Boolean, ByVal boolPLedger As Boolean, ByVal boolSLedger As Boolean, ByVal Now As Date, ByVal Cv2AvsReference As String, ByVal Cv2AvsResultTypeID As Integer) As Boolean
        Try
            ''''''''''''''''''''Cv2AvsCheck'''''''''''''''''''''''''''''''''''

            Dim ds(1) As DataSet
            ' ds(0) holds the sale order and check changes; ds(1) holds the address link changes,
            ' or Nothing.
            ds = GetCv2AvsCheckData(Cv2AvsReference, Cv2AvsResultTypeID)
            If ds Is Nothing Then Return False


            ' Payment, invoice and check data go in one service call, so the check is stored
            ' together with the payment.
            Return Common.oWS.PaymentSaveWithCv2AvsCheck(mdsPayments, mdsInvoice, SiteID, EmployeeID, CustomerID, ShiftID, WorkStationID, FromDate, ToDate, boolUnallocated, boolPLedger, boolSLedger, Now, ds, cSession.DealerCode)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Follows the same steps as ValdateAVSCV2 but saves nothing and does not close the form on
    ''' success; it returns the changes for the caller to send. Returns Nothing after an
    ''' address-list failure, a concurrency conflict (where it closes the form) or an exception.
    ''' </summary>
    Private Function GetCv2AvsCheckData(ByVal Cv2AvsReference As String, ByVal Cv2AvsResultTypeID As Integer) As DataSet()
        Try
            Dim ds(1) As DataSet
            miCustomerID = drSaleCustomer.Item("CustomerID")
            Dim dtCustomerAddress As DataTable = Me.ListCustomerAddress(miCustomerID)
            If dtCustomerAddress Is Nothing Then Exit Function
            drCustomerAddress = dtCustomerAddress.Select("AddressId =" & iInvoiceAddressID)
            If drCustomerAddress.Length > 0 Then
                miCv2AvsCheckResultID = IIf(IsDBNull(drCustomerAddress(0).Item("Cv2AvsCheckResultID")), 0, drCustomerAddress(0).Item("Cv2AvsCheckResultID"))
                msPostCode = CStr(drCustomerAddress(0).Item("PostCode"))
            Else
                miCv2AvsCheckResultID = 0
                msPostCode = String.Empty
            End If

            If TypeOf CalritroOwner Is frmSaleBase Then
                'check to see if the sale order is being updated by someone else
                Dim drSaleOrder As DataRow
                drSaleOrder = dtSaleOrder.Rows(0)
                If drSaleOrder.RowState = DataRowState.Modified Or drSaleOrder.RowState = DataRowState.Unchanged Then
                    If mCommon.CheckForConcurrencyIssue(mCommon.ObjectType.Sale, CInt(drSaleOrder.Item("SaleOrderID")), dtSaleOrder, "SaleOrderRef", "LastUpdated", "SaleOrderID", False) Then
                        CType(CalritroOwner, frmSaleBase).ConcurrencyOccured = True
                        Me.Close()
                        Exit Function
                    End If
                End If
            End If


            Dim ldrCv2AvsAr() As DataRow = dtCv2AvsCheck.Select("Cv2AvsCheckResultID =" & miCv2AvsCheckResultID)
            Dim ldrCv2AvsCheck As DataRow

            Dim bNewCv2AvsCheck As Boolean

            If Not ldrCv2AvsAr Is Nothing AndAlso ldrCv2AvsAr.Length > 0 Then
                bNewCv2AvsCheck = False
                ldrCv2AvsCheck = ldrCv2AvsAr(0)
            Else
                bNewCv2AvsCheck = True
                ldrCv2AvsCheck = dtCv2AvsCheck.NewRow
                dtCv2AvsCheck.Rows.Add(ldrCv2AvsCheck)
            End If

            ldrCv2AvsCheck.Item("Reference") = Cv2AvsReference
            ldrCv2AvsCheck.Item("CustomerID") = miCustomerID
            ' Unlike ValdateAVSCV2, an empty card number leaves CardNumber untouched; otherwise
            ' the last five characters are kept, e.g. "12345678" starts at 3 and stores "45678".
            If txtChequeNumber.Text.Trim <> "" Then
                ldrCv2AvsCheck.Item("CardNumber") = txtChequeNumber.Text.Trim.Substring(txtChequeNumber.Text.Trim.Length - 5)
            End If

            ' Setting 106, when true, stores the full number encrypted instead of the last five
            ' characters.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 Then
                    If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0).Item("Value")) Then
                        ldrCv2AvsCheck.Item("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim(), "<passphrase>", "<salt-value>", "MD5", 2, "<init-vector-16>", 256)
                    End If
                End If
            End If
            ldrCv2AvsCheck.Item("ValidFrom") = dtpStartDate.Value
            ldrCv2AvsCheck.Item("ValidTo") = dtpExpiryDate.Value
            ldrCv2AvsCheck.Item("IssueNumber") = txtIssueNumber.Text.Trim
            ldrCv2AvsCheck.Item("SecurityCode") = String.Empty
            ldrCv2AvsCheck.Item("PostCode") = msPostCode
            ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID") = IIf(Cv2AvsResultTypeID = 0, System.DBNull.Value, Cv2AvsResultTypeID)
            If bNewCv2AvsCheck Then ldrCv2AvsCheck.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            ldrCv2AvsCheck.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            ldrCv2AvsCheck.Item("CardTypeID") = IIf(cmbCardType.SelectedValue = 0, DBNull.Value, cmbCardType.SelectedValue)

            'Add to sale order table 
            dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID") = ldrCv2AvsCheck.Item("Cv2AvsCheckResultID")
            dtSaleOrder.Rows(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            dtSaleOrder.Rows(0).Item("InvoiceAddressID") = IIf(iInvoiceAddressID = 0, DBNull.Value, iInvoiceAddressID)

            If IIf(IsDBNull(ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")), 0, ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")) = 1 Then
                dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.Completed
            ElseIf IIf(IsDBNull(ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")), 0, ldrCv2AvsCheck.Item("Cv2AvsCheckResultTypeID")) = 2 Then
                dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.Failed
            Else
                dtSaleOrder.Rows(0).Item("Cv2AvsApprovedID") = mCommon.SaleOrderCommonStatus.NotCompleted
            End If
            If Cv2AvsResultTypeID = 1 Then
                dtSaleOrder.Rows(0).Item("IsCv2AvsCheckCompleted") = 1
            Else
                dtSaleOrder.Rows(0).Item("IsCv2AvsCheckCompleted") = 0
            End If

            Dim dsTemp As New DataSet
            'tblCv2AvsCheck
            If Not dtSaleOrder.GetChanges Is Nothing Then
                dsTemp.Merge(dtSaleOrder.GetChanges)
            End If
            If Not dtCv2AvsCheck.GetChanges Is Nothing Then
                dsTemp.Merge(dtCv2AvsCheck.GetChanges)
            End If

            If Not dsTemp Is Nothing Then

                Dim iSaleOrderID As Integer = dtSaleOrder.Rows(0).Item("SaleOrderID")
                ' ds(0) is the changes-only set that the payment save will write.
                ds(0) = dsTemp

                ' The form's tables now point at the changes-only copies, taken by position in the
                ' order the two merges added them; these copies are what the owner refresh
                ' receives.
                dtSaleOrder = ds(0).Tables(0)
                dtCv2AvsCheck = ds(0).Tables(1)

                ' For a new check the address link goes into ds(1) rather than being saved here.
                ' The ID copied is the one in the local new row, since nothing has been reloaded.
                If bNewCv2AvsCheck AndAlso drCustomerAddress.Length > 0 Then
                    Dim dsTemp3 As DataSet = New DataSet
                    drCustomerAddress(0).Item("Cv2AvsCheckResultID") = dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID")
                    drCustomerAddress(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    dsTemp3.Merge(drCustomerAddress)
                    If Not dsTemp3.GetChanges Is Nothing Then
                        dsTemp3.Tables("tblAddressByObjectType").TableName = "tblAddress"
                        ' ds(1) stays Nothing when there is no new check, no matching address or
                        ' no address change.
                        ds(1) = dsTemp3.GetChanges
                    End If
                    miCv2AvsCheckResultID = dtSaleOrder.Rows(0).Item("Cv2AvsCheckResultID")
                End If

                If TypeOf CalritroOwner Is frmSaleFulfillment Then
                    CType(CalritroOwner, frmSaleFulfillment).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                ElseIf TypeOf CalritroOwner Is frmSaleBase Then
                    CType(CalritroOwner, frmSaleBase).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                End If
            End If
            ' An array of two datasets; the service call must accept ds(1) being Nothing.
            Return ds

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    Private Sub btnVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVoucher.Click
        Try
            ' Stops the online payment timer before switching to the voucher panel.
            If Me.onlinePaymentTimer.Enabled = True Then
                Me.onlinePaymentTimer.Enabled = False
            End If
            ' Clearing the current payment row makes the voucher start as a new entry rather than
            ' an edit, matching the Add status set below.
            mdrPayment = Nothing

            'Changes for all new payment panels
            DisplayControlsForPaymentMethod(PaymentMethods.Voucher)

            SetFormStatus(FormStatus.Add)

            bLoading = False 'set to false after displaying data on screen

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
