' Copies the dealer form's fields into in-memory working copies of its datasets and compares
' datasets to detect edits. FillDataCopy writes the dealer row into mdsDealerCopy and, unless the
' stop shortcut triggered it, also fills the primary contact in mdsContactCopy. It then calls
' MainAddressCheck and BankInfoCheck for the main address and the bank details, and makes sure
' mdsTypeCopy holds a dealer type row. All of these share the form-level mds* datasets and mi*
' ids, so those must be loaded before FillDataCopy runs. DsHasChanges compares two datasets cell
' by cell, matching tables and rows by position.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports Calritro.BusinessLogic
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.UserControls
Imports System.Web
Imports Calritro.View
Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports Calritro.View.Stock

#End Region

Partial Public Class frmDealer
    Inherits frmBase

#Region " Methods "

    ''' <summary>
    ''' Builds or updates the dealer row from the controls, and does nothing to the database itself.
    ''' Errors are caught and shown in a message box, so a failure part-way leaves the copies partly
    ''' filled.
    ''' </summary>
    Private Sub FillDataCopy()
        Try

            ' The type row checks further down look for this value, but the rows they add set the
            ' literal 6, so both must stay equal.
            Const CUSTOMER_TYPEID As Integer = 6
            Dim drCustomerNew As DataRow
            Dim drCustomerTypeNew As DataRow
            Dim bNet As Boolean
            Dim bSpecial As Boolean
            Dim drwPrimary As DataRow

            ' A positive id edits the existing first row in place. Zero or a negative id builds a
            ' detached new row, which is only added to the table further down.
            If miDealerID > 0 Then 'for edit operation
                drCustomerNew = mdsDealerCopy.Tables(0).Rows(0)
            Else
                drCustomerNew = mdsDealerCopy.Tables(0).NewRow
            End If


            drCustomerNew.Item("CustomerID") = miDealerID
            drCustomerNew.Item("CustomerReference") = txtReference.Text.Trim
            drCustomerNew.Item("ExternalReference") = txtAlternateRef.Text.Trim
            ' When a combo shows 0, the stored address id is cleared only if the advanced tab's
            ' addresses were loaded; otherwise the row keeps its current value. Example: editing,
            ' tab never opened, combo 0, stored id 17, so 17 stays. IIf evaluates both branches,
            ' so the current value is always read.
            drCustomerNew.Item("InvoiceAddressID") = IIf(cmbInvoiceAddress.SelectedValue = 0, IIf(bAdvancedTabAddressesLoaded, 0, drCustomerNew.Item("InvoiceAddressID")), cmbInvoiceAddress.SelectedValue)
            drCustomerNew.Item("DeliveryAddressID") = _
            IIf(cmbDeliveryAddress.SelectedValue = 0, IIf(bAdvancedTabAddressesLoaded, 0, drCustomerNew.Item("DeliveryAddressID")), cmbDeliveryAddress.SelectedValue)
            drCustomerNew.Item("AlternativeAddressID") = _
            IIf(cmbAlternativeAddress.SelectedValue = 0, IIf(bAdvancedTabAddressesLoaded, 0, drCustomerNew.Item("AlternativeAddressID")), cmbAlternativeAddress.SelectedValue)
            drCustomerNew.Item("MailingAddressID") = _
            IIf(cmbMailingAddress.SelectedValue = 0, IIf(bAdvancedTabAddressesLoaded, 0, drCustomerNew.Item("MailingAddressID")), cmbMailingAddress.SelectedValue)
            drCustomerNew.Item("Comment") = txtComment.Text.Trim
            drCustomerNew.Item("bActive") = chkActive.Checked
            drCustomerNew.Item("CustomerCategoryID") = IIf(cmbDealerCategory.SelectedValue = 0, 0, cmbDealerCategory.SelectedValue)
            drCustomerNew.Item("SourceID") = IIf(cmbSource.SelectedValue = 0, 0, cmbSource.SelectedValue)
            drCustomerNew.Item("OrganisationName") = txtOrganisationName.Text.Trim
            drCustomerNew.Item("CompanyRegNo") = txtCompanyRegNo.Text.Trim
            drCustomerNew.Item("CompanyVATNo") = txtCompanyVatNo.Text.Trim
            drCustomerNew.Item("TurnoverID") = IIf(cmbTurnover.SelectedValue = 0, 0, cmbTurnover.SelectedValue)
            drCustomerNew.Item("EmployeeCountID") = IIf(cmbEmployeeCount.SelectedValue = 0, 0, cmbEmployeeCount.SelectedValue)
            ' IsNumeric rejects empty or non-numeric text, which stores DBNull; text such as
            ' "1500" is stored as is and converted by the column's type.
            drCustomerNew.Item("CreditLimit") = IIf(IsNumeric(txtCreditLimit.Text), txtCreditLimit.Text, DBNull.Value)

            drCustomerNew.Item("AccountManagerID") = IIf(cmbAccountManager.SelectedValue = 0, 0, cmbAccountManager.SelectedValue)
            drCustomerNew.Item("Email") = txtComunicationType3.Text.Trim
            drCustomerNew.Item("Phone") = txtComunicationType1.Text.Trim
            drCustomerNew.Item("WebSite") = txtWebSite.Text.Trim
            drCustomerNew.Item("UserName") = txtUserName.Text.Trim
            drCustomerNew.Item("Password1") = txtLevel1Password.Text.Trim
            drCustomerNew.Item("Password2") = txtLevel2Password.Text.Trim
            drCustomerNew.Item("CreditRates") = txtCreditRating.Text
            ' The checkbox is stored as 1 or 0 rather than as a Boolean.
            drCustomerNew.Item("IsApproved") = IIf(chkApproved.Checked = True, 1, 0)
            drCustomerNew.Item("SendMethod") = IIf(cmbSendMethod.SelectedValue = 0, 0, cmbSendMethod.SelectedValue)
            drCustomerNew.Item("SendFormat") = IIf(cmbSendFormat.SelectedValue = 0, 0, cmbSendFormat.SelectedValue)
            drCustomerNew.Item("SendAddress") = txtSendAddress.Text.Trim
            drCustomerNew.Item("ReceiveMethod") = IIf(cmbReceiveMethod.SelectedValue = 0, 0, cmbReceiveMethod.SelectedValue)
            drCustomerNew.Item("ReceiveFormat") = IIf(cmbReceiveFormat.SelectedValue = 0, 0, cmbReceiveFormat.SelectedValue)
            drCustomerNew.Item("CustomerTypeID") = CUSTOMER_TYPEID
            drCustomerNew.Item("OrderConfirmationEmailID") = IIf(cmbOrderConfirmEmail.SelectedValue = 0, 0, cmbOrderConfirmEmail.SelectedValue)
            drCustomerNew.Item("DispatchConfirmationEmailID") = IIf(cmbDispatchConfirmEmail.SelectedValue = 0, 0, cmbDispatchConfirmEmail.SelectedValue)
            drCustomerNew.Item("SelfBillingPeriodID") = IIf(cmbSelfBillPolicy.SelectedValue = 0, 0, cmbSelfBillPolicy.SelectedValue)
            drCustomerNew.Item("bDeleted") = mbDeleted
            drCustomerNew.Item("bOnStop") = Onstop
            ' With no payment term selected the column gets DBNull rather than 0, unlike most
            ' lookup combos here.
            drCustomerNew.Item("PaymentTermID") = IIf(IsNothing(cmbCreditTerms.SelectedValue), DBNull.Value, cmbCreditTerms.SelectedValue)
            ' Index 0 counts as no selection and stores 0, even when that first item has a value.
            If cbCreditCategory.SelectedIndex > 0 Then
                drCustomerNew.Item("CreditCategoryID") = cbCreditCategory.SelectedValue
            Else
                drCustomerNew.Item("CreditCategoryID") = 0
            End If

            ' If neither radio button is checked, bSpecial keeps its default False, so the dealer
            ' is treated as normal and gets price type 2.
            If rdoSpecialDealer.Checked Then
                bSpecial = True
            ElseIf RdoNormalDealer.Checked Then
                bSpecial = False
            End If

            drCustomerNew.Item("bSpecialDealer") = bSpecial
            If bSpecial Then
                ' Special dealers get price type 3 and normal dealers price type 2.
                drCustomerNew.Item("PriceTypeID") = 3
            Else
                drCustomerNew.Item("PriceTypeID") = 2
            End If

            ' Unticking the box blanks the connection fields, so values typed earlier are not kept
            ' in the row.
            If chkCalritroDealer.Checked Then
                drCustomerNew.Item("bCalritroDealer") = chkCalritroDealer.Checked
                drCustomerNew.Item("ServerURL") = txtServerURL.Text
                drCustomerNew.Item("DealerCode") = txtDealerCode.Text
                drCustomerNew.Item("LoginName") = txtLoginName.Text
                drCustomerNew.Item("Password") = txtPassword.Text
            Else
                drCustomerNew.Item("bCalritroDealer") = chkCalritroDealer.Checked
                drCustomerNew.Item("ServerURL") = ""
                drCustomerNew.Item("DealerCode") = ""
                drCustomerNew.Item("LoginName") = ""
                drCustomerNew.Item("Password") = ""
            End If

            ' The new row is added here, and the assignments below still change the same row
            ' object after it joins the table.
            If miDealerID <= 0 Then 'for insert case the table is empty
                mdsDealerCopy.Tables(0).Rows.Add(drCustomerNew)
            End If

            ' As with the dealer kind, neither option checked leaves bNet False, which is the
            ' gross setting.
            If rdoGross.Checked Then
                bNet = False
            ElseIf rdoNet.Checked Then
                bNet = True
            End If


            ' A VAT group of 0 is stored as DBNull rather than 0.
            If cmbVAT.SelectedValue = 0 Then
                drCustomerNew.Item("TaxGroupID") = DBNull.Value
            Else
                drCustomerNew.Item("TaxGroupID") = cmbVAT.SelectedValue
            End If

            drCustomerNew.Item("CurrencyID") = IIf(cmbCurrency.SelectedValue Is Nothing, DBNull.Value, cmbCurrency.SelectedValue)
            drCustomerNew.Item("bMergeInvoices") = chkMergeInvoices.Checked
            drCustomerNew.Item("bNetDealer") = bNet

            ' The stop shortcut only updates the dealer row. Contacts, addresses, bank details and
            ' type rows are left as they were.
            If Not TriggeredByStopButton Then 'no need to update contact in case of short cut stop button press
                If mdsOtherContact.Tables.Count > 0 Then
                    If mdsOtherContact.HasChanges Then
                        ' GetChanges takes only the added, modified or deleted rows from the
                        ' other-contact set and merges them into the working contact copy.
                        mdsContactCopy.Tables(0).Merge(mdsOtherContact.Tables(0).GetChanges())
                    End If
                End If

                ' Ensures a primary contact is flagged when contacts exist and none is. It picks
                ' the contact matching miContactID if present, else the first row.
                If mdsContactCopy IsNot Nothing Then
                    If mdsContactCopy.Tables.Count > 0 Then
                        If mdsContactCopy.Tables(0).Rows.Count > 0 Then
                            If mdsContactCopy.Tables(0).Select("bPrimaryContact=1").Count > 0 Then
                                ' Do Nothing
                            Else
                                If miContactID <> 0 Then
                                    If mdsContactCopy.Tables(0).Select("ContactID=" & miContactID).Count > 0 Then
                                        mdsContactCopy.Tables(0).Select("ContactID=" & miContactID)(0).Item("bPrimaryContact") = 1
                                    Else
                                        mdsContactCopy.Tables(0).Rows(0).Item("bPrimaryContact") = 1
                                    End If
                                Else
                                    mdsContactCopy.Tables(0).Rows(0).Item("bPrimaryContact") = 1
                                End If
                            End If
                        End If
                    End If
                End If

                Dim i As Integer = 0
                Dim drContactArray As DataRow()
                Dim drContactNew As DataRow
                'approach changed to fill one record as the interface has only one contact funct
                If miDealerID <= 0 OrElse (mdsContactCopy.Tables(0).Rows.Count = 0) Then
                    If mdsContactCopy.Tables(0).Select("bPrimaryContact=1").Length > 0 Then
                        drContactArray = mdsContactCopy.Tables(0).Select("bPrimaryContact=1")
                        drContactNew = drContactArray(0) 'get the contact 
                    Else
                        'else clause is to overcome a problem when the form is loaded to create a new dealer, the first time new contact btn is pressed and then cancel btn is pressed.
                        drContactNew = mdsContactCopy.Tables(0).NewRow
                        mdsContactCopy.Tables(0).Rows.Add(drContactNew)
                    End If
                Else
                    drwPrimary = mdsContactCopy.Tables(0).Select("bPrimaryContact=1")(0)
                    drContactNew = drwPrimary
                End If
                ' Names are trimmed before joining, so first name "Ann" with an empty last name
                ' gives "Ann " with a trailing space.
                drContactNew.Item("DisplayName") = txtFirstName.Text.Trim & " " & txtLastName.Text.Trim  'this is added to update btcontact table.
                drContactNew.Item("TitleID") = IIf(cmbTitle.SelectedValue = 0, 0, cmbTitle.SelectedValue)
                drContactNew.Item("FirstName") = txtFirstName.Text.Trim
                drContactNew.Item("LastName") = txtLastName.Text.Trim
                ' A new dealer has no id yet, so the owner is set to 0 here.
                drContactNew.Item("OwnerID") = IIf(miDealerID <= 0, 0, miDealerID)
                drContactNew.Item("bPrimaryContact") = True

                ' Both helpers run only after the primary contact is filled, and read
                ' miPrimaryContactID and miDealerID from the form.
                MainAddressCheck() 'one address can be entered from contacts. this address would be a default and primary.
                BankInfoCheck()

                ' Only an id of exactly 0 counts as new here, while other checks in this method
                ' use <= 0.
                If miDealerID = 0 Then 'new dealer is being added
                    drCustomerTypeNew = mdsTypeCopy.Tables(0).NewRow
                    drCustomerTypeNew.Item("CustomerTypeID") = 6
                    drCustomerTypeNew.Item("Value") = 1
                    mdsTypeCopy.Tables(0).Rows.Add(drCustomerTypeNew)
                Else 'edit case
                    ' Scans for an existing dealer type row (type 6, Value 1) and adds one only if
                    ' none is found, so repeated edits do not duplicate it.
                    Dim blnDealerEntryExists As Boolean = False
                    Dim drCustomerType As DataRow
                    For Each drCustomerType In mdsTypeCopy.Tables(0).Rows
                        If drCustomerType.Item("CustomerTypeID") = CUSTOMER_TYPEID And drCustomerType.Item("Value") = 1 Then
                            blnDealerEntryExists = True
                            Exit For
                        End If
                    Next

                    If Not blnDealerEntryExists Then
                        drCustomerTypeNew = mdsTypeCopy.Tables(0).NewRow
                        drCustomerTypeNew.Item("CustomerID") = miDealerID
                        drCustomerTypeNew.Item("CustomerTypeID") = 6
                        drCustomerTypeNew.Item("Value") = 1
                        mdsTypeCopy.Tables(0).Rows.Add(drCustomerTypeNew)
                    End If
                End If
            End If

        Catch ex As Exception
            ' The exception message is matched case-insensitively on the word concurrency, so any
            ' such error gets the reload advice instead of the raw text.
            If ex.Message.ToLower.Contains("concurrency") Then
                MessageBox.Show("Concurrency violation was identified while updating. Please reload the dealer details.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Finds the default address of the primary contact in mdsAddressCopy, or adds one, then copies
    ''' the address fields into it. A new row takes miAddressIncrement as its id and address type 2,
    ''' and uses contact -1 when no primary contact id is known yet.
    ''' </summary>
    Private Sub MainAddressCheck()
        Try
            Dim drAddress As DataRow

            If mdsAddressCopy.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID).Length > 0 Then
                drAddress = mdsAddressCopy.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID)(0)
            Else
                drAddress = mdsAddressCopy.Tables(0).NewRow
                drAddress.Item("AddressID") = miAddressIncrement
                drAddress.Item("AddressTypeID") = 2
                drAddress.Item("ContactID") = IIf(miPrimaryContactID = 0, -1, miPrimaryContactID)
                drAddress.Item("bDefault") = 1 'hard coded as every address in the grid entered here is primary
                ' bDefault was just set to 1, so CBool gives True and every new row here is also
                ' marked active.
                If CBool(drAddress.Item("bDefault")) Then
                    drAddress.Item("bactive") = 1
                End If
                mdsAddressCopy.Tables(0).Rows.Add(drAddress)
            End If


            ' A premises type of 0 is stored as DBNull.
            If cboPremisesType.SelectedValue = 0 Then
                drAddress.Item("PremisesTypeID") = DBNull.Value
            Else
                drAddress.Item("PremisesTypeID") = cboPremisesType.SelectedValue
            End If

            drAddress.Item("AddressLine1") = txtAddressLine1.Text.Trim
            drAddress.Item("AddressLine2") = txtAddressLine2.Text.Trim
            drAddress.Item("AddressLine3") = txtAddressLine3.Text.Trim
            drAddress.Item("AddressLine4") = txtAddressLine4.Text.Trim
            drAddress.Item("AddressLine5") = txtAddressLine5.Text.Trim
            drAddress.Item("City") = txtCity.Text.Trim
            drAddress.Item("PostCode") = txtPostCode.Text.Trim
            drAddress.Item("State") = txtState.Text.Trim
            ' As with premises type, no selected country stores DBNull rather than 0.
            drAddress.Item("CountryID") = IIf(cmbCountry.SelectedValue = 0, DBNull.Value, cmbCountry.SelectedValue)

            ' Name and LineAddress come from the matching default row in mdsAddress, not the copy.
            ' If mdsAddress has rows but none match, indexing (0) throws, and the catch shows the
            ' message after the fields above are set.
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                drAddress.Item("Name") = mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID)(0).Item("Name")
                drAddress.Item("LineAddress") = mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID)(0).Item("LineAddress")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a single bank account row and a single bank address row, reusing the first of each or
    ''' adding one when the table is empty, then copies the bank fields into them.
    ''' </summary>
    Private Sub BankInfoCheck()
        Try
            Dim drBank, drBankAddress As DataRow

            If mdsBank.Tables("tblCustomerBankAccount").Rows.Count = 0 Then
                drBank = mdsBank.Tables("tblCustomerBankAccount").NewRow
                mdsBank.Tables("tblCustomerBankAccount").Rows.Add(drBank)
            Else
                drBank = mdsBank.Tables("tblCustomerBankAccount").Rows(0)
            End If

            If mdsBank.Tables("tblAddress").Rows.Count = 0 Then
                drBankAddress = mdsBank.Tables("tblAddress").NewRow
                mdsBank.Tables("tblAddress").Rows.Add(drBankAddress)
            Else
                drBankAddress = mdsBank.Tables("tblAddress").Rows(0)
            End If

            ' The account row is tied to miDealerID, which is 0 while a new dealer has no id.
            drBank.Item("CustomerID") = miDealerID
            drBank.Item("BankSortCode") = txtBankSortCode.Text.Trim
            drBank.Item("AccountNumber") = txtBankAccountNumber.Text.Trim
            drBank.Item("AccountHolder") = txtBankAccountHolder.Text.Trim
            drBank.Item("BankName") = txtBankName.Text.Trim
            drBank.Item("BranchName") = txtBranchName.Text.Trim
            drBank.Item("PhoneNumber") = txtBankPhoneNumber.Text.Trim
            ' Blank text stores DBNull. Otherwise Val reads the leading number, so "12 years"
            ' gives 12 and "abc" gives 0.
            drBank.Item("AccountAge") = IIf(txtAccountAge.Text.Trim = "", DBNull.Value, Val(txtAccountAge.Text))
            drBankAddress.Item("PostCode") = txtBankPostCode.Text.Trim
            drBankAddress.Item("AddressLine1") = txtBankAddress1.Text.Trim
            drBankAddress.Item("AddressLine2") = txtBankAddress2.Text.Trim
            drBankAddress.Item("AddressLine3") = txtBankAddress3.Text.Trim
            drBankAddress.Item("AddressLine4") = txtBankAddress4.Text.Trim
            drBankAddress.Item("AddressLine5") = txtBankAddress5.Text.Trim
            drBankAddress.Item("City") = txtBankCity.Text.Trim
            drBankAddress.Item("State") = txtBankState.Text.Trim
            drBankAddress.Item("CountryID") = IIf(cmbBankCountry.SelectedValue = 0, DBNull.Value, cmbBankCountry.SelectedValue)
            drBank.Item("BBMNumber") = txtBBMNumber.Text

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first difference between DS1 and DS2, walking DS1's tables and rows.
    ''' DS2's table i and row j are matched by position, not by name or key.
    ''' </summary>
    Private Function DsHasChanges(ByVal DS1 As DataSet, ByVal DS2 As DataSet) As Boolean
        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim dcTable As DataTable
            Dim dcRow As DataRow
            Dim dcColumn As DataColumn

            ' If either dataset is Nothing, the result is False, meaning no changes.
            If Not DS1 Is Nothing AndAlso Not DS2 Is Nothing Then
                For Each dcTable In DS1.Tables
                    ' A different row count in the table at the same index counts as a change at
                    ' once.
                    If dcTable.Rows.Count <> DS2.Tables(i).Rows.Count Then
                        Return True
                    Else
                        For Each dcRow In dcTable.Rows
                            For Each dcColumn In dcTable.Columns
                                Dim decCol1, decCol2 As Decimal
                                Dim dttCol1, dttCol2 As DateTime
                                ' Values that both parse as decimals are compared numerically, so
                                ' "5" and "5.00" count as equal.
                                If Decimal.TryParse(dcRow(dcColumn.ColumnName).ToString, decCol1) AndAlso Decimal.TryParse(DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName).ToString, decCol2) Then
                                    If decCol1 <> decCol2 Then
                                        Return True
                                    End If
                                ElseIf dcRow(dcColumn.ColumnName).GetType Is System.Type.GetType("System.DateTime") Then
                                    If IsDBNull(DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName)) Then
                                        Return True
                                    ElseIf Not IsDBNull(dcRow(dcColumn.ColumnName)) AndAlso Not IsDBNull(DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName)) Then
                                        dttCol1 = DateTime.Parse(dcRow(dcColumn.ColumnName))
                                        dttCol2 = DateTime.Parse(DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName))
                                        If dttCol1.Date <> dttCol2.Date Then
                                            Return True
                                        End If
                                    End If
                                Else
                                    ' String.Equals compares ordinally and case-sensitively;
                                    ' Option Compare Text does not affect it, only the =
                                    ' comparisons below.
                                    If dcRow(dcColumn.ColumnName).ToString.Equals(DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName).ToString) = False Then
                                        If dcTable.TableName = "tblAddress" Then
                                            ' For address premises type and country, empty (DBNull
                                            ' prints as "") and "0" both mean no selection. So
                                            ' DBNull against 0 is not a change, but 0 against 3
                                            ' is.
                                            If dcColumn.ColumnName = "PremisesTypeID" OrElse dcColumn.ColumnName = "CountryID" Then
                                                If dcRow(dcColumn.ColumnName).ToString = "" OrElse dcRow(dcColumn.ColumnName).ToString = "0" Then
                                                    If DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName).ToString = "" OrElse DS2.Tables(i).Rows(j).Item(dcColumn.ColumnName).ToString = "0" Then
                                                    Else
                                                        Return True
                                                    End If

                                                Else
                                                    Return True
                                                End If

                                            Else
                                                Return True
                                            End If
                                        Else
                                            Return True
                                        End If

                                    End If
                                End If
                            Next
                            ' j tracks the matching DS2 row and is reset to 0 when the next table
                            ' starts.
                            j += 1
                        Next
                        i += 1
                        j = 0
                    End If
                Next
                ' Reached only when every table, row and column matched.
                Return False
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function

#End Region
End Class
