' Holds part of the dealer form's logic: it copies bank, address and proof-of-identity entries
' between the form's controls and its DataSets, and it shapes the dealer network grid.
' UpdateBankDetails writes the bank fields into the first rows of mdsBank and replaces mdsBank
' with what the web service returns. BindAddress and SetValuesToAddressList read and write the
' same default address row in mdsAddress, which is picked by miPrimaryContactID.
' SetValuesToAddressList fills miPrimaryContactID from mdsContact when it is still 0, so both
' DataSets must be loaded before it runs. Text comparisons in the file ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealer
    Inherits callarel.frmBase

#Region "Bank Account"

    ''' <summary>
    ''' Edits only the first row of each table and creates that row when the table is empty, so a
    ''' dealer has one bank account row and one bank address row in this DataSet. If any step
    ''' throws, the message is shown and mdsBank keeps its earlier contents.
    ''' </summary>
    Private Sub UpdateBankDetails()
        Try
            Dim rowBankAccount, rowAddress As DataRow
            If mdsBank.Tables("tblCustomerBankAccount").Rows.Count = 0 Then
                rowBankAccount = mdsBank.Tables("tblCustomerBankAccount").NewRow()
                mdsBank.Tables("tblCustomerBankAccount").Rows.Add(rowBankAccount)
            Else
                rowBankAccount = mdsBank.Tables("tblCustomerBankAccount").Rows(0)
            End If
            If mdsBank.Tables("tblAddress").Rows.Count = 0 Then
                rowAddress = mdsBank.Tables("tblAddress").NewRow
                mdsBank.Tables("tblAddress").Rows.Add(rowAddress)
            Else
                rowAddress = mdsBank.Tables("tblAddress").Rows(0)
            End If

            rowBankAccount("CustomerID") = miDealerID
            rowBankAccount("BankSortCode") = txtBankSortCode.Text.Trim
            rowBankAccount("AccountNumber") = txtBankAccountNumber.Text.Trim
            rowBankAccount("AccountHolder") = txtBankAccountHolder.Text.Trim
            rowBankAccount("BankName") = txtBankName.Text.Trim
            rowBankAccount("BranchName") = txtBranchName.Text.Trim
            rowBankAccount("PhoneNumber") = txtBankPhoneNumber.Text.Trim
            ' A blank age is stored as DBNull. Otherwise Val reads the leading number, so "12
            ' years" gives 12 and "abc" gives 0.
            rowBankAccount("AccountAge") = IIf(txtAccountAge.Text.Trim = "", DBNull.Value, Val(txtAccountAge.Text))
            ' The creator and updater IDs are both set to the current employee on every save, not
            ' only when the row is new.
            rowBankAccount("CreatedEmployeeID") = cSession.LogedInEmployeeID
            rowBankAccount("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            rowBankAccount("IsValidated") = boolValidateBank
            rowBankAccount("Notes") = txt_BankNote.Text.Trim

            rowAddress("PostCode") = txtBankPostCode.Text.Trim
            rowAddress("AddressLine1") = txtBankAddress1.Text.Trim
            rowAddress("AddressLine2") = txtBankAddress2.Text.Trim
            rowAddress("AddressLine3") = txtBankAddress3.Text.Trim
            rowAddress("AddressLine4") = txtBankAddress4.Text.Trim
            rowAddress("AddressLine5") = txtBankAddress5.Text.Trim
            rowAddress("City") = txtBankCity.Text.Trim
            rowAddress("State") = txtBankState.Text.Trim
            ' A selected value of 0 means no country was chosen and is stored as DBNull.
            rowAddress("CountryID") = IIf(cmbBankCountry.SelectedValue = 0, DBNull.Value, cmbBankCountry.SelectedValue)
            rowAddress("AddressTypeID") = 2
            rowAddress("ObjectTypeID") = 20
            rowAddress("bDefault") = 1
            rowAddress("InsertedEmployeeID") = cSession.LogedInEmployeeID
            rowAddress("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            rowBankAccount("BBMNumber") = txtBBMNumber.Text

            ' GetChanges sends only the added or modified rows. The returned DataSet replaces the
            ' local one, so any later call works on what the service returned.
            mdsBank = Common.oWS.CustomerBankAccountSave(mdsBank.GetChanges(), miDealerID, cSession.DealerCode)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Proof of identity"

    ''' <summary>
    ''' Returns True only when the dealer has been saved, a proof type is selected and a preview
    ''' image is present.
    ''' </summary>
    Private Function ValidateProofEntry() As Boolean
        Try
            If miDealerID = 0 Then
                MsgBox("Please save the dealer's details to manage the documentation.", MsgBoxStyle.Information, "salestar connect")
                tcCustomer.SelectedIndex = 0
                ' Exit Function returns the default False after moving the user to the first tab,
                ' because documents can only be attached once the dealer has an ID.
                Exit Function
            End If

            If cmbProofType.SelectedIndex = -1 Then
                MsgBox("Please select proof type to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            If IsNothing(picProofPreview.Image) Then
                MsgBox("Please acquire/select proof image to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Handles a DataTable ColumnChanging event, so it runs before the new value is stored and can
    ''' replace it through e.ProposedValue.
    ''' </summary>
    Private Sub ComunicationColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim ComDetailsrow As DataRow = e.Row
        Dim cmbNetwork As DataGridViewComboBoxColumn
        Select Case e.Column.ColumnName
            Case "CommunicationTypeID"
                cmbNetwork = dgvContactCommunication.Columns("CommunicationTypeID")
                ' A null type is turned into an empty string and the row is not stamped with an
                ' employee.
                If IsDBNull(e.ProposedValue) Then e.ProposedValue = "" : Exit Select
                ' Any real type change stamps the row with the logged-in employee as updater, and as
                ' inserter only where the row has none yet.
                If IsDBNull(ComDetailsrow("InsertedEmployeeID")) Then ComDetailsrow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                ComDetailsrow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
        End Select
    End Sub

#Region "Address"

    ''' <summary>
    ''' Chooses which address rows the grid shows, then copies the primary contact's default address
    ''' that matches miAddressID into the edit fields.
    ''' </summary>
    Private Sub BindAddress()
        Dim rowAddress As DataRow

        If chkbActive.Checked = True Then
            ' When the active box is checked, only active rows are listed. Otherwise rows marked
            ' dead are hidden, and isnull treats a null dead flag as 0, so those rows stay
            ' visible.
            mdsAddress.Tables("tblAddress").DefaultView.RowFilter = "bactive = 1"
            dgvAddress.DataSource = mdsAddress.Tables("tblAddress").DefaultView
        Else
            mdsAddress.Tables("tblAddress").DefaultView.RowFilter = "isnull(baddressdead,0) = 0"
            dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
        End If

        If Not mdsAddress Is Nothing Then
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                ' The fields change only when a matching row exists. If none matches, they keep
                ' whatever they showed before.
                If mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID & "and Addressid=" & miAddressID).Length > 0 Then
                    rowAddress = mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID & "and Addressid=" & miAddressID)(0)
                    ' Each DBNull column becomes an empty text box. For the country and premises
                    ' combos it becomes 0, the value the save routines read as none chosen.
                    If IsDBNull(rowAddress("AddressLine1")) Then
                        txtAddressLine1.Text = ""
                    Else
                        txtAddressLine1.Text = rowAddress("AddressLine1")
                    End If
                    If IsDBNull(rowAddress("AddressLine2")) Then
                        txtAddressLine2.Text = ""
                    Else
                        txtAddressLine2.Text = rowAddress("AddressLine2")
                    End If

                    If IsDBNull(rowAddress("AddressLine3")) Then
                        txtAddressLine3.Text = ""
                    Else
                        txtAddressLine3.Text = rowAddress("AddressLine3")
                    End If
                    If IsDBNull(rowAddress("AddressLine4")) Then
                        txtAddressLine4.Text = ""
                    Else
                        txtAddressLine4.Text = rowAddress("AddressLine4")
                    End If
                    If IsDBNull(rowAddress("AddressLine5")) Then
                        txtAddressLine5.Text = ""
                    Else
                        txtAddressLine5.Text = rowAddress("AddressLine5")
                    End If
                    If IsDBNull(rowAddress("City")) Then
                        txtCity.Text = ""
                    Else
                        txtCity.Text = rowAddress("City")
                    End If
                    If IsDBNull(rowAddress("PostCode")) Then
                        txtPostCode.Text = ""
                    Else
                        txtPostCode.Text = rowAddress("PostCode")
                    End If
                    If IsDBNull(rowAddress("State")) Then
                        txtState.Text = ""
                    Else
                        txtState.Text = rowAddress("State")
                    End If
                    If IsDBNull(rowAddress("CountryID")) Then
                        cmbCountry.SelectedValue = 0
                    Else
                        cmbCountry.SelectedValue = rowAddress("CountryID")
                    End If
                    If IsDBNull(rowAddress("PremisesTypeID")) Then
                        cboPremisesType.SelectedValue = 0
                    Else
                        cboPremisesType.SelectedValue = rowAddress("PremisesTypeID")
                    End If
                    If IsDBNull(rowAddress("HouseName")) Then
                        txtHouseName.Text = ""
                    Else
                        txtHouseName.Text = rowAddress("HouseName")
                    End If
                End If
            End If
        End If
        ' Grid styles are applied on every call, whether or not a matching row was found.
        SetAddressGridStyles()
    End Sub

    ''' <summary>
    ''' Writes the address fields back into the default address row of the primary contact and
    ''' builds a one-line LineAddress text from them.
    ''' </summary>
    Private Sub SetValuesToAddressList()
        Dim sAddress As String
        Dim rowsContact As DataRow()
        Dim rowsAddress As DataRow()
        Dim rowsTest As DataRow()
        Dim rowAddress As DataRow

        sAddress = ""
        If Trim(txtHouseName.Text & "") <> "" Then
            sAddress = Trim(txtHouseName.Text)
        End If
        If Trim(txtAddressLine1.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtAddressLine1.Text)
        End If
        If Trim(txtAddressLine2.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtAddressLine2.Text)
        End If
        If Trim(txtAddressLine3.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtAddressLine3.Text)
        End If
        If Trim(txtAddressLine4.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtAddressLine4.Text)
        End If
        If Trim(txtAddressLine5.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtAddressLine5.Text)
        End If
        If Trim(txtCity.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtCity.Text)
        End If
        If Trim(txtState.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtState.Text)
        End If
        If Trim(txtPostCode.Text & "") <> "" Then
            sAddress = sAddress & ", " & Trim(txtPostCode.Text)
        End If
        ' The country name is added only when a real country is selected, so the combo's text for
        ' value 0 never appears in the address.
        If cmbCountry.SelectedValue <> 0 Then
            If Trim(cmbCountry.Text & "") <> "" Then
                sAddress = sAddress & ", " & Trim(cmbCountry.Text)
            End If
        End If
        ' Removes the comma left when the house name was blank, turning ", 1 High St, Leeds" into
        ' "1 High St, Leeds".
        If sAddress.Trim.StartsWith(",") Then
            sAddress = sAddress.Trim.Substring(1).Trim
        End If

        ' When no primary contact is known yet, uses the first contact flagged primary. Failing
        ' that, it uses the contact of the first default address. If neither exists, it stays 0.
        If miPrimaryContactID = 0 Then
            If mdsContact.Tables(0).Select("bPrimaryContact=1").Length > 0 Then
                rowsContact = mdsContact.Tables(0).Select("bPrimaryContact=1")
                miPrimaryContactID = rowsContact(0)("ContactID")
            ElseIf mdsAddress.Tables(0).Select("bDefault=1").Length > 0 Then
                rowsAddress = mdsAddress.Tables(0).Select("bDefault=1")
                miPrimaryContactID = rowsAddress(0)("ContactID")
            End If
        End If

        ' Updates the existing default row for that contact. A new row is added only when there is
        ' none.
        If (mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID).Length > 0) Then
            rowAddress = mdsAddress.Tables(0).Select("bDefault=1 and contactid=" & miPrimaryContactID)(0)
        Else
            ' A new row takes its ID from miAddressIncrement. If a row already holds that ID, the
            ' counter moves down by one first.
            rowsTest = mdsAddress.Tables(0).Select("AddressID=" & miAddressIncrement)

            If Not rowsTest Is Nothing AndAlso rowsTest.Length > 0 Then
                miAddressIncrement = miAddressIncrement - 1
            End If
            rowAddress = mdsAddress.Tables(0).NewRow
            rowAddress("AddressID") = miAddressIncrement
            rowAddress("AddressTypeID") = 2
            ' A contact ID of 0 is stored as -1 on the new row.
            rowAddress("ContactID") = IIf(miPrimaryContactID = 0, -1, miPrimaryContactID)
            rowAddress("bDefault") = 1
            ' bDefault was set to 1 just above, so every new row created here is also marked
            ' active.
            If rowAddress("bDefault") Then
                rowAddress("bactive") = 1
            End If

            mdsAddress.Tables(0).Rows.Add(rowAddress)
        End If

        ' Premises type 0 and country 0 are stored as DBNull. Name takes the premises type's
        ' display text, and a blank text is also stored as DBNull.
        rowAddress("PremisesTypeID") = IIf(cboPremisesType.SelectedValue = 0, DBNull.Value, cboPremisesType.SelectedValue)
        rowAddress("AddressLine1") = txtAddressLine1.Text.Trim
        rowAddress("AddressLine2") = txtAddressLine2.Text.Trim
        rowAddress("AddressLine3") = txtAddressLine3.Text.Trim
        rowAddress("AddressLine4") = txtAddressLine4.Text.Trim
        rowAddress("AddressLine5") = txtAddressLine5.Text.Trim
        rowAddress("City") = txtCity.Text.Trim
        rowAddress("PostCode") = txtPostCode.Text.Trim
        rowAddress("State") = txtState.Text.Trim
        rowAddress("CountryID") = IIf(cmbCountry.SelectedValue = 0, DBNull.Value, cmbCountry.SelectedValue)
        rowAddress("Name") = IIf(cboPremisesType.Text = "", DBNull.Value, cboPremisesType.Text)
        ' Keeps an existing consignee name and falls back to sOrganisationName only when it is
        ' blank or null.
        rowAddress("ConsigneeName") = IIf((rowAddress("ConsigneeName") & "") = "", sOrganisationName, rowAddress("ConsigneeName"))
        ' The consignee leads the line address, so "Acme" with "1 High St, Leeds" gives "Acme, 1
        ' High St, Leeds".
        If Trim(rowAddress("ConsigneeName") & "") <> "" Then
            sAddress = rowAddress("ConsigneeName") & ", " & sAddress
        End If
        rowAddress("LineAddress") = sAddress
        rowAddress("HouseName") = txtHouseName.Text
    End Sub
#End Region

#Region "Settings"

    ''' <summary>
    ''' Shows only the six named columns with fixed widths and hides every other column. Three of
    ''' the six are bound to their data properties by name. Shared styling is applied last, and any
    ''' error is shown in a message box.
    ''' </summary>
    Private Sub SetNetworkGridStyle()
        Try
            Dim oColumn As DataGridViewColumn

            For Each oColumn In dgvDealerNetworks.Columns
                Select Case oColumn.Name
                    Case "IsApproved"
                        oColumn.DataPropertyName = "IsApproved"
                        oColumn.Width = 70
                    Case "NetworkID"
                        oColumn.Width = 125
                    Case "ConnectionTypeID"
                        oColumn.Width = 100
                    Case "AcceleratorID"
                        oColumn.Width = 125
                    Case "NetworkDealerCode"
                        oColumn.DataPropertyName = "NetworkDealerCode"
                        oColumn.Width = 105
                    Case "bNetDealer"
                        oColumn.DataPropertyName = "bNetDealer"
                        oColumn.Width = 50
                    Case Else
                        oColumn.Visible = False
                End Select
            Next

            dgvDealerNetworks.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            GridStyling(dgvDealerNetworks)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region
End Class
