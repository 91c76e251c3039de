' Drives the phone number, SIM, customer and sharer controls of the connection wizard form, and
' checks a customer's bank details and post code through the wsIntegration web service. The
' radio-button and text handlers keep the new-number text box and the existing-number combo from
' both holding a value. The form-level flags bAutoLoadEEConnectionVizard and bIsEditConnection
' decide whether inputs are cleared and which controls stay editable. ValidateBankDetails writes
' its outcome straight into UcCustomerPanel2 and shows message boxes, while ValidateAddress and
' bgwBankValidation_DoWork report through AddressValidationMessage and BankValidationMessage and
' set isAddressValidated or isBankValidated, so a later call returns at once. Option Compare Text
' makes string comparisons here, such as the country code test against "GB", case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Text.RegularExpressions
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Runs whenever this radio button is checked or unchecked. Outside auto-load both phone inputs
    ''' are cleared; clearing the text box raises txtNewPhoneNumber_TextChanged, which disables
    ''' btnCreditCheck, so the re-enable further down must come after it.
    ''' </summary>
    Private Sub rbtNewPhoneNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtNewPhoneNo.CheckedChanged
        If Not bAutoLoadEEConnectionVizard Then
            cmbCalritroExistingPhoneNo.SelectedIndex = -1
            txtNewPhoneNumber.Text = ""

        Else
            ' During auto-load the typed number takes precedence: with text "07000" and combo
            ' index 2, the combo is reset to -1 here, the next test then finds nothing selected,
            ' and the text is kept.
            If ((txtNewPhoneNumber.Text.Trim <> "")) = True Then
                cmbCalritroExistingPhoneNo.SelectedIndex = -1
            End If
            ' A selection only survives to this point when the text box was blank, so clearing it
            ' loses nothing typed.
            If (cmbCalritroExistingPhoneNo.SelectedIndex <> -1) = True Then
                txtNewPhoneNumber.Text = ""
            End If

        End If
        ' The marker for the new number follows the radio state in every mode.
        lblValNewPhone.Visible = rbtNewPhoneNo.Checked
        If bIsEditConnection = False Then
            If rbtNewPhoneNo.Checked = True Then
                pnlNewPhoneNo.Visible = True
                btnCreditCheck.Enabled = True
            Else
                pnlNewPhoneNo.Visible = False
                cmbCalritroExistingPhoneNo.Visible = True
            End If
        Else
            ' In edit mode the number cannot change: the existing-number combo is shown and both
            ' radio buttons are locked, whichever one is checked.
            pnlNewPhoneNo.Visible = False
            cmbCalritroExistingPhoneNo.Visible = True
            rbtNewPhoneNo.Enabled = False

            rbtExistingPhone.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of rbtNewPhoneNo_CheckedChanged for the existing-number choice, with the same
    ''' clearing rules; it also enables or disables the combo and, in edit mode, disables
    ''' btnCreditCheck and selects the first listed number.
    ''' </summary>
    Private Sub rbtExistingPhone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtExistingPhone.CheckedChanged


        If Not bAutoLoadEEConnectionVizard Then
            cmbCalritroExistingPhoneNo.SelectedIndex = -1
            txtNewPhoneNumber.Text = ""

        Else
            If ((txtNewPhoneNumber.Text.Trim <> "")) = True Then
                cmbCalritroExistingPhoneNo.SelectedIndex = -1
            End If
            If (cmbCalritroExistingPhoneNo.SelectedIndex <> -1) = True Then
                txtNewPhoneNumber.Text = ""
            End If

        End If

        lblValExistingPhone.Visible = rbtExistingPhone.Checked
        If bIsEditConnection = False Then
            If rbtExistingPhone.Checked = True Then
                pnlNewPhoneNo.Visible = False
                btnCreditCheck.Enabled = True
                cmbCalritroExistingPhoneNo.Visible = True
                cmbCalritroExistingPhoneNo.Enabled = True
            Else
                pnlNewPhoneNo.Visible = False
                ' When this radio is unchecked, the combo is hidden and the text box is re-enabled
                ' for a new number.
                txtNewPhoneNumber.Enabled = True
                cmbCalritroExistingPhoneNo.Visible = False
            End If
        Else
            pnlNewPhoneNo.Visible = False
            btnCreditCheck.Enabled = False
            cmbCalritroExistingPhoneNo.Visible = True
            cmbCalritroExistingPhoneNo.Enabled = False
            rbtNewPhoneNo.Enabled = False
            rbtExistingPhone.Enabled = False
        End If
        ' In edit mode the DataSource is treated as a DataView, and index 0 is selected when its
        ' table has rows.
        If bIsEditConnection Then
            If Not cmbCalritroExistingPhoneNo.DataSource = Nothing Then
                Dim dt As DataTable
                dt = CType(cmbCalritroExistingPhoneNo.DataSource, DataView).Table
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        cmbCalritroExistingPhoneNo.SelectedIndex = 0
                    End If
                End If
            End If
            cmbCalritroExistingPhoneNo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Any non-empty text enables btnCreditCheck, including spaces, because TextLength is not
    ''' trimmed. During auto-load, typing also drops any combo selection, so only one source of
    ''' phone number remains.
    ''' </summary>
    Private Sub txtNewPhoneNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPhoneNumber.TextChanged
        Try
            If txtNewPhoneNumber.TextLength > 0 Then
                btnCreditCheck.Enabled = True
            Else
                btnCreditCheck.Enabled = False
            End If
            If bAutoLoadEEConnectionVizard Then
                cmbCalritroExistingPhoneNo.SelectedIndex = -1
            End If
        Catch ex As Exception
            ' Shows the full exception text, stack trace included, instead of rethrowing.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the first SIM entry or clearing the selection blanks txtPhoneNo. This does not
    ''' happen in edit mode or for UPGRADE connections, where the phone number is kept.
    ''' </summary>
    Private Sub cmbSIM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.SelectedIndexChanged
        If bIsEditConnection = False Then
            If cmbSIM.SelectedIndex = 0 Or cmbSIM.SelectedIndex = -1 Then
                If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                    txtPhoneNo.Text = ""
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the customer history modally for a saved customer; an iCustomerID of zero or less does
    ''' nothing. The form is disposed once the dialog closes.
    ''' </summary>
    Private Sub btnTransactionHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransactionHistory.Click


        Try
            If iCustomerID > 0 Then

                Dim oForm As New frmCustomerHistory
                oForm.CustomerID = iCustomerID
                oForm.CalritroOwner = Me
                oForm.StartPosition = FormStartPosition.CenterScreen
                oForm.ShowDialog()
                oForm.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Same dialog as btnTransactionHistory_Click, raised by the customer panel's own
    ''' CustomerHistoryClicked event.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerHistoryClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.CustomerHistoryClicked
        Try
            If iCustomerID > 0 Then

                Dim oForm As New frmCustomerHistory
                oForm.CustomerID = iCustomerID
                oForm.CalritroOwner = Me
                oForm.StartPosition = FormStartPosition.CenterScreen
                oForm.ShowDialog()
                oForm.Dispose()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Checks the panel's sort code and account number against the bank service and records the
    ''' outcome in the panel's mbBankValided and mbBankValid flags, showing message boxes on
    ''' failure. It runs on the calling thread with no exception handling, so a web service error
    ''' propagates to the caller.
    ''' </summary>
    Private Sub ValidateBankDetails()
        Dim rRow As DataRow
        Dim iCount As Integer
        Dim objWS As New wsi.wsIntegration
        objWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
        ' Missing either value means there is nothing to check; iCount is only a 0/1 switch, read
        ' as False/True by the If below.
        If UcCustomerPanel2.BankSortCode = "" OrElse UcCustomerPanel2.BankAccountNumber = "" Then
            iCount = 0
        Else
            iCount = 1
        End If
        If iCount Then
            mdsBank = objWS.FindBankDetail(UcCustomerPanel2.BankSortCode, _
                                         UcCustomerPanel2.BankAccountNumber, _
                                         UcCustomerPanel2.msBankServiceAddress, _
                                         UcCustomerPanel2.msBankAccountCode, _
                                         UcCustomerPanel2.msBankLicenceNumber)

            ' No tblBank table at all, or an empty one with no error row, is reported as an
            ' invalid pair.
            If mdsBank.Tables("tblBank") Is Nothing Then
                UcCustomerPanel2.mbBankValided = False
                UcCustomerPanel2.mbBankValid = False
                MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If mdsBank.Tables("tblBank").Rows.Count = 0 Then
                If mdsBank.Tables("tblError") Is Nothing Then
                    UcCustomerPanel2.mbBankValided = False
                    UcCustomerPanel2.mbBankValid = False
                    MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                If mdsBank.Tables("tblError").Rows.Count = 0 Then
                    UcCustomerPanel2.mbBankValided = False
                    UcCustomerPanel2.mbBankValid = False
                    MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    ' When the service supplies an error row, its text is shown and the validity
                    ' flags are left as they were.
                    MsgBox(mdsBank.Tables("tblError").Rows(0).Item("Error").ToString, MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                ' On a match, the first row's bank name, branch and address fields are copied into
                ' the panel; appending "" turns DBNull values into empty strings. The sort code
                ' and account number are also overwritten with the values the service returned.
                UcCustomerPanel2.mbBankValided = True
                UcCustomerPanel2.mbBankValid = True
                rRow = mdsBank.Tables("tblBank").Rows(0)
                UcCustomerPanel2.mstrBankName = rRow.Item("Name") & ""
                UcCustomerPanel2.mstrBranchName = rRow.Item("Branch") & ""
                UcCustomerPanel2.mstrBankPostCode = rRow.Item("PostCode") & ""
                UcCustomerPanel2.mstrBankAddress1 = rRow.Item("Address1") & ""
                UcCustomerPanel2.mstrBankAddress2 = rRow.Item("Address2") & ""
                UcCustomerPanel2.mstrBankAddress3 = rRow.Item("Address3") & ""
                UcCustomerPanel2.mstrBankAddress4 = rRow.Item("Address4") & ""
                UcCustomerPanel2.mstrBankCity = rRow.Item("Town") & ""
                UcCustomerPanel2.mstrBankState = rRow.Item("County") & ""
                UcCustomerPanel2.BankSortCode = rRow.Item("SortCode") & ""
                UcCustomerPanel2.BankAccountNumber = rRow.Item("AccountNumber") & ""
                UcCustomerPanel2.BankName = rRow.Item("Name") & ""
                UcCustomerPanel2.mstrBranchName = rRow.Item("Branch") & ""
            End If
        Else
            ' An empty sort code or account number is accepted as valid rather than sent to the
            ' service.
            UcCustomerPanel2.mbBankValided = True
            UcCustomerPanel2.mbBankValid = True
        End If
    End Sub


    Private Sub ValidateAddressDetails()
        If UcCustomerPanel2.AddressValidated = False Then

        End If
    End Sub


    ''' <summary>
    ''' Copies the form's existing-customer box into the customer panel and shows the sharer and
    ''' upgrade controls only for existing customers. For NEW_ and MIGRATE connections, product
    ''' information is hidden while the box is ticked.
    ''' </summary>
    Private Sub chkExistingCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExistingCustomerf.CheckedChanged
        UcCustomerPanel2.chkExistingCustomer.Checked = chkExistingCustomerf.Checked
        chkSharer.Visible = chkExistingCustomerf.Checked
        lblExMobilef.Visible = chkExistingCustomerf.Checked
        lblMandUpgradeType.Visible = chkExistingCustomerf.Checked
        If tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
            pnlProductInformation.Visible = Not chkExistingCustomerf.Checked

        End If

        ' Unticking the hidden sharer box raises chkSharer_CheckedChanged, which also hides
        ' gbExistingAccountInfo.
        If chkSharer.Visible = False Then
            chkSharer.Checked = False
        End If
    End Sub

    Private Sub txtExistingPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExistingPhonef.TextChanged
        ' Keeps the panel's existing phone text in step with this form's copy on every change.
        UcCustomerPanel2.txtExistingPhone.Text = txtExistingPhonef.Text

    End Sub
    ''' <summary>
    ''' Looks up the customer's post code through the post code service and reports through
    ''' AddressValidationMessage; an empty message with isAddressValidated set means success. The
    ''' country combo is read through Invoke when this runs off the UI thread.
    ''' </summary>
    Private Sub ValidateAddress()
        Dim objCountryName As Object
        Dim countryCode As String
        Dim ds As DataSet
        If isAddressValidated Then Return
        ' Only validate once for a given Order.
        If UcCustomerPanel2.UcAddressPanel1.cboCountry.InvokeRequired Then
            ' Invoke blocks until the delegate has run on the UI thread, so objCountryName is set
            ' before the next line reads it.
            UcCustomerPanel2.UcAddressPanel1.cboCountry.Invoke(New MethodInvoker(Sub()
                                                                                     objCountryName = UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue
                                                                                 End Sub))
        Else
            objCountryName = UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue
        End If
        If (objCountryName Is Nothing) = False Then
            ' The first CountryList row matching the selected ID supplies the ISO code. With no
            ' country selected, countryCode stays Nothing and fails the "GB" tests below, which
            ' sends the lookup to the international service when that service is set.
            countryCode = cSession.CountryList.Tables(0).Select("CountryID=" & objCountryName.ToString)(0).Item("CountryISOCode").ToString()
        End If
        ' Continues only when at least one of the domestic and international service addresses is
        ' set; in Visual Basic a Nothing string compares equal to "".
        If (IsDBNull(msPostCodeServiceAddress) Or msPostCodeServiceAddress = "") AndAlso (IsDBNull(msPostCodeInternationalServiceAddress) Or msPostCodeInternationalServiceAddress = "") Then
            AddressValidationMessage = "Post code service URL is missing."
            Return
        End If
        If UcCustomerPanel2.PostCode = "" Then
            AddressValidationMessage = "Post Code not provided"
            Return
        End If
        Dim objWS As New wsi.wsIntegration
        objWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
        Try
            ' The domestic lookup is used for GB addresses when its service is set, or whenever no
            ' international service is set. Every other case goes to the international service
            ' with the country code.
            If msPostCodeInternationalServiceAddress <> String.Empty Then
                If countryCode = "GB" AndAlso msPostCodeServiceAddress <> "" Then
                    ds = objWS.FindAddressDetail(UcCustomerPanel2.PostCode, msPostCodeServiceAddress, msPostCodeAccountCode, msPostCodeLicenceNumber)
                Else
                    ds = objWS.FindAddressDetailInternational(UcCustomerPanel2.PostCode, msPostCodeInternationalServiceAddress, msPostCodeInternationalAccountCode, msPostCodeInternationalLicenceNumber, countryCode)
                End If
            Else
                ds = objWS.FindAddressDetail(UcCustomerPanel2.PostCode, msPostCodeServiceAddress, msPostCodeAccountCode, msPostCodeLicenceNumber)


            End If
            ' The second lookup, by address, uses the matching international variant only when the
            ' international service is set and the first call returned no tables. Otherwise,
            ' including when the first call did return tables, ds is replaced by the domestic
            ' FindDetailByAddress result.
            If msPostCodeInternationalServiceAddress <> String.Empty AndAlso ds.Tables.Count = 0 Then

                If countryCode = "GB" AndAlso msPostCodeServiceAddress <> "" Then
                    ds = objWS.FindDetailByAddress(UcCustomerPanel2.PostCode, msPostCodeServiceAddress, msPostCodeAccountCode, msPostCodeLicenceNumber)
                Else
                    ds = objWS.FindInternationalDetailByAddress(UcCustomerPanel2.PostCode, msPostCodeInternationalServiceAddress, msPostCodeInternationalAccountCode, msPostCodeInternationalLicenceNumber, countryCode)


                End If
            Else

                ds = objWS.FindDetailByAddress(UcCustomerPanel2.PostCode, msPostCodeServiceAddress, msPostCodeAccountCode, msPostCodeLicenceNumber)

            End If
        Catch ex As Exception
            ' Any service failure becomes the message and leaves isAddressValidated False, so a
            ' later call tries again.
            AddressValidationMessage = ex.Message
            Return
        End Try
        ' Table 0 holds the matched addresses. When it is empty, the second column of table 1's
        ' first row carries the service's own message.
        If ds.Tables(0) Is Nothing Then
            AddressValidationMessage = "No records available for the selected post code."
        Else
            If ds.Tables(0).Rows.Count = 0 Then
                If Not ds.Tables(1) Is Nothing Then
                    If ds.Tables(1).Rows.Count > 0 Then
                        AddressValidationMessage = ds.Tables(1).Rows(0).Item(1).ToString
                    Else
                        AddressValidationMessage = "No records available for the selected post code."
                    End If
                Else
                    AddressValidationMessage = "No records available for the selected post code."
                End If
            Else
                isAddressValidated = True
                AddressValidationMessage = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Background version of the bank check, shaped as a BackgroundWorker DoWork handler. It shows
    ''' no dialogs and reports only through BankValidationMessage and isBankValidated, so once
    ''' validated every later run returns immediately.
    ''' </summary>
    Private Sub bgwBankValidation_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If isBankValidated Then Return
        Dim ds As DataSet
        Dim sSortCode, sAccount As String
        If "" & msBankServiceAddress = "" Then
            BankValidationMessage = "Bank service URL is missing."
            Return
        End If
        Dim objWS As New wsi.wsIntegration
        ' The case-insensitive regex replace swaps the wsMain segment whatever its casing, and
        ' keeps the rest of the path as written.
        objWS.Url = Regex.Replace(cSession.ServerPath, "wsMain", "wsIntegration", RegexOptions.IgnoreCase)


        ' Control text is read through Invoke when on a worker thread; each Invoke waits for the
        ' UI thread, so both values are set before the checks below.
        If UcCustomerPanel2.txtbankSortCode.InvokeRequired Then
            UcCustomerPanel2.txtbankSortCode.Invoke(New MethodInvoker(Sub()
                                                                          sSortCode = UcCustomerPanel2.txtbankSortCode.Text
                                                                      End Sub))
        Else
            sSortCode = UcCustomerPanel2.txtbankSortCode.Text
        End If

        If UcCustomerPanel2.txtBankAccountNumber.InvokeRequired Then
            UcCustomerPanel2.txtbankSortCode.Invoke(New MethodInvoker(Sub()
                                                                          sAccount = UcCustomerPanel2.txtBankAccountNumber.Text
                                                                      End Sub))
        Else
            sAccount = UcCustomerPanel2.txtBankAccountNumber.Text
        End If

        ' A blank sort code is reported before a blank account, and neither case reaches the
        ' service.
        If sSortCode = "" Then
            BankValidationMessage = "No bank sort code provided"
        ElseIf sAccount = "" Then
            BankValidationMessage = "No bank account provided"
        Else
            Try


                ds = objWS.FindBankDetail(sSortCode, sAccount, msBankServiceAddress, msBankAccountCode, msBankLicenceNumber)
            Catch ex As Exception
                BankValidationMessage = ex.Message
                Return
            End Try

            ' Same result shape as in ValidateBankDetails: rows in tblBank mean success. Otherwise
            ' the message is the first tblError row's Error text, or a generic message when there
            ' is no such row.
            If ds.Tables("tblBank") Is Nothing Then
                BankValidationMessage = "No records available for the selected sort code and account number."
            Else
                If ds.Tables("tblBank").Rows.Count = 0 Then
                    If ds.Tables("tblError") Is Nothing Then
                        BankValidationMessage = "No records available for the selected sort code and account number."
                        Exit Sub
                    End If
                    If ds.Tables("tblError").Rows.Count = 0 Then
                        BankValidationMessage = "No records available for the selected sort code and account number."
                        Exit Sub
                    Else
                        BankValidationMessage = ds.Tables("tblError").Rows(0).Item("Error").ToString
                    End If
                Else
                    isBankValidated = True
                    BankValidationMessage = ""
                End If
            End If
        End If
    End Sub

    Private Sub bgwBankValidation_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub

    Private Sub btnRecheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecheck.Click
        ' Reruns LoadAccountInformation on demand.
        LoadAccountInformation()
    End Sub
    Private Sub chkSharer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSharer.CheckedChanged
        ' The existing-account group is shown only for sharers. The button reads "Re-Check" only
        ' when a credit reference exists, the box is ticked and account information is already
        ' present; in every other case it reads "Check".
        gbExistingAccountInfo.Visible = chkSharer.Checked
        If txtCreditReference.Text <> "" AndAlso chkSharer.Checked AndAlso txtAccountInfo.Text = "" Then
            btnRecheck.Text = "Check"
        ElseIf txtCreditReference.Text <> "" AndAlso chkSharer.Checked AndAlso txtAccountInfo.Text <> "" Then
            btnRecheck.Text = "Re-Check"
        Else
            btnRecheck.Text = "Check"
        End If
    End Sub
End Class
