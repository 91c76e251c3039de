' Validates a phone number typed into the customer form and builds the customer's details as one
' XML string. The XML is made by joining strings in a fixed order: card details, current address,
' previous address, bank, other details and contact preferences. The current and previous
' addresses are both read from the same address text boxes on UcCustomerPanel2. CreateCustomerXML
' therefore switches the panel with PreviousClicked before reading the previous address and with
' CurrentClicked after it. Every element text value goes through RemoveXMLSpecialCharacters.
' Option Compare Text makes every string "=" in this file case-insensitive, including the blank
' and "0" tests.
Option Compare Text

Imports System.Xml
Imports Calritro.View.Common
Imports callarel.Customer_CardTransaction

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region " Windows Form Designer generated code "

#End Region
#Region "Tab Handling"

    ''' <summary>
    ''' Runs when focus tries to leave the migrate phone box. A disabled, read-only, hidden or blank
    ''' box is never checked, so only a visible, editable, non-blank number reaches
    ''' mCommon.ValidatePhoneNumber. When that call returns False, the credit check tab is selected
    ''' and the focus change is cancelled. Any exception is swallowed, so a throw before e.Cancel is
    ''' set lets focus move on.
    ''' </summary>
    Private Sub txtMigratePhoneNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMigratePhoneNumber.Validating
        Try
            ' OrElse stops at the first True test, so ReadOnly is never read for a disabled box.
            If txtMigratePhoneNumber.Enabled = False OrElse _
                    txtMigratePhoneNumber.ReadOnly Then Exit Sub

            If Not txtMigratePhoneNumber.Visible Then
                Exit Sub
            End If

            ' Trimming first means a box holding only spaces counts as blank and skips validation,
            ' just like an empty box.
            If txtMigratePhoneNumber.Text.Trim() = "" Then Exit Sub

            ' The trimmed text is passed, so leading or trailing spaces never make a number fail.
            If Not mCommon.ValidatePhoneNumber(txtMigratePhoneNumber.Text.Trim(), True) Then
                ' The tab page is looked up by its Name key. Selecting it comes before the cancel,
                ' so if the lookup or Select throws, the Catch skips setting e.Cancel.
                tcConectionWizard.TabPages("tpgCreditCheck").Select()
                e.Cancel = True
            End If

        Catch ex As Exception
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Returns the whole customer record as XML text, or an empty string after showing an error.
    ''' Bank Months or Years equal to "0" are written as empty attribute values. DOB uses
    ''' ToShortDateString, so its format follows the current culture. Indentation is built from
    ''' tabs, new lines and ChrW(160), which is the no-break space. XML parsers do not count the
    ''' no-break space as whitespace, so these runs appear as text between the elements.
    ''' </summary>
    Private Function CreateCustomerXML() As String

        Try
            ' Holds the growing document. Each later block adds to its end, so the order of the
            ' blocks is the order of the elements.
            Dim Customer_Xml As String
            ' Writes the declaration, opens Root, writes CardDetails (Name with Title, FirstName
            ' and LastName, then Email from txtComunicationType2 and Phone), and opens Address.
            ' Address stays open until the end of the Previous1 block.
            Customer_Xml = "<?xml version=""1.0""?>" & vbNewLine & vbTab & "<Root>" & vbTab & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<CardDetails>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           "<Name>" & vbTab & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Title>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.cboTitle.Text) & "</Title>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & "<FirstName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.txtFirstName.Text) & "</FirstName>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<LastName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.txtLastName.Text) & "</LastName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & "</Name>" & vbTab & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Email>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.txtComunicationType2.Text) & "</Email>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           "<Phone>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtPhone.Text) & "</Phone>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</CardDetails>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Address>" & vbTab

            '<Address>
            UcCustomerPanel2.CurrentClicked()
            ' CurrentClicked must run just before this line so that UcAddressPanel1 shows the
            ' current address when its boxes are read. Months and Years become attributes of
            ' Current, and the other address boxes become child elements in a fixed order. For
            ' example, txtAddressLine1 goes to HouseNumber and txtState goes to County.
            Customer_Xml = Customer_Xml & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Current" & _
                           " Months=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & """" & _
                           " Years=""" & UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text & """>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<PostCode>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseNumber>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Flat>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>" & vbTab & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SubStreetName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<StreetName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<City>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<County>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Country>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.cboCountry.Text) & "</Country>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Current>" & vbTab


            '<Previous1 Months="2" Years="1">
            UcCustomerPanel2.PreviousClicked()
            ' Reads the same UcAddressPanel1 boxes after PreviousClicked, so each field now holds
            ' the previous address. The mapping matches the Current block, so two addresses
            ' entered the same way give the same child elements. This block also closes Previous1
            ' and Address. The Bank and Other blocks that follow it are written after it in the
            ' output.
            Customer_Xml = Customer_Xml & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Previous1" & _
                           " Months=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & """" & _
                           " Years=""" & UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text & """>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<PostCode>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseNumber>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Flat>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SubStreetName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<StreetName>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<City>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<County>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Country>" & _
                           RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.cboCountry.Text) & "</Country>" & vbTab & vbNewLine & _
                           "           " & "</Previous1>" & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Address>" & vbTab

            '<Bank>
            Customer_Xml = Customer_Xml & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Bank Months=""" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.txtMonthsBank.Text = "0", "", UcCustomerPanel2.txtMonthsBank.Text)) & """" & _
                           " Years=""" & If(UcCustomerPanel2.txtYearsBank.Text = "0", "", UcCustomerPanel2.txtYearsBank.Text) & """>" & _
                           vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SortCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtbankSortCode.Text) & _
                           "</SortCode>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<AccountNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankAccountNumber.Text) & _
                           "</AccountNumber>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<BankName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankName.Text) & _
                           "</BankName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<BranchName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBranchName.Text) & _
                           "</BranchName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HolderName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtAccountHolderName.Text) & _
                           "</HolderName>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Bank>" & vbTab

            '<Other>
            Customer_Xml = Customer_Xml & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Other>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<DOB>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.dtpBirthDate.Value.ToShortDateString) & _
                           "</DOB>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<MaritalStatus>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.cmbMaritalStatus.Text) & _
                           "</MaritalStatus>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<ResidentialStatus>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.cmbResidentialStatus.Text) & _
                           "</ResidentialStatus>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Employment>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<EmploymentType>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.cmbEmploymentType.Text) & "</EmploymentType>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<EmploymentStatus>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.cmbEmploymentStatus.Text) & "</EmploymentStatus>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Employment>" & vbTab & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Other>" & vbTab


            ' Adds the three contact-permission flags and closes Root. Each Boolean picks
            ' "<<Allowed>>" or "<<Not Allowed>>" through IIf, and the result is then escaped. For
            ' example, True is written as &lt;&lt;Allowed&gt;&gt;, which a parser reads back as
            ' <<Allowed>>.
            Customer_Xml = Customer_Xml & vbNewLine & vbTab & _
                           ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<EEContactInFO>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<ContactViaText>" & _
                           RemoveXMLSpecialCharacters(IIf(UcCustomerPanel2.mboolAllowEEtoCommunicateViaText = False, "<<Not Allowed>>", "<<Allowed>>")) & "</ContactViaText>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           "<ContactViaEmail>" & RemoveXMLSpecialCharacters(IIf(UcCustomerPanel2.mboolAllowEEtoCommunicateViaEmail = False, "<<Not Allowed>>", "<<Allowed>>")) & "</ContactViaEmail>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & _
                           "<ContactViaUsageInformation>" & RemoveXMLSpecialCharacters(IIf(UcCustomerPanel2.mboolbAllowEEtoCommunicateViaUsageInformation = False, "<<Not Allowed>>", "<<Allowed>>")) & "</ContactViaUsageInformation>" & vbTab & vbNewLine & vbTab & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</EEContactInFO>" & vbTab & vbNewLine & vbTab & "</Root>" & vbTab

            ' Switches the panel back to the current address after the previous address was read.
            ' This runs only on the success path, so an exception in any block before it leaves
            ' the panel showing whichever address was last selected.
            UcCustomerPanel2.CurrentClicked()

            ' The caller gets the full document only if every block above completed without an
            ' exception.
            Return Customer_Xml

        Catch ex As Exception
            ' Shows the error text. Control then falls through to Return "", so callers get an
            ' empty string on any failure.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        ' Reached only after the Catch, because the Try block always returns before this line.
        Return ""
    End Function

    ''' <summary>
    ''' Escapes the five XML-reserved characters with chained Replace calls, each one working on the
    ''' result of the one before. A Nothing argument makes the first Replace throw. The error is
    ''' then shown and the function ends without a Return, so it gives Nothing.
    ''' </summary>
    Private Function RemoveXMLSpecialCharacters(ByVal str As String) As String
        Try
            ' The ampersand must be replaced first. Otherwise the & in &lt; would be escaped again
            ' into &amp;lt;. Example: A&B<"C" becomes A&amp;B&lt;&quot;C&quot;. The output is only
            ' for element text and attribute values, never for markup.
            Return str.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
        Catch ex As Exception
            ' After the message the function falls off its end and returns Nothing. When callers
            ' join that result with &, VB treats it as an empty string, so the element is written
            ' empty.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
