' Option Compare Text makes every string comparison here case-insensitive, including the
' empty-text checks. The code copies what the user entered on the lead form into five DataSets:
' lead, contact, contact address, contact communication and opportunity. For each table it either
' reuses a row already there or makes one, then adds the row only if it is new. The other handlers
' tidy typed text. A TextChanged handler raises a per-field flag when its box is emptied, and the
' matching Leave handler title-cases the box while that flag and the formatting switches are on. A
' small helper strikes out or restores the address boxes.
Option Compare Text

Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Customer.IfrmLeads

Imports System.Data
Imports System.Windows.Forms
Imports System.Globalization


Partial Public Class frmLeads
    Inherits frmBase
#Region "Private Methods"
    ''' <summary>
    ''' Picks the rows to write in one of three ways. A null miLeadIDs or a zero first ID gives
    ''' fresh rows. Any other first ID reuses the first lead row, the contact matching miContactID,
    ''' and the first address and opportunity rows, making an address or opportunity only if none
    ''' exists. After picking, it writes control values into the rows and adds only rows still
    ''' detached or freshly made. The contact table is only touched through the row chosen here.
    ''' </summary>
    Public Sub BindDataWithDataSet()
        Try
            Dim mnewRow As DataRow
            Dim mnewAddress As DataRow
            Dim mnewComunication As DataRow
            Dim oAddress As DataRow
            Dim oOpportunity As DataRow
            Dim mMailingAddress As DataRow
            Dim mOpportunity As DataRow
            If Not miLeadIDs Is Nothing Then
                ' A zero first ID takes the same fresh-row path as a null array, except that the
                ' opportunity row is always new here, not reused.
                If miLeadIDs(0) = 0 Then
                    mnewRow = mdsLead.Tables(0).NewRow()
                    mnewAddress = mdsLeadContact.Tables(0).NewRow()
                    oAddress = mdsLeadContactAddress.Tables(0).NewRow()
                    mnewComunication = mdsLeadContactComunication.Tables(0).NewRow()
                    oOpportunity = mdsLeadOpportunity.Tables(0).NewRow()
                Else
                    ' If no contact row matches miContactID, a new detached contact row is made,
                    ' and it is added below.
                    For Each row As DataRow In mdsLeadContact.Tables(0).Rows
                        ' The loop stops at the first matching contact, so with duplicate
                        ' LeadContactID values only the earliest row is updated.
                        If row("LeadContactID") = miContactID Then
                            mnewAddress = row
                            Exit For
                        End If
                    Next
                    If mnewAddress Is Nothing Then
                        mnewAddress = mdsLeadContact.Tables(0).NewRow()
                    End If
                    ' The lead table must already hold a row at index 0. If it is empty, the
                    ' exception lands in the catch below and nothing else is written.
                    mnewRow = mdsLead.Tables(0).Rows(0)

                    ' mMailingAddress and mOpportunity only record whether a first row exists, and
                    ' the row itself is fetched again below.
                    If mdsLeadContactAddress.Tables(0).Rows.Count > 0 Then
                        mMailingAddress = mdsLeadContactAddress.Tables(0).Rows(0)
                    End If

                    If mdsLeadOpportunity.Tables(0).Rows.Count > 0 Then
                        mOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                    End If


                    If Not mOpportunity Is Nothing Then
                        oOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                    Else
                        ' A missing opportunity gets a temporary key from a counter that only
                        ' decreases. If miOpportunityID is 0, the first such row gets -1 and the
                        ' next gets -2, so keys never repeat within the counter.
                        oOpportunity = mdsLeadOpportunity.Tables(0).NewRow()
                        miOpportunityID = miOpportunityID - 1
                        oOpportunity("LeadOpportunityID") = miOpportunityID
                        mdsLeadOpportunity.Tables(0).Rows.Add(oOpportunity)
                    End If
                    If Not mMailingAddress Is Nothing Then
                        oAddress = mdsLeadContactAddress.Tables(0).Rows(0)
                    Else
                        ' A new address row is made only when mCurrentPostCode holds text.
                        ' Otherwise oAddress stays Nothing and every address field below is
                        ' skipped.
                        If mCurrentPostCode <> "" Then
                            oAddress = mdsLeadContactAddress.Tables(0).NewRow()
                            ' Uses the same decreasing-key scheme as the opportunity. With
                            ' miAddressIncrement at -3, the new row gets -4.
                            miAddressIncrement = miAddressIncrement - 1
                            oAddress("AddressID") = miAddressIncrement
                            mdsLeadContactAddress.Tables(0).Rows.Add(oAddress)
                        End If
                    End If
                End If
            Else
                mnewRow = mdsLead.Tables(0).NewRow()
                mnewAddress = mdsLeadContact.Tables(0).NewRow()
                oAddress = mdsLeadContactAddress.Tables(0).NewRow()
                mnewComunication = mdsLeadContactComunication.Tables(0).NewRow()
                If mdsLeadOpportunity.Tables(0).Rows.Count < 1 Then
                    oOpportunity = mdsLeadOpportunity.Tables(0).NewRow()
                Else
                    oOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                End If

            End If
            SetValuesToLeadCommunicationList()

            mnewRow("LeadReference") = Trim(lblLeadRef.Text)
            ' The combo position is stored as the ID, with position 0 meaning no mailing address.
            ' For example, index 2 stores 2 and index 0 stores DBNull.
            mnewRow("MailingAddressID") = IIf(cboAddressType.SelectedIndex = 0, System.DBNull.Value, cboAddressType.SelectedIndex)
            mnewRow("Note") = txtComment.Text
            mnewRow("LeadSourceID") = IIf(cmdLeadSource.SelectedValue = 0, System.DBNull.Value, cmdLeadSource.SelectedValue)
            mnewRow("ImportSourceID") = System.DBNull.Value

            ' Customer type value 2 draws company name, account manager and verified flag from the
            ' ...Cor controls. Every other value draws them from the plain controls.
            If cboCustomerType.SelectedValue = 2 Then

                mnewRow("Company") = Trim(txtCompanyCor.Text)
                mnewRow("OrganizationName") = Trim(txtCompanyCor.Text)
            Else
                mnewRow("Company") = Trim(txtCompany.Text)
                mnewRow("OrganizationName") = Trim(txtCompany.Text)
            End If
            mnewRow("CompanyRegNo") = Trim(txtCompanyRegNoCor.Text)
            mnewRow("CompanyVatNo") = Trim(txtVATNumberCor.Text)

            mnewRow("IndustryID") = cmbIndustry.SelectedValue

            mnewRow("WebSite") = txtWebSite.Text
            mnewRow("DemographicCategory") = txtDemographicCategory1.Text
            ' Empty text becomes 0, but text that CInt cannot convert throws. Any throw skips all
            ' later assignments, while fields already written to a reused row stay changed.
            mnewRow("PotentialConnections") = CInt(IIf(txtPotentialConnections.Text = "", 0, txtPotentialConnections.Text))

            If cboCustomerType.SelectedValue = 2 Then
                ' No selection stores 0 rather than DBNull, unlike the lead source and mailing
                ' address fields.
                mnewRow("AccountManagerID") = IIf(IsNothing(cmbCampaignManagerCorp.SelectedValue), 0, cmbCampaignManagerCorp.SelectedValue)
            Else
                mnewRow("AccountManagerID") = IIf(IsNothing(cmbCampaignManager.SelectedValue), 0, cmbCampaignManager.SelectedValue)
            End If

            ' An unchecked date picker means no date, so the column is set to DBNull instead of
            ' the picker's shown value.
            If dtpContractEndDate.Checked = True Then
                mnewRow("ContractEndDate") = dtpContractEndDate.Value
            Else
                mnewRow("ContractEndDate") = System.DBNull.Value
            End If
            mnewRow("bSuspectedDuplicate") = 0
            mnewRow("BDecisionMaker") = IIf(chkDecisionMakerIdentified.Checked = True, 1, 0)

            ' The date is stored as text, not as a date. The month part of the "dd/MMM/yyyy"
            ' pattern is abbreviated in the current culture.
            mnewRow("DateRegistered") = dtpRegisteredDate.Value.ToString("dd/MMM/yyyy")

            If cboCustomerType.SelectedValue = 2 Then

                mnewRow("bVerified") = IIf(ChkVerifiedCorp.Checked = True, 1, 0)
            Else

                mnewRow("bVerified") = IIf(CheckBox1.Checked = True, 1, 0)
            End If
            mnewRow("bSendTo3rdParty") = IIf(chkForwardInformationToThirdParties.Checked = True, 1, 0)
            mnewRow("bMarketingAllowed") = IIf(chkMarketingAllowed.Checked = True, 1, 0)
            ' Trimmed empty text counts as 0. Other text is parsed with the current culture's
            ' number format, and a failure goes to the catch.
            mnewRow("Budget") = Convert.ToDouble(IIf(Trim(txtBudgest.Text) = "", 0, Trim(txtBudgest.Text)))
            If Not cboCustomerType.SelectedValue Is Nothing Then
                mnewRow("CustomerTypeID") = cboCustomerType.SelectedValue
            End If
            mnewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            mnewRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            mnewRow("MaritalStatusID") = cmbMaritalStatus.SelectedValue
            mnewRow("EmploymentStatusID") = cmbEmploymentStatus.SelectedValue
            mnewRow("EmploymentTypeID") = cmbEmploymentType.SelectedValue
            mnewRow("ResedentialStatusID") = cmbResidentialStatus.SelectedValue
            ' A reused lead row already belongs to the table, so only a freshly made row is added.
            If Not miLeadIDs Is Nothing Then
                If miLeadIDs(0) = 0 Then
                    mdsLead.Tables(0).Rows.Add(mnewRow)
                End If
            Else
                mdsLead.Tables(0).Rows.Add(mnewRow)
            End If

            ' Contact and address rows both get the fixed object type 30.
            mnewAddress("ObjectTypeID") = 30
            ' The display name uses untrimmed text joined by one space. First name "Ann" with an
            ' empty last name gives "Ann " with a trailing space.
            mnewAddress("DisplayName") = txtFirstName.Text & " " & txtLastName.Text
            mnewAddress("TitleID") = IIf(cboTitle.SelectedValue Is Nothing, 0, cboTitle.SelectedValue)
            mnewAddress("FirstName") = Trim(txtFirstName.Text)
            mnewAddress("MiddleName") = Trim(txtMiddleName.Text)
            mnewAddress("LastName") = Trim(txtLastName.Text)
            mnewAddress("JobTitle") = Trim(txtJobTitle.Text)
            mnewAddress("bPrimaryContact") = 1

            If dtpDOB.Checked = True Then
                mnewAddress("Birthday") = dtpDOB.Value.ToString("dd/MMM/yyyy")
            Else
                mnewAddress("Birthday") = System.DBNull.Value
            End If

            ' The list position is stored, so no selection stores -1.
            mnewAddress("Sex") = cboSex.SelectedIndex
            mnewAddress("bMarketingByPost") = IIf(chkMarketingByPost.Checked = True, 1, 0)
            mnewAddress("bMarketingByEmail") = IIf(chkMarketingByEmail.Checked = True, 1, 0)
            mnewAddress("bMarketingByText") = IIf(chkMarketingByText.Checked = True, 1, 0)
            mnewAddress("bMarketingByPhone") = IIf(chkMarketingByPhone.Checked = True, 1, 0)

            mnewAddress("bMarketingByFax") = IIf(chkMarketingByFax.Checked = True, 1, 0)
            mnewAddress("InsertedEmployeeID") = cSession.LogedInEmployeeID
            mnewAddress("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            mnewAddress("ContactCategoryID") = IIf(IsNothing(cboContactCategory.SelectedValue), 0, cboContactCategory.SelectedValue)

            ' Whether a contact row is new is decided by its row state, not by the lead IDs.
            If mnewAddress.RowState = DataRowState.Detached Then
                mdsLeadContact.Tables(0).Rows.Add(mnewAddress)
            End If

            ' oAddress is Nothing only on the reuse path when there is no address row and no
            ' current post code.
            If Not oAddress Is Nothing Then
                oAddress("ObjectTypeID") = 30
                ' This uses the same index-to-ID rule as MailingAddressID, so position 0 stores
                ' DBNull.
                oAddress("AddressTypeID") = IIf(cboAddressType.SelectedIndex = 0, System.DBNull.Value, cboAddressType.SelectedIndex)
                oAddress("HouseName") = txtHouseName.Text
                oAddress("AddressLine1") = txtAddressLine1.Text
                oAddress("AddressLine2") = txtAddressLine2.Text
                oAddress("AddressLine3") = txtAddressLine3.Text
                oAddress("AddressLine4") = txtAddressLine4.Text
                oAddress("AddressLine5") = txtAddressLine5.Text
                oAddress("City") = txtCity.Text
                oAddress("State") = txtState.Text
                oAddress("PostCode") = txtPostCode.Text
                oAddress("CountryID") = cboCountry.SelectedValue

                oAddress("bDefault") = 1
                oAddress("InsertedEmployeeID") = cSession.LogedInEmployeeID
                oAddress("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If
            oOpportunity("NetworkID") = IIf(IsNothing(cbNetwork.SelectedValue), 0, cbNetwork.SelectedValue)
            If dtpRenewalDate.Checked = True Then
                oOpportunity("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
            Else
                oOpportunity("RenewalDate") = System.DBNull.Value
            End If
            If Trim(txtMonthlyExpenditure.Text) = "" Then
                oOpportunity("Monthlyexpenditure") = 0
            Else
                oOpportunity("Monthlyexpenditure") = Convert.ToDouble(Trim(txtMonthlyExpenditure.Text))
            End If

            oOpportunity("Tariff") = txtTarif.Text
            oOpportunity("Handset") = txtHandset.Text
            oOpportunity("CreatedEmployeeID") = cSession.LogedInEmployeeID
            oOpportunity("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' On the reuse path the opportunity row is already in the table, so it is added only
            ' on the zero-ID path. With a null array, a fresh row was made only when the table was
            ' empty, and that same test decides the add here.
            If Not miLeadIDs Is Nothing Then
                If miLeadIDs(0) = 0 Then
                    mdsLeadOpportunity.Tables(0).Rows.Add(oOpportunity)
                End If
            Else
                If mdsLeadOpportunity.Tables(0).Rows.Count < 1 Then
                    mdsLeadOpportunity.Tables(0).Rows.Add(oOpportunity)
                End If
            End If

            ' New address rows from the reuse path were added when made. A fresh detached row is
            ' added only when miContactID is 0, and otherwise it is left out of the table.
            If miContactID = 0 AndAlso Not oAddress Is Nothing AndAlso oAddress.RowState = DataRowState.Detached Then
                mdsLeadContactAddress.Tables(0).Rows.Add(oAddress)
            End If

        Catch ex As Exception
            ' Any failure above only shows its message. Rows already added or changed before the
            ' failure stay in the DataSets.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one font and gives it to all nine address boxes, so they always share the same style
    ''' afterwards.
    ''' </summary>
    Private Sub SetAddressStrikeOut(ByVal strike As Boolean)
        Dim myfont As Font
        If strike = True Then
            ' The font family and size are taken from txtAddressLine1. The style is set outright,
            ' so bold or italic on that font is not carried over.
            myfont = New Font(txtAddressLine1.Font.FontFamily, txtAddressLine1.Font.Size, FontStyle.Strikeout)
        Else
            myfont = New Font(txtAddressLine1.Font.FontFamily, txtAddressLine1.Font.Size, FontStyle.Regular)
        End If


        txtHouseName.Font = myfont
        txtAddressLine1.Font = myfont
        txtAddressLine2.Font = myfont
        txtAddressLine3.Font = myfont
        txtAddressLine4.Font = myfont
        txtAddressLine5.Font = myfont
        txtCity.Font = myfont
        txtState.Font = myfont
        txtPostCode.Font = myfont
    End Sub
#End Region


    ''' <summary>
    ''' Upper-cases the post code with the current culture's casing rules each time focus leaves the
    ''' box.
    ''' </summary>
    Private Sub txtPostCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostCode.Leave
        Try
            txtPostCode.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToUpper(txtPostCode.Text)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#Region "Format text"
    ''' <summary>
    ''' Title-cases the box only when three things hold: customer formatting is on, this field's
    ''' validation switch is on, and the box was emptied since the last formatting. If "john smith"
    ''' is typed after clearing, it becomes "John Smith" and the flag drops. A later edit to "John
    ''' smithe" keeps its case until the box is cleared again.
    ''' </summary>
    Private Sub txtAddressLine1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine1.Leave
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine1Validation = True Then
                    If bAddressline1FeildIsEmpty = True Then
                        txtAddressLine1.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine1.Text)
                        ' Together with the next test, this leaves the flag equal to "box is
                        ' empty", so an empty box stays eligible for formatting on the next Leave.
                        bAddressline1FeildIsEmpty = True
                        If txtAddressLine1.Text.Length > 0 Then
                            bAddressline1FeildIsEmpty = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only emptying the box raises the flag. Typing never lowers it, and only the Leave handler
    ''' does.
    ''' </summary>
    Private Sub txtAddressLine1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine1.TextChanged
        Try
            If txtAddressLine1.Text.Length <= 0 Then
                bAddressline1FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine2.TextChanged
        Try
            If txtAddressLine2.Text.Length <= 0 Then
                bAddressline2FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine3.TextChanged
        Try
            If txtAddressLine3.Text.Length <= 0 Then
                bAddressline3FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine4.TextChanged
        Try
            If txtAddressLine4.Text.Length <= 0 Then
                bAddressline4FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine5.TextChanged
        Try
            If txtAddressLine5.Text.Length <= 0 Then
                bAddressline5FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The flag is raised when the box becomes empty, and nothing here sets it back to False.
    ''' </summary>
    Private Sub txtCity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged
        Try
            If txtCity.Text.Length <= 0 Then
                bCityFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtState_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.TextChanged
        Try
            If txtState.Text.Length <= 0 Then
                bStateFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' This handler is also wired to txtFirstNameCor, and checks the box whose text changed.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged, txtFirstNameCor.TextChanged
        Try
            If CType(sender, TextBox).Text.Length <= 0 Then
                bFirstNameFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtMiddleName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiddleName.TextChanged
        Try
            If txtMiddleName.Text.Length <= 0 Then
                bMiddleNameFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' One flag serves txtLastName, txtLastNameCor and txtJobTitleCor. Emptying any of these three
    ''' boxes makes all of them eligible for title-casing on Leave.
    ''' </summary>
    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged, txtLastNameCor.TextChanged, txtJobTitleCor.TextChanged
        Try
            If CType(sender, TextBox).Text.Length <= 0 Then
                bLastNameFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Format Text"
    ''' <summary>
    ''' bFirstNameFeildIsEmpty is shared with txtFirstNameCor. After either box is formatted with
    ''' text present, the flag drops and neither box is title-cased again until one of them is
    ''' emptied.
    ''' </summary>
    Private Sub txtFirstName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.Leave, txtFirstNameCor.Leave

        Try
            If mbCustomerFormatting = True Then
                If bFirstNameValidation = True Then
                    ' Setting Text below raises TextChanged. Because the text is the same length,
                    ' it leaves the flag as it is unless the box is empty.
                    If bFirstNameFeildIsEmpty = True Then
                        Dim box As TextBox = CType(sender, TextBox)
                        box.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(box.Text)
                        bFirstNameFeildIsEmpty = True
                        If box.Text.Length > 0 Then
                            bFirstNameFeildIsEmpty = False
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtMiddleName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiddleName.Leave

        Try
            If mbCustomerFormatting = True Then
                If bMiddleNameValidation = True Then
                    If bMiddleNameFeildIsEmpty = True Then
                        txtMiddleName.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtMiddleName.Text)
                        bMiddleNameFeildIsEmpty = True
                        If txtMiddleName.Text.Length > 0 Then
                            bMiddleNameFeildIsEmpty = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' All three boxes share blastNameValidation and bLastNameFeildIsEmpty. If txtLastName is
    ''' emptied and txtJobTitleCor is then left with text, the job title is title-cased and the flag
    ''' drops, so txtLastName is not cased on its next Leave.
    ''' </summary>
    Private Sub txtLastName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.Leave, txtLastNameCor.Leave, txtJobTitleCor.Leave

        Try
            If mbCustomerFormatting = True Then
                If blastNameValidation = True Then
                    If bLastNameFeildIsEmpty = True Then
                        Dim box As TextBox = CType(sender, TextBox)
                        box.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(box.Text)
                        bLastNameFeildIsEmpty = True
                        If box.Text.Length > 0 Then
                            bLastNameFeildIsEmpty = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine2.Leave

        Try
            If mbCustomerFormatting = True Then
                If bAddressLine2Validation = True Then
                    If bAddressline2FeildIsEmpty = True Then
                        txtAddressLine2.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine2.Text)
                        bAddressline2FeildIsEmpty = True
                        If txtAddressLine2.Text.Length > 0 Then
                            bAddressline2FeildIsEmpty = False
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine3.Leave

        Try
            If mbCustomerFormatting = True Then
                If bAddressLine3Validation = True Then

                    If bAddressline3FeildIsEmpty = True Then
                        txtAddressLine3.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine3.Text)
                        bAddressline3FeildIsEmpty = True
                        If txtAddressLine3.Text.Length > 0 Then
                            bAddressline3FeildIsEmpty = False
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressLine4.Leave

        Try
            If mbCustomerFormatting = True Then
                If bAddressLine4Validation = True Then
                    If bAddressline4FeildIsEmpty = True Then
                        txtAddressLine4.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine4.Text)
                        bAddressline4FeildIsEmpty = True
                        If txtAddressLine4.Text.Length > 0 Then
                            bAddressline4FeildIsEmpty = False
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

End Class
