' Fills the dealer form's contact, address and bank controls from datasets the form already holds:
' the contact row whose ContactID equals miContactID, the address row whose AddressID equals
' miAddressID, and the first rows of the bank account and bank address tables in mdsBank. Contact
' and address rows are found by ID, but the bank rows are not. Option Compare Text makes this
' file's string comparisons case-insensitive. All steps run in order inside one Try, so a failure
' stops every later step.
Option Compare Text
Imports Calritro.PDFGenarator
Partial Public Class frmDealer
    Inherits frmBase

#Region "Private Methods"
    ''' <summary>
    ''' Any exception, such as CStr meeting DBNull in a column read without appending "", ends the
    ''' method at the Catch. Controls set before the failure stay filled and later ones keep their
    ''' old values.
    ''' </summary>
    Private Sub BindOtherDetails()
        Try
            'bind the result to the contact details page
            If mdsContact.Tables(0).Rows.Count > 0 Then
                ' Only the first row with a matching ID is bound, because Exit For stops the scan.
                ' If no row matches, the contact fields are left as they were.
                For Each ldrContact As DataRow In mdsContact.Tables(0).Rows
                    If ldrContact("ContactID") = miContactID Then
                        cmbTitle.SelectedValue = ldrContact("TitleID")
                        txtFirstName.Text = CStr(ldrContact("FirstName"))
                        txtLastName.Text = CStr(ldrContact("LastName"))

                        Exit For
                    End If
                Next
            End If
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                Dim lintCountryID As Integer
                Dim lintPremisesTypeID As Integer
                Dim lstrFullAddress As String
                For Each lDrAdress As DataRow In mdsAddress.Tables(0).Rows
                    If lDrAdress("AddressID") = miAddressID Then
                        txtAddressLine1.Text = CStr(lDrAdress("AddressLine1"))
                        txtAddressLine2.Text = CStr(lDrAdress("AddressLine2"))
                        ' Appending "" turns DBNull into an empty string, so AddressLine3 to
                        ' AddressLine5 may be null. AddressLine1, AddressLine2, City, State,
                        ' PostCode and HouseName must not be null.
                        txtAddressLine3.Text = CStr(lDrAdress("AddressLine3") & "")
                        txtAddressLine4.Text = CStr(lDrAdress("AddressLine4") & "")
                        txtAddressLine5.Text = CStr(lDrAdress("AddressLine5") & "")
                        txtCity.Text = CStr(lDrAdress("City"))
                        txtState.Text = CStr(lDrAdress("State"))
                        txtPostCode.Text = CStr(lDrAdress("PostCode"))
                        ' IIf maps DBNull to 0, so a null or zero CountryID leaves the country
                        ' combo on its current selection instead of clearing it.
                        If IIf(IsDBNull(lDrAdress("CountryID")), 0, lDrAdress("CountryID")) <> 0 Then
                            lintCountryID = CInt(lDrAdress("CountryID"))
                            cmbCountry.SelectedValue = lintCountryID

                        End If

                        ' Same rule as the country: a null or zero PremisesTypeID keeps the
                        ' existing premises type selection.
                        If IIf(IsDBNull(lDrAdress("PremisesTypeID")), 0, lDrAdress("PremisesTypeID")) <> 0 Then
                            lintPremisesTypeID = CInt(lDrAdress("PremisesTypeID"))
                            cboPremisesType.SelectedValue = lintPremisesTypeID
                        End If
                        txtHouseName.Text = CStr(lDrAdress("HouseName"))


                        ' The full address is built from the text boxes just filled, trimming each
                        ' part and joining the non-blank ones with ", ". For example, AddressLine1
                        ' "1 High St", AddressLine2 blank, City "Leeds", PostCode "LS1 4AB" and
                        ' country "UK" give "1 High St, Leeds, LS1 4AB, UK". AddressLine1 is
                        ' always taken, even when blank.
                        lstrFullAddress = ""
                        lstrFullAddress = Trim(txtAddressLine1.Text)
                        If Trim(txtAddressLine2.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtAddressLine2.Text)
                        End If
                        If Trim(txtAddressLine3.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtAddressLine3.Text)
                        End If

                        If Trim(txtAddressLine4.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtAddressLine4.Text)
                        End If


                        If Trim(txtAddressLine5.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtAddressLine5.Text)
                        End If

                        If Trim(txtCity.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtCity.Text)
                        End If
                        If Trim(txtState.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtState.Text)
                        End If
                        If Trim(txtPostCode.Text & "") <> "" Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(txtPostCode.Text)
                        End If
                        ' The country's display text is appended only when the combo's selected
                        ' value is non-zero.
                        If cmbCountry.SelectedValue <> 0 Then
                            lstrFullAddress = lstrFullAddress & ", " & Trim(cmbCountry.Text)
                        End If
                        Exit For

                    End If
                Next
            End If

            ' Each level is checked in turn, so a missing dataset, a missing table or an empty
            ' table skips the bank section without error.
            If Not mdsBank Is Nothing Then
                If Not mdsBank.Tables("tblCustomerBankAccount") Is Nothing Then
                    If mdsBank.Tables("tblCustomerBankAccount").Rows.Count > 0 Then
                        ' Only row 0 is read, so any further account rows are ignored.
                        Dim lDrBank As DataRow = mdsBank.Tables("tblCustomerBankAccount").Rows(0)

                        txtBankSortCode.Text = CStr(lDrBank("BankSortCode") & "")
                        txtBankAccountNumber.Text = CStr(lDrBank("AccountNumber") & "")
                        txtBBMNumber.Text = CStr(lDrBank("BBMNumber") & "")
                        txtBankAccountHolder.Text = CStr(lDrBank("AccountHolder") & "")
                        txtBankName.Text = CStr(lDrBank("BankName") & "")
                        txtBranchName.Text = CStr(lDrBank("BranchName") & "")
                        txtBankPhoneNumber.Text = CStr(lDrBank("PhoneNumber") & "")
                        ' A null AccountAge shows as an empty box.
                        txtAccountAge.Text = IIf(IsDBNull(lDrBank("AccountAge")), "", lDrBank("AccountAge"))
                        ' IsValidated is converted without a null guard, so DBNull here raises an
                        ' exception. The remaining bank fields, including notes and the bank
                        ' address, then stay unbound.
                        boolValidateBank = CBool(lDrBank("IsValidated"))
                        ' Trimmed copies of the sort code and account number are kept in fields as
                        ' loaded, read from the text boxes after they are set.
                        mstrInibankSortcode = txtBankSortCode.Text.Trim()
                        mstrInibankAccNumber = txtBankAccountNumber.Text.Trim
                        txt_BankNote.Text = CStr(lDrBank("Notes") & "")

                        ' The bank address comes from the first tblAddress row of the same dataset
                        ' and is read only when a bank account row exists.
                        If Not mdsBank.Tables("tblAddress") Is Nothing Then
                            If mdsBank.Tables("tblAddress").Rows.Count > 0 Then
                                Dim lDrBankAddress As DataRow = mdsBank.Tables("tblAddress").Rows(0)

                                txtBankPostCode.Text = CStr(lDrBankAddress("PostCode") & "")
                                txtBankAddress1.Text = CStr(lDrBankAddress("AddressLine1") & "")
                                txtBankAddress2.Text = CStr(lDrBankAddress("AddressLine2") & "")
                                txtBankAddress3.Text = CStr(lDrBankAddress("AddressLine3") & "")
                                txtBankAddress4.Text = CStr(lDrBankAddress("AddressLine4") & "")
                                txtBankAddress5.Text = CStr(lDrBankAddress("AddressLine5") & "")
                                txtBankCity.Text = CStr(lDrBankAddress("City") & "")
                                txtBankState.Text = CStr(lDrBankAddress("State") & "")

                                ' A null CountryID selects value 0 rather than leaving the
                                ' previous bank country selected.
                                If Not IsDBNull(lDrBankAddress("CountryID")) Then
                                    cmbBankCountry.SelectedValue = lDrBankAddress("CountryID")
                                Else
                                    cmbBankCountry.SelectedValue = 0
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown in a critical message box and not rethrown, so the caller carries
            ' on as if binding had finished.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
