' Builds the customer details entered in the wizard's customer panel into one XML document string,
' covering name, contact, current and previous address, bank and personal details.
' CreateCustomerXML joins the text of each control and passes every value through
' RemoveXMLSpecialCharacters, so any &, <, > or quote in the input is written as an entity. Both
' address blocks are read from the same address controls. The panel is therefore switched to the
' current address and then to the previous one before each block is read, and back to the current
' address at the end. Option Compare Text makes the string comparisons in this file, such as the
' bank "0" checks, ignore case.
Option Compare Text

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Returns the finished document, or an empty string after an error message if any step throws.
    ''' It reads the panel's controls at the moment of the call and leaves the address panel set to
    ''' the current address.
    ''' </summary>
    Private Function CreateCustomerXML() As String
        Dim str As String

        Try

            ' A combo box whose SelectedValue is 0 writes an empty element instead of its text, so
            ' an unselected title gives <Title></Title>. Some fragments have no vbCrLf, so several
            ' elements share one line. The tabs and line breaks are only whitespace between
            ' elements.
            str = "<?xml version=""1.0""?>" & vbCrLf & _
           "	<Root>		    <CardDetails>	" & vbCrLf & _
           "	        <Name>		            <Title>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cboTitle.SelectedValue = 0, "", UcCustomerPanel2.cboTitle.Text)) & "</Title>	" & vbCrLf & _
           "	            <FirstName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtFirstName.Text) & "</FirstName>	" & vbCrLf & _
           "	            <LastName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtLastName.Text) & "</LastName>	" & vbCrLf & _
           "	        </Name>		        <Email>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtComunicationType2.Text) & "</Email>	" & vbCrLf & _
           "	        <Phone>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtPhone.Text) & "</Phone>	" & vbCrLf & _
           "	    </CardDetails>	" & vbCrLf & _
           "	    <Address>	"
            ' The address fields below are one shared set of controls, and this call makes them
            ' hold the current address before it is read.
            UcCustomerPanel2.CurrentClicked()
            str = str & _
            "	        <Current Months=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & """ Years=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text) & """>	" & vbCrLf & _
            "	            <PostCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>	" & vbCrLf & _
            "	            <HouseName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>	" & vbCrLf & _
            "	            <HouseNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>	" & vbCrLf & _
            "	            <Flat>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>		            <SubStreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>	" & vbCrLf & _
            "	            <StreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>	" & vbCrLf & _
            "	            <City>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>	" & vbCrLf & _
            "	            <County>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>	" & vbCrLf & _
            "	            <Country>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue = 0, "", UcCustomerPanel2.UcAddressPanel1.cboCountry.Text)) & "</Country>	" & vbCrLf & _
            "	        </Current>	"
            ' Switches the same controls to the previous address, so the Previous1 block reads
            ' different values from the same text boxes that the Current block used.
            UcCustomerPanel2.PreviousClicked()
            ' Bank months or years of exactly "0" are written as empty attributes, for example
            ' Months="". The birth date is written only when its picker is checked, as a two-digit
            ' day, an abbreviated month and a four-digit year. The month name follows the current
            ' culture.
            str = str & _
            "	        <Previous1 Months=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & """ Years=""" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text) & """>	" & vbCrLf & _
            "	            <PostCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>	" & vbCrLf & _
            "	            <HouseName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>	" & vbCrLf & _
            "	            <HouseNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>	" & vbCrLf & _
            "	            <Flat>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>	" & vbCrLf & _
            "	            <SubStreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>	" & vbCrLf & _
            "	            <StreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>	" & vbCrLf & _
            "	            <City>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>	" & vbCrLf & _
            "	            <County>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>	" & vbCrLf & _
            "	            <Country>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue = 0, "", UcCustomerPanel2.UcAddressPanel1.cboCountry.Text)) & "</Country>	" & vbCrLf & _
            "           </Previous1>" & vbCrLf & _
            "	    </Address>	" & vbCrLf & _
            "	    <Bank Months=""" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.txtMonthsBank.Text = "0", "", UcCustomerPanel2.txtMonthsBank.Text)) & """ Years=""" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.txtYearsBank.Text = "0", "", UcCustomerPanel2.txtYearsBank.Text)) & """>	" & vbCrLf & _
            "	        <SortCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtbankSortCode.Text) & "</SortCode>	" & vbCrLf & _
            "	        <AccountNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankAccountNumber.Text) & "</AccountNumber>	" & vbCrLf & _
            "	        <BankName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankName.Text) & "</BankName>	" & vbCrLf & _
            "	        <BranchName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBranchName.Text) & "</BranchName>	" & vbCrLf & _
            "	        <HolderName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtAccountHolderName.Text) & "</HolderName>	" & vbCrLf & _
            "	    </Bank>	" & vbCrLf & _
            "	    <Other>	" & vbCrLf & _
            "	        <DOB>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.dtpBirthDate.Checked = True, UcCustomerPanel2.dtpBirthDate.Value.ToString("dd/MMM/yyyy"), "")) & "</DOB>	" & vbCrLf & _
            "	        <MaritalStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbMaritalStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbMaritalStatus.Text)) & "</MaritalStatus>	" & vbCrLf & _
            "	        <ResidentialStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbResidentialStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbResidentialStatus.Text)) & "</ResidentialStatus>	" & vbCrLf & _
            "	        <Employment>	" & vbCrLf & _
            "	            <EmploymentType>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbEmploymentType.SelectedValue = 0, "", UcCustomerPanel2.cmbEmploymentType.Text)) & "</EmploymentType>	" & vbCrLf & _
            "	            <EmploymentStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbEmploymentStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbEmploymentStatus.Text)) & "</EmploymentStatus>	" & vbCrLf & _
            "	        </Employment>	" & vbCrLf & _
            "	    </Other>	" & vbCrLf & _
            "	</Root>	"
            ' Leaves the address controls on the current address once the previous one has been
            ' read.
            UcCustomerPanel2.CurrentClicked()
            Return str

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        ' Reached only after the catch above, so callers get an empty string rather than a partial
        ' document.
        Return ""
    End Function
    ''' <summary>
    ''' Escapes the five characters that XML reserves. CreateCustomerXML places each result either
    ''' in element text or inside double-quoted attribute values.
    ''' </summary>
    Private Function RemoveXMLSpecialCharacters(ByVal str As String) As String
        Try

            ' The ampersand must be replaced first, or the ampersands added for the other entities
            ' would be escaped again. For example, "A&B<C" becomes "A&amp;B&lt;C". Quotes are
            ' escaped too, so the result also fits inside attribute values.
            Return str.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
        Catch ex As Exception
            ' A Nothing input makes Replace throw, so the message is shown and the function ends
            ' without a Return, giving Nothing. The & joins in CreateCustomerXML treat that
            ' Nothing as an empty string.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
End Class
