' Backs the dealer maintenance form. InputValidation checks the form's fields and the
' contact-communication and dealer-network tables, and IsValidUserName and IsValidBankInfo check
' the user name and the bank details against the web service. GetCompanyInfo loads the company's
' postcode and bank automation settings into fields, and setBankDetails later uses the bank
' service address read there. setBankDetails records the sort code and account number it filled
' in, and inputChanges_inBankAcc compares the text boxes against those values to decide whether
' the bank lookup is still valid. Option Compare Text makes every "=" and Select Case string
' comparison here case-insensitive.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports System.Text.RegularExpressions
Imports Calritro.View.Common.wsUtilityAPI

Partial Public Class frmDealer
    Inherits callarel.frmBase

#Region "Class Variables"

#End Region


#Region "Public Function Declaration"

    ''' <summary>
    ''' Checks every rule in turn rather than stopping at the first failure, so MissingInfoList
    ''' collects one line per problem. It is reset on entry, and the result is True only if no rule
    ''' failed.
    ''' </summary>
    Private Function InputValidation(ByRef MissingInfoList As String) As Boolean
        Dim objcontact As DataRow
        Dim objDealerNetwork As DataRow
        Dim iContctInfoType As Integer
        Dim IsValidationOK = True
        MissingInfoList = ""

        If Trim(txtReference.Text) = "" Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & LCase(Trim(lblReference.Text)) & "."
        End If
        If Trim(txtAlternateRef.Text) = "" Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("Alternative Dealer Reference.", "")
        End If
        If Trim(txtOrganisationName.Text) = "" Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("Name.", "")
        End If
        ' An account manager is required only when the dealer is marked approved. An unapproved
        ' dealer may keep the 0 (none) selection.
        If cmbAccountManager.SelectedValue = 0 AndAlso chkApproved.Checked Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("Please select an Account Manager.", "")
        End If
        If (txtFirstName.Text = "") Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("First name.", "")
        End If
        If (txtLastName.Text = "") Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("Last name.", "")
        End If
        ' bPostcodeNotMandatory is a class field and is updated only when the selected country is
        ' found in mdtCountry. Otherwise it keeps whatever value it held from an earlier call, and
        ' a DBNull flag counts as mandatory.
        If Not mdtCountry Is Nothing AndAlso mdtCountry.Select("CountryID = " & cmbCountry.SelectedValue).Length > 0 Then
            bPostcodeNotMandatory = IIf(IsDBNull(mdtCountry.Select("CountryID = " & cmbCountry.SelectedValue)(0).Item("bPostcodeNotMandatory")), False, mdtCountry.Select("CountryID = " & cmbCountry.SelectedValue)(0).Item("bPostcodeNotMandatory"))
        End If
        ' Uses And rather than AndAlso, so both sides are evaluated. The result is the same,
        ' because neither side has side effects.
        If Trim(txtPostCode.Text) = "" And Not bPostcodeNotMandatory Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("Post Code.", "")
        End If
        If Trim(txtAddressLine4.Text) = "" Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("Address.", "")
        End If
        ' At least one of the two price-type radio buttons must be chosen.
        If Not (rdoSpecialDealer.Checked Or RdoNormalDealer.Checked) Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("price type", "") & "."
        End If
        If txtCity.Text = "" Then
            IsValidationOK = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter " & mCommon.TranslateText("dealer's city.", "")
        End If
        If cmbSelfBillPolicy.SelectedValue = 0 AndAlso chkApproved.Checked Then
            IsValidationOK = False
            ' Switches to the second tab only when the self-bill policy is the first problem
            ' found, that is, when no earlier rule has added a message yet.
            If MissingInfoList = "" Then tcCustomer.SelectedTab = tcCustomer.TabPages(1)
            MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("Please select self bill policy.", "")
        End If

        ' Rows marked Deleted are skipped, because reading their column values throws. Exit For
        ' stops at the first incomplete row, so the message appears only once however many rows
        ' are incomplete.
        If mdsContactComunication.Tables(0).Rows.Count > 0 Then
            For Each objcontact In mdsContactComunication.Tables(0).Rows
                If objcontact.RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(objcontact("CommunicationTypeID")) Then
                        iContctInfoType = objcontact("CommunicationTypeID")
                        If IsNothing(objcontact("CommunicationData")) Or IsDBNull(objcontact("CommunicationData")) Then
                            IsValidationOK = False
                            MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("Incomplete communication data.", "")
                            Exit For
                        End If
                    Else
                        IsValidationOK = False
                        MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("Incomplete communication data.", "")
                        Exit For
                    End If
                End If
            Next
        End If

        ' Each non-deleted network row needs all four of NetworkID, AcceleratorID,
        ' ConnectionTypeID and NetworkDealerCode. As with the communication rows, the loop stops
        ' after the first bad row.
        If mdsDealerNerwork.Tables(0).Rows.Count > 0 Then
            For Each objDealerNetwork In mdsDealerNerwork.Tables(0).Rows
                If objDealerNetwork.RowState <> DataRowState.Deleted Then

                    If IsNothing(objDealerNetwork("NetworkID")) Or IsDBNull(objDealerNetwork("NetworkID")) _
                    Or IsNothing(objDealerNetwork("AcceleratorID")) Or IsDBNull(objDealerNetwork("AcceleratorID")) _
                    Or IsNothing(objDealerNetwork("ConnectionTypeID")) Or IsDBNull(objDealerNetwork("ConnectionTypeID")) _
                    Or IsNothing(objDealerNetwork("NetworkDealerCode")) Or IsDBNull(objDealerNetwork("NetworkDealerCode")) Then
                        IsValidationOK = False
                        MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("Incomplete dealer network data.", "")
                        Exit For
                    End If
                End If
            Next
        End If
        ' The duplicate-network check runs only when every earlier rule passed, so a duplicate
        ' message never appears alongside other missing-field messages.
        If IsValidationOK Then
            If ValidateDealerNetWorkGrid() = False Then
                IsValidationOK = False
                MissingInfoList = MissingInfoList & vbNewLine & mCommon.TranslateText("You cannot have duplicated networks and connection types on dealer networks.", "")
            End If
        End If

        ' Each message was prefixed with vbNewLine, so the list starts with a line break. The loop
        ' drops two characters (CR LF) at a time. For example, vbNewLine & "Please enter Name."
        ' becomes "Please enter Name.".
        While Mid(MissingInfoList, 1, Len(vbNewLine)) = vbNewLine
            MissingInfoList = Mid(MissingInfoList, 3, Len(MissingInfoList))
        End While

        InputValidation = IsValidationOK
    End Function

    ''' <summary>
    ''' An empty user name is accepted, because the field is optional here. Any row returned by the
    ''' service is treated as a clash, and a service error also fails the check after the message is
    ''' shown.
    ''' </summary>
    Private Function IsValidUserName() As Boolean
        Dim objDealerData As DataSet
        Try
            If txtUserName.Text.Trim = "" Then Return True
            objDealerData = oWS.ListDealerUserNameExists(miDealerID, txtUserName.Text.Trim, cSession.DealerCode)
            If Not objDealerData Is Nothing AndAlso objDealerData.Tables.Count > 0 AndAlso objDealerData.Tables(0).Rows.Count > 0 Then
                mCommon.MsgBox("User name exists. Use a different name!", MsgBoxStyle.Information, "salestar connect")
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when both bank fields are blank, when the service finds no existing use of the
    ''' details, or when an existing use belongs to this dealer. Otherwise the current user must
    ''' pass a rights check.
    ''' </summary>
    Private Function IsValidBankInfo() As Boolean

        Try
            Dim dsBanks As DataSet
            Dim drBanks As DataRow()
            If (txtBankSortCode.Text.Trim = "" And txtBankAccountNumber.Text.Trim = "") Then Return True

            dsBanks = oWS.ExistingBankDetailsFor(txtBankSortCode.Text, txtBankAccountNumber.Text, cSession.DealerCode)
            If dsBanks.Tables(0) Is Nothing Then
                mCommon.MsgBox("Bank detail table is not available.", MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf dsBanks.Tables(0).Rows.Count = 0 Then
                Return True
            End If
            ' A match on miDealerID means the sort code and account number are already this
            ' dealer's own. GetUpperBound(0) >= 0 means at least one row matched, so no rights
            ' check is needed.
            drBanks = dsBanks.Tables(0).Select("CustomerID =" & miDealerID)
            If drBanks.GetUpperBound(0) >= 0 Then
                Return True
            End If
            ' miValidatedUser defaults to the logged-in employee. If the rights check records a
            ' separate validating employee (ValidatedEmployeeID > 0), that employee replaces the
            ' default.
            If miValidatedUser = 0 Then miValidatedUser = cSession.LogedInEmployeeID
            If frmUserRightsValidate.VerifyUserRight(mCommon.Enums.Screens.Bank_Info, 2, cSession.LogedInEmployeeID, True) Then
                If cSession.ValidatedEmployeeID > 0 Then miValidatedUser = cSession.ValidatedEmployeeID
                Return True
            Else
                mCommon.MsgBox("You don't have rights to enter used bank sort code and account number for other customer." & vbNewLine & "Please enter valid sort code and account number.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares the trimmed bank fields with the values saved by the last successful setBankDetails
    ''' lookup, ignoring case. Any difference clears boolValidateBank. Going back to the saved
    ''' values resets mboolInputchanges but does not set boolValidateBank to True again.
    ''' </summary>
    Private Sub inputChanges_inBankAcc()
        If Not mstrInibankSortcode = txtBankSortCode.Text.Trim Or Not mstrInibankAccNumber = txtBankAccountNumber.Text.Trim Then
            mboolInputchanges = True
            boolValidateBank = False
        Else
            mboolInputchanges = False
        End If
    End Sub
#End Region

#Region " Private Function Declaration "

    ''' <summary>
    ''' Reads the company settings from the first row of tblCompany. If the table is missing or
    ''' empty, only the bank and postcode automation flags are turned off, and the international
    ''' flag and the service strings keep their previous values.
    ''' </summary>
    Private Sub GetCompanyInfo()
        Try
            Dim objDRCompany As DataRow
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            ElseIf cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            objDRCompany = cSession.CompanyData.Tables("tblCompany").Rows(0)
            With objDRCompany
                ' A DBNull flag becomes 0, which converts to False in the Boolean fields.
                mbUseBankInfoAutomation = IIf(IsDBNull(.Item("UseBankInfoAutomation")), 0, .Item("UseBankInfoAutomation"))
                mbUsePostCodeAutomation = IIf(IsDBNull(.Item("UsePostCodeAutomation")), 0, .Item("UsePostCodeAutomation"))
                mbUsePostCodeInternationalAutomation = IIf(IsDBNull(.Item("UsePostCodeInternationalAutomation")), 0, .Item("UsePostCodeInternationalAutomation"))
                ' The & "" idiom gives a string even when a column holds no value, so missing
                ' settings become empty strings.
                msPostCodeServiceAddress = .Item("PostCodeServiceAddress") & ""
                msPostCodeSystemIdentifier = .Item("PostCodeSystemIdentifier") & ""
                msPostCodeAccountCode = .Item("PostCodeAccountCode") & ""
                msPostCodeLicenceNumber = .Item("PostCodeLicenceNumber") & ""
                msPostCodeInternationalServiceAddress = .Item("PostCodeInternationalServiceAddress") & ""
                msPostCodeInternationalSystemIdentifier = .Item("PostCodeInternationalSystemIdentifier") & ""
                msPostCodeInternationalAccountCode = .Item("PostCodeInternationalAccountCode") & ""
                msPostCodeInternationalLicenceNumber = .Item("PostCodeInternationalLicenceNumber") & ""
                msBankServiceAddress = .Item("BankInfoServiceAddress") & ""
                msBankSystemIdentifier = .Item("BankInfoSystemIdentifier") & ""
                msBankAccountCode = .Item("BankInfoAccountCode") & ""
                msBankLicenceNumber = .Item("BankInfoLicenceNumber") & ""
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the sort code and account number on the integration service and fills the bank
    ''' fields from the first row it returns. It needs the bank service address loaded by
    ''' GetCompanyInfo.
    ''' </summary>
    Private Sub setBankDetails()
        Dim oWSBank As wsi.wsIntegration
        Dim dsBank As DataSet
        Dim dr As DataRow
        Try
            If msBankServiceAddress & "" = "" Then
                mCommon.MsgBox("Bank service URL is missing.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            oWSBank = New wsi.wsIntegration
            oWSBank.Url = Regex.Replace(Calritro.View.Common.cSession.ServerPath, "wsMain", "wsIntegration", RegexOptions.IgnoreCase)
            dsBank = oWSBank.FindBankDetail(txtBankSortCode.Text, txtBankAccountNumber.Text, msBankServiceAddress, msBankAccountCode, msBankLicenceNumber)
            If dsBank.Tables("tblBank") Is Nothing Then
                mCommon.MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dsBank.Tables("tblBank").Rows.Count = 0 Then
                ' An empty tblBank is reported as "no records" unless tblError has at least one
                ' row. In that case the message from the first error row is shown instead.
                If dsBank.Tables("tblError") Is Nothing Then
                    mCommon.MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf dsBank.Tables("tblError").Rows.Count = 0 Then
                    mCommon.MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                mCommon.MsgBox(dsBank.Tables("tblError").Rows(0).Item("Error").ToString, MsgBoxStyle.Information, "salestar connect")
            Else
                dr = dsBank.Tables("tblBank").Rows(0)
                txtBankSortCode.Text = dr.Item("SortCode") & ""
                txtBankAccountNumber.Text = dr.Item("AccountNumber") & ""
                txtBankName.Text = dr.Item("Name") & ""
                txtBranchName.Text = dr.Item("Branch") & ""
                txtBankPhoneNumber.Text = dr.Item("Phone") & ""
                txtBankPostCode.Text = dr.Item("PostCode") & ""
                txtBankAddress1.Text = dr.Item("Address1") & ""
                txtBankAddress2.Text = dr.Item("Address2") & ""
                txtBankAddress3.Text = dr.Item("Address3") & ""
                txtBankAddress4.Text = dr.Item("Address4") & ""
                txtBankCity.Text = dr.Item("Town") & ""
                txtBankState.Text = dr.Item("County") & ""
                ' Marks the lookup as valid and records the filled-in values as the baseline that
                ' inputChanges_inBankAcc compares against.
                boolValidateBank = True
                mstrInibankSortcode = txtBankSortCode.Text.Trim
                mstrInibankAccNumber = txtBankAccountNumber.Text.Trim
            End If
        Catch ex As Exception
            ' Any failure during the lookup leaves the bank details unvalidated.
            boolValidateBank = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region " Stock Related Function Declare Start "

    Private Sub ListPremisesType()
        Try
            ' Fills cboPremisesType with the dealer premises-type reference data from
            ' lookupDataList, with a "<< None >>" entry added.
            mCommon.GetReferenceDataList(lookupDataList, Enums.ReferenceDataCategory.dealer_premises_type, "<< None >>", cboPremisesType, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Only the address, premises-type and status columns stay visible, and all of them are
    ''' read-only. Any other column, including ones added later, is hidden unless it gets its own
    ''' Case. Because of Option Compare Text, the names match regardless of case.
    ''' </summary>
    Private Sub SetAddressGridStyles()
        Try

            dgvAddress.AllowUserToAddRows = False
            dgvAddress.AllowUserToResizeColumns = False
            dgvAddress.MultiSelect = False
            dgvAddress.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            mCommon.GridStyling(dgvAddress)
            For Each coldgv As DataGridViewColumn In dgvAddress.Columns
                Select Case coldgv.Name
                    Case "LineAddress"
                        coldgv.Width = 400
                        coldgv.HeaderText = "Address"
                        coldgv.ReadOnly = True

                    Case "Name"
                        coldgv.Width = 100
                        coldgv.HeaderText = "Premises Type"
                        coldgv.ReadOnly = True

                    Case "status"
                        coldgv.Width = 100
                        coldgv.HeaderText = "Status"
                        coldgv.ReadOnly = True

                    Case Else
                        coldgv.Visible = False
                End Select

            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Replaces mdsDisplayContact with a new, empty DataSet that holds one table of seven columns.
    ''' Columns added by name alone are typed as String.
    ''' </summary>
    Private Sub FormatDisplayContact()
        Try
            mdsDisplayContact = New DataSet
            Dim dtData As New DataTable
            mdsDisplayContact.Tables.Add(dtData)
            mdsDisplayContact.Tables(0).Columns.Add("ContactID")
            mdsDisplayContact.Tables(0).Columns.Add("Title")
            mdsDisplayContact.Tables(0).Columns.Add("Name")
            mdsDisplayContact.Tables(0).Columns.Add("JobTitle")
            mdsDisplayContact.Tables(0).Columns.Add("MobileNumber")
            mdsDisplayContact.Tables(0).Columns.Add("Email")
            mdsDisplayContact.Tables(0).Columns.Add("Comments")

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
