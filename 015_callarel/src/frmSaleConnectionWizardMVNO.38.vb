' Turns the customer details entered on UcCustomerPanel2 into a hand-built XML string: name and
' contact details, a current and a previous address, bank details, and personal and employment
' data. CreateCustomerXML builds the markup by concatenation and passes the user-entered values
' through RemoveXMLSpecialCharacters, so markup characters typed into a field cannot break the
' element structure. The address section reads the same UcAddressPanel1 controls twice, once after
' CurrentClicked and once after PreviousClicked, so each call must come before its read. Option
' Compare Text makes the string equality tests here, such as the bank "0" checks,
' case-insensitive.
Option Compare Text

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Functions For Creating XML Files"
    ''' <summary>
    ''' Returns the whole document as one string, or an empty string if any step throws, after an
    ''' error box has been shown. Callers therefore cannot tell a failure from a document with no
    ''' content except by checking for the empty result. The method also changes which address the
    ''' customer panel shows, and it leaves the panel switched back to the current address.
    ''' </summary>
    Private Function CreateCustomerXML() As String
        Try
            Dim TempString As String
            ' Indentation is built from Chr(9) tabs, ChrW(160) characters and Chr(13) Chr(10) line
            ' breaks. ChrW(160) is not one of the whitespace characters XML defines, so a parser
            ' reading this string sees those runs as text between the elements rather than as
            ' ignorable layout. Combo boxes whose SelectedValue is 0 are written as an empty
            ' element rather than their display text, so an unselected Title gives
            ' "<Title></Title>".
            TempString = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>" & Chr(13) & Chr(10) & _
            Chr(9) & "<Root>" & Chr(9) & Chr(9) & _
            ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<CardDetails>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Name>" & Chr(9) & Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Title>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cboTitle.SelectedValue = 0, "", UcCustomerPanel2.cboTitle.Text)) & "</Title>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<FirstName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtFirstName.Text) & "</FirstName>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<LastName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtLastName.Text) & "</LastName>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Name>" & Chr(9) & Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Email>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtComunicationType2.Text) & "</Email>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Phone>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtPhone.Text) & "</Phone>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</CardDetails>" & Chr(9) & Chr(13) & Chr(10) & _
            Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Address>" & Chr(9)
            ' The current and previous address blocks read the very same UcAddressPanel1 text
            ' boxes. This call must run first so that the Current block holds the current address;
            ' reordering it with PreviousClicked would swap or duplicate the two addresses.
            UcCustomerPanel2.CurrentClicked()
            ' The Months attribute value is escaped, but the Years value is inserted as typed.
            ' Both sit inside double quotes, which is why the quote character must be escaped
            ' where RemoveXMLSpecialCharacters is used.
            TempString = TempString & Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Current Months=" & Chr(34) & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & Chr(34) & " Years=" & Chr(34) & UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text & Chr(34) & ">" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<PostCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Flat>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>" & Chr(9) & Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SubStreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<StreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<City>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<County>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Country>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue = 0, "", UcCustomerPanel2.UcAddressPanel1.cboCountry.Text)) & "</Country>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Current>" & Chr(9)
            ' Switches the shared address panel to the previous address before the same controls
            ' are read again for the Previous1 block.
            UcCustomerPanel2.PreviousClicked()
            ' Everything from Previous1 through the closing Root tag is one expression. A bank
            ' months or years value of exactly "0" is written as an empty attribute; for example,
            ' 0 years and 7 months gives Years="" and Months="7". The date of birth is written
            ' only when the picker's check box is ticked. The "dd/MMM/yyyy" format depends on the
            ' current culture for both the month abbreviation and the date separator; under an
            ' English culture, 5 March 2001 gives "05/Mar/2001".
            TempString = TempString & Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Previous1 Months=" & Chr(34) & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtMonthsAddress.Text) & Chr(34) & " Years=" & Chr(34) & UcCustomerPanel2.UcAddressPanel1.txtyearsAddress.Text & Chr(34) & ">" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<PostCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtPostCode.Text) & "</PostCode>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtHouseName.Text) & "</HouseName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HouseNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine1.Text) & "</HouseNumber>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Flat>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine2.Text) & "</Flat>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SubStreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine3.Text) & "</SubStreetName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<StreetName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtAddressLine4.Text) & "</StreetName>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<City>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtCity.Text) & "</City>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<County>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.UcAddressPanel1.txtState.Text) & "</County>" & Chr(9) & Chr(13) & Chr(10) & _
              Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Country>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.UcAddressPanel1.cboCountry.SelectedValue = 0, "", UcCustomerPanel2.UcAddressPanel1.cboCountry.Text)) & "</Country>" & Chr(9) & Chr(13) & Chr(10) & _
               "           </Previous1>" & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Address>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Bank Months=" & Chr(34) & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.txtMonthsBank.Text = "0", "", UcCustomerPanel2.txtMonthsBank.Text)) & Chr(34) & " Years=" & Chr(34) & If(UcCustomerPanel2.txtYearsBank.Text = "0", "", UcCustomerPanel2.txtYearsBank.Text) & Chr(34) & ">" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<SortCode>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtbankSortCode.Text) & "</SortCode>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<AccountNumber>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankAccountNumber.Text) & "</AccountNumber>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<BankName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBankName.Text) & "</BankName>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<BranchName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtBranchName.Text) & "</BranchName>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<HolderName>" & RemoveXMLSpecialCharacters(UcCustomerPanel2.txtAccountHolderName.Text) & "</HolderName>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Bank>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Other>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<DOB>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.dtpBirthDate.Checked, UcCustomerPanel2.dtpBirthDate.Value.ToString("dd/MMM/yyyy"), "")) & "</DOB>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<MaritalStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbMaritalStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbMaritalStatus.Text)) & "</MaritalStatus>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<ResidentialStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbResidentialStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbResidentialStatus.Text)) & "</ResidentialStatus>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<Employment>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<EmploymentType>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbEmploymentType.SelectedValue = 0, "", UcCustomerPanel2.cmbEmploymentType.Text)) & "</EmploymentType>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "<EmploymentStatus>" & RemoveXMLSpecialCharacters(If(UcCustomerPanel2.cmbEmploymentStatus.SelectedValue = 0, "", UcCustomerPanel2.cmbEmploymentStatus.Text)) & "</EmploymentStatus>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Employment>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "</Other>" & Chr(9) & Chr(13) & Chr(10) & _
               Chr(9) & "</Root>" & Chr(9)

            ' Restores the shared address panel to the current address, so the form is left
            ' showing what the user saw before the XML was built. This happens only on success; if
            ' an exception is thrown after PreviousClicked, the panel stays on the previous
            ' address.
            UcCustomerPanel2.CurrentClicked()

            ' The result starts with an XML declaration and has a single Root element. The same
            ' controls always produce the same string, since nothing in this method stores state
            ' between calls.
            Return TempString
        Catch ex As Exception
            ' The error is reported to the user here rather than passed to the caller. Execution
            ' then continues to the empty-string return below.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only through the Catch block, because a successful run has already returned.
        Return ""
    End Function

#End Region

    ''' <summary>
    ''' Escapes the five characters that have special meaning in XML text and attribute values, by
    ''' chaining String.Replace calls in a fixed order. For example, Tom &amp; "Jo" becomes Tom
    ''' &amp;amp; &amp;quot;Jo&amp;quot;. Escaping text that has already been escaped escapes it
    ''' again, so "&amp;lt;" turns into "&amp;amp;lt;". Values should therefore pass through this
    ''' function exactly once.
    ''' </summary>
    Private Function RemoveXMLSpecialCharacters(ByVal str As String) As String
        Try
            ' Ampersand must be replaced first; otherwise the entities added by the later replaces
            ' would be escaped again. For example, "a<b" gives "a&lt;b", but with "&" replaced
            ' last it would give "a&amp;lt;b". The quote replacements matter because values are
            ' also placed inside double-quoted attributes.
            Return str.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
        Catch ex As Exception
            ' Calling Replace on a null string throws, and that exception ends up here. After the
            ' message box, the function reaches End Function without a Return, so it gives back
            ' Nothing. When that result is concatenated into the document, Visual Basic treats
            ' Nothing as an empty string, so the affected element comes out empty.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
