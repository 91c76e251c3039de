' Fills the lead screen's data rows (lead, contact, address, communication and opportunity) from
' its controls and sends only their pending changes to the web service in one LeadSave call. It
' then records the returned lead id and reference, shows the suspected-duplicate result and
' reloads the lead. Whether rows are created or edited in place depends on miLeadIDs and
' miContactID. A lead counts as new when miLeadIDs is Nothing or its first entry is 0. Option
' Compare Text makes the file's string comparisons, such as mCurrentPostCode <> "",
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports System.Web
Imports Calritro.View.UserControls
Imports System.ServiceProcess
Imports Microsoft.VisualBasic.FileIO
Partial Public Class frmLeads
    Inherits frmBase
#Region "Public Methods"
    ''' <summary>
    ''' Chooses the target rows first, copies control values into them, attaches new rows to their
    ''' tables, then saves. Results come back through dsOutput, and any exception is passed to the
    ''' caller.
    ''' </summary>
    Public Function SaveData(ByRef dsOutput As DataSet) As Boolean
        Try
            Dim dr As DataRow
            Dim drContact As DataRow
            Dim drContactAddress As DataRow
            Dim drOpportunity As DataRow
            Dim drContactOpportunity As DataRow
            Dim drAddress As DataRow
            Dim drComunication As DataRow
            ' Customer type 2 reads the "Cor" corporate controls and any other type reads the
            ' individual ones. A marketing channel is unticked when its phone, email or fax box is
            ' empty, so the contact's marketing flags written later never claim that channel
            ' without a detail to use.
            If cboCustomerType.SelectedValue = 2 Then
                If String.IsNullOrEmpty(txtComunicationType7Cor.Text) Then
                    chkMarketingByPhone.Checked = False
                End If
                If String.IsNullOrEmpty(txtComunicationType9Cor.Text) Then
                    chkMarketingByEmail.Checked = False
                End If
                If String.IsNullOrEmpty(txtFaxCor.Text) Then
                    chkMarketingByFax.Checked = False
                End If
            Else
                If String.IsNullOrEmpty(txtComunicationType1.Text) Then
                    chkMarketingByPhone.Checked = False
                End If
                If String.IsNullOrEmpty(txtComunicationType3.Text) Then
                    chkMarketingByEmail.Checked = False
                End If
                If String.IsNullOrEmpty(txtFax.Text) Then
                    chkMarketingByFax.Checked = False
                End If
            End If
            ' There are three cases. If miLeadIDs is Nothing, or its first id is 0, fresh rows are
            ' built. Otherwise the rows already loaded for the lead are edited.
            If Not miLeadIDs Is Nothing Then
                If miLeadIDs(0) = 0 Then
                    dr = mdsLead.Tables(0).NewRow
                    drContact = mdsLeadContact.Tables(0).NewRow
                    drAddress = mdsLeadContactAddress.Tables(0).NewRow
                    drComunication = mdsLeadContactComunication.Tables(0).NewRow
                    drOpportunity = mdsLeadOpportunity.Tables(0).NewRow
                Else
                    ' The communication and contact sets are rebuilt from the tables held in
                    ' mdsLead, so edits start from the loaded lead rather than from earlier
                    ' contents of these fields.
                    mdsLeadContactComunication = New DataSet
                    mdsLeadContactComunication.Merge(mdsLead.Tables("tblLeadContactCommunication"))

                    mdsLeadContact = New DataSet
                    mdsLeadContact.Merge(mdsLead.Tables("tblLeadContact"))

                    ' Uses the loaded contact whose LeadContactID equals miContactID and stops at
                    ' the first match.
                    For Each drIndiContact As DataRow In mdsLeadContact.Tables(0).Rows
                        If drIndiContact("LeadContactID") = miContactID Then
                            drContact = drIndiContact
                            Exit For
                        End If
                    Next
                    ' The lead being edited is always the first row of mdsLead's first table.
                    dr = mdsLead.Tables(0).Rows(0)

                    If mdsLeadContactAddress.Tables(0).Rows.Count > 0 Then
                        drContactAddress = mdsLeadContactAddress.Tables(0).Rows(0)
                    End If

                    If mdsLeadOpportunity.Tables(0).Rows.Count > 0 Then
                        drContactOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                    End If

                    ' drContactOpportunity only signals that an opportunity row exists. Without
                    ' one, a new row gets a temporary id one below the last, so miOpportunityID 0
                    ' gives -1 and the next call gives -2. Each added row therefore has a distinct
                    ' id.
                    If Not drContactOpportunity Is Nothing Then
                        drOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                    Else
                        drOpportunity = mdsLeadOpportunity.Tables(0).NewRow
                        miOpportunityID = miOpportunityID - 1
                        drOpportunity("LeadOpportunityID") = miOpportunityID
                        mdsLeadOpportunity.Tables(0).Rows.Add(drOpportunity)
                    End If

                    If Not drContactAddress Is Nothing Then
                        drAddress = mdsLeadContactAddress.Tables(0).Rows(0)
                    Else
                        ' An address row is only added for an existing lead when a postcode is
                        ' current. Otherwise a detached row takes the values and is not saved.
                        If mCurrentPostCode <> "" Then
                            ' Uses the same counting-down scheme as the opportunity, with
                            ' miAddressIncrement: -1, then -2, and so on.
                            drAddress = mdsLeadContactAddress.Tables(0).NewRow
                            miAddressIncrement = miAddressIncrement - 1
                            drAddress("AddressID") = miAddressIncrement
                            mdsLeadContactAddress.Tables(0).Rows.Add(drAddress)
                        Else
                            drAddress = mdsLeadContactAddress.Tables(0).NewRow
                        End If
                    End If
                End If

            Else
                ' With no lead ids at all, lead, contact, address and communication rows are all
                ' new. An opportunity row already present in the table is reused instead of
                ' creating a second one.
                dr = mdsLead.Tables(0).NewRow
                drContact = mdsLeadContact.Tables(0).NewRow
                drAddress = mdsLeadContactAddress.Tables(0).NewRow
                drComunication = mdsLeadContactComunication.Tables(0).NewRow
                If mdsLeadOpportunity.Tables(0).Rows.Count < 1 Then
                    drOpportunity = mdsLeadOpportunity.Tables(0).NewRow
                Else
                    drOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                End If
            End If
            SetValuesToLeadCommunicationList()

            dr("LeadReference") = Trim(lblLeadRef.Text)

            ' Stores the address-type combo's index itself, so index 2 is saved as 2. Index 0
            ' means no choice and becomes DBNull. The same rule applies to AddressTypeID below.
            dr("MailingAddressID") = IIf(cboAddressType.SelectedIndex = 0, DBNull.Value, cboAddressType.SelectedIndex)


            dr("Note") = txtComment.Text

            ' A lead source value of 0 means nothing chosen and is stored as DBNull.
            dr("LeadSourceID") = IIf(cmdLeadSource.SelectedValue = 0, DBNull.Value, cmdLeadSource.SelectedValue)
            dr("ImportSourceID") = DBNull.Value
            If cboCustomerType.SelectedValue = 1 Then ' 1 is for individual
                dr("OrganizationName") = Trim(txtCompany.Text)
            Else
                dr("OrganizationName") = Trim(txtCompanyCor.Text)
            End If

            dr("CompanyRegNo") = Trim(txtCompanyRegNoCor.Text)
            dr("CompanyVatNo") = Trim(txtVATNumberCor.Text)

            dr("EmployeeCountID") = IIf(cmbEmployeeCount.SelectedValue = 0, DBNull.Value, cmbEmployeeCount.SelectedValue)
            ' Checkbox states are stored as 1 or 0 rather than as Booleans.
            dr("bMarketingAllowed") = IIf(chkMarketingAllowed.Checked = True, 1, 0)
            dr("bSendTo3rdParty") = IIf(chkForwardInformationToThirdParties.Checked = True, 1, 0)
            dr("bSuspectedDuplicate") = 0
            dr("BDecisionMaker") = IIf(chkDecisionMakerIdentified.Checked = True, 1, 0)


            ' The date is written as text in day/abbreviated-month/four-digit-year form, using the
            ' current culture's month names.
            dr("DateRegistered") = dtpRegisteredDate.Value.ToString("dd/MMM/yyyy")

            If cboCustomerType.SelectedValue = 2 Then
                dr("bVerified") = IIf(ChkVerifiedCorp.Checked = True, 1, 0)
            Else
                dr("bVerified") = IIf(CheckBox1.Checked = True, 1, 0)
            End If

            dr("Budget") = Convert.ToDouble(IIf(Trim(txtBudgest.Text) = "", 0, Trim(txtBudgest.Text)))

            If Not cboCustomerType.SelectedValue Is Nothing Then
                dr("CustomerTypeID") = cboCustomerType.SelectedValue
            Else
                dr("CustomerTypeID") = DBNull.Value
            End If
            dr("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            dr("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            dr("MaritalStatusID") = cmbMaritalStatus.SelectedValue
            dr("EmploymentStatusID") = cmbEmploymentStatus.SelectedValue
            dr("EmploymentTypeID") = cmbEmploymentType.SelectedValue
            dr("ResedentialStatusID") = cmbResidentialStatus.SelectedValue
            dr("NetworkRefNo") = Trim(txtNetworkRef.Text)
            ' The lead row is added only when it is new. For an existing lead, dr is already row 0
            ' of the table and is changed in place.
            If Not miLeadIDs Is Nothing Then
                If miLeadIDs(0) = 0 Then
                    mdsLead.Tables(0).Rows.Add(dr)
                End If
            Else
                mdsLead.Tables(0).Rows.Add(dr)
            End If
            drContact("ObjectTypeID") = 30
            dr("IndustryID") = Me.cmbIndustry.SelectedValue

            dr("WebSite") = Me.txtWebSite.Text

            dr("DemographicCategory") = Me.txtDemographicCategory1.Text

            ' An empty box stores 0. Text that CInt cannot convert throws, as with the budget.
            dr("PotentialConnections") = CInt(IIf(Me.txtPotentialConnections.Text = "", 0, Me.txtPotentialConnections.Text))

            ' The account manager comes from the corporate or individual combo. A missing
            ' selection is stored as 0, not DBNull.
            If cboCustomerType.SelectedValue = 2 Then
                dr("AccountManagerID") = IIf(IsNothing(cmbCampaignManagerCorp.SelectedValue), 0, cmbCampaignManagerCorp.SelectedValue)

            Else
                dr("AccountManagerID") = IIf(IsNothing(cmbCampaignManager.SelectedValue), 0, cmbCampaignManager.SelectedValue)

            End If
            ' An unticked date picker means no contract end date, which is stored as DBNull.
            If dtpContractEndDate.Checked = True Then
                dr("ContractEndDate") = dtpContractEndDate.Value
            Else
                dr("ContractEndDate") = DBNull.Value
            End If

            ' DisplayName joins the untrimmed names with one space, while FirstName and LastName
            ' are trimmed. For example, " Ann" and "Lee" give the display name " Ann Lee" and the
            ' first name "Ann". Only the corporate branch writes bDicisionMaker.
            If cboCustomerType.SelectedValue = 2 Then
                drContact("DisplayName") = txtFirstNameCor.Text + " " + txtLastNameCor.Text
                drContact("TitleID") = IIf(cboTitleCor.SelectedValue Is Nothing, DBNull.Value, cboTitleCor.SelectedValue)
                drContact("FirstName") = Trim(txtFirstNameCor.Text)
                drContact("LastName") = Trim(txtLastNameCor.Text)
                drContact("JobTitle") = Trim(txtJobTitleCor.Text)
                drContact("bDicisionMaker") = IIf(chkIsDecisionMakerCorp.Checked = True, 1, 0)
                drContact("ContactCategoryID") = IIf(cboContactCategoryCorp.SelectedValue Is Nothing, DBNull.Value, cboContactCategoryCorp.SelectedValue)
            Else
                drContact("DisplayName") = txtFirstName.Text + " " + txtLastName.Text
                drContact("TitleID") = IIf(cboTitle.SelectedValue Is Nothing, DBNull.Value, cboTitle.SelectedValue)
                drContact("FirstName") = Trim(txtFirstName.Text)
                drContact("LastName") = Trim(txtLastName.Text)
                drContact("JobTitle") = Trim(txtJobTitle.Text)
                drContact("ContactCategoryID") = IIf(cboContactCategory.SelectedValue Is Nothing, DBNull.Value, cboContactCategory.SelectedValue)
            End If

            drContact("MiddleName") = Trim(txtMiddleName.Text)
            drContact("bPrimaryContact") = 1
            If dtpDOB.Checked = True Then
                drContact("Birthday") = dtpDOB.Value.ToString("dd/MMM/yyyy")
            Else
                drContact("Birthday") = DBNull.Value
            End If

            ' Sex is stored as the combo's selected index, not as a bound value.
            drContact("Sex") = cboSex.SelectedIndex

            drContact("bMarketingByPost") = IIf(chkMarketingByPost.Checked = True, 1, 0)
            drContact("bMarketingByEmail") = IIf(chkMarketingByEmail.Checked = True, 1, 0)
            drContact("bMarketingByText") = IIf(chkMarketingByText.Checked = True, 1, 0)
            drContact("bMarketingByPhone") = IIf(chkMarketingByPhone.Checked = True, 1, 0)
            drContact("bMarketingByFax") = IIf(chkMarketingByFax.Checked = True, 1, 0)

            drContact("InsertedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            drContact("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            ' A contact row is added only when miContactID is 0. Otherwise the matched contact row
            ' has been edited in place.
            If miContactID = 0 Then
                mdsLeadContact.Tables(0).Rows.Add(drContact)
            End If
            drAddress("ObjectTypeID") = 30
            drAddress("AddressTypeID") = IIf(cboAddressType.SelectedIndex = 0, DBNull.Value, cboAddressType.SelectedIndex)
            drAddress("HouseName") = txtHouseName.Text
            drAddress("AddressLine1") = txtAddressLine1.Text
            drAddress("AddressLine2") = txtAddressLine2.Text
            drAddress("AddressLine3") = txtAddressLine3.Text
            drAddress("AddressLine4") = txtAddressLine4.Text
            drAddress("AddressLine5") = txtAddressLine5.Text
            drAddress("City") = txtCity.Text
            drAddress("State") = txtState.Text
            drAddress("PostCode") = txtPostCode.Text
            drAddress("CountryID") = IIf(cboCountry.SelectedValue Is Nothing, DBNull.Value, cboCountry.SelectedValue)
            drAddress("bDefault") = 1
            drAddress("InsertedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            drAddress("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID

            ' A missing network selection is stored as 0.
            drOpportunity("NetworkID") = IIf(IsNothing(cbNetwork.SelectedValue), 0, cbNetwork.SelectedValue)



            If cboCustomerType.SelectedValue = 2 Then
                drOpportunity("CampaignManagerID") = IIf(IsNothing(cmbCampaignManagerCorp.SelectedValue), 0, cmbCampaignManagerCorp.SelectedValue)
            Else
                drOpportunity("CampaignManagerID") = IIf(IsNothing(cmbCampaignManager.SelectedValue), 0, cmbCampaignManager.SelectedValue)
            End If

            If dtpRenewalDate.Checked = True Then
                drOpportunity("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
            Else
                drOpportunity("RenewalDate") = DBNull.Value
            End If
            If Trim(txtMonthlyExpenditure.Text) = "" Then
                drOpportunity("Monthlyexpenditure") = 0
            Else
                drOpportunity("Monthlyexpenditure") = Convert.ToDouble(Trim(txtMonthlyExpenditure.Text))
            End If
            drOpportunity("Tariff") = txtTarif.Text
            drOpportunity("Handset") = txtHandset.Text
            drOpportunity("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            drOpportunity("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            ' This replaces the Handset value set a few lines above with the trimmed text, or with
            ' DBNull when the box is blank.
            drOpportunity("Handset") = IIf(txtHandset.Text.Trim() <> "", txtHandset.Text.Trim(), DBNull.Value)
            ' Attaches the opportunity row under the same rules as the lead row. When no ids
            ' exist, the row is added only if the table was empty, because otherwise row 0 was
            ' reused.
            If Not miLeadIDs Is Nothing Then
                If miLeadIDs(0) = 0 Then
                    mdsLeadOpportunity.Tables(0).Rows.Add(drOpportunity)
                End If
            Else
                If mdsLeadOpportunity.Tables(0).Rows.Count < 1 Then
                    mdsLeadOpportunity.Tables(0).Rows.Add(drOpportunity)
                End If
            End If

            ' The address row is added when miContactID is 0. This includes the detached row built
            ' for an existing lead with no current postcode.
            If miContactID = 0 Then
                mdsLeadContactAddress.Tables(0).Rows.Add(drAddress)
            End If
            ' The first address row is always tied to the current contact id, whether it is new or
            ' loaded.
            If mdsLeadContactAddress.Tables(0).Rows.Count > 0 Then
                mdsLeadContactAddress.Tables(0).Rows(0).Item("LeadContactID") = miContactID
            End If

            ' GetChanges passes only added, modified or deleted rows, or Nothing when a set has
            ' none. All sets go in a single LeadSave call together with the dealer code and the
            ' two "Other" sets.
            dsOutput = CType(oWS.LeadSave(mdsLead.GetChanges(), mdsLeadContact.GetChanges(), mdsLeadContactAddress.GetChanges(), mdsLeadContactComunication.GetChanges(), mdsLeadOpportunity.GetChanges(), _
            cSession.DealerCode, mdsLeadContactOther.GetChanges(), mdsLeadContactComunicationOther.GetChanges()), DataSet)
            ' Communication history is saved in a second service call, only after LeadSave has
            ' returned. A failure here is rethrown even though the lead itself was already saved.
            If Not (mdsCommHistory Is Nothing) Then
                oWS.SaveCommunicationHistory(mdsCommHistory.GetChanges, cSession.DealerCode)
                mbCommunicationLoadedForCustomer = False
                CustomerComminicationHistoryLoad()

            End If
            ' The success message is shown before the id bookkeeping and the reload below.
            MessageBox.Show("Lead successfully saved", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            bSaved = True
            ' For a lead saved for the first time, the new LeadID and LeadReference are taken from
            ' the first row of the returned tblLead.
            If miLeadID = 0 Then
                miLeadID = dsOutput.Tables("tblLead").Rows(0).Item("LeadID")
                mstrLeadRef = dsOutput.Tables("tblLead").Rows(0).Item("LeadReference")
            End If
            If miLeadID = 0 Then
                miLeadID = dsOutput.Tables("tblLead").Rows(0).Item("LeadID")
                Dim strLeadReferences() As String
                Dim intLeadIBs() As Integer
                ReDim strLeadReferences(0)
                ReDim intLeadIBs(0)
                intLeadIBs(0) = miLeadID
                strLeadReferences(0) = mstrLeadRef
                ' Each returned row updates the duplicate label, so the last row decides between
                ' "yes" and "No". A display name is shown only when both the name and the
                ' reference are non-null.
                If dsOutput.Tables(0).Rows.Count > 0 Then
                    For Each dsOuputDataRow As DataRow In dsOutput.Tables(0).Rows
                        If dsOuputDataRow.Item("bSuspectedDuplicate") = True Then
                            lblAnswert.Text = "yes"
                            If (Not IsDBNull(dsOuputDataRow.Item("CustomerDisplayName"))) And (Not IsDBNull(dsOuputDataRow.Item("CustomerReference"))) Then
                                lblSuspectMsg.Text = dsOuputDataRow.Item("CustomerDisplayName")
                                lblSuspectMsg.Visible = True
                            End If
                        Else
                            lblAnswert.Text = "No"
                            lblSuspectMsg.Visible = False
                        End If
                    Next
                    lblDupliSus.Visible = True
                    lblAnswert.Visible = True


                End If

            Else
                ' An existing lead's id is stored at position miCurrentElement. If there were no
                ' ids, single-element id and reference arrays are started.
                If Not miLeadIDs Is Nothing Then
                    If miLeadIDs.Length > 0 Then
                        miLeadIDs(miCurrentElement) = miLeadID
                    End If
                Else
                    ReDim miLeadIDs(0)
                    miLeadIDs(0) = miLeadID
                    ReDim mstrLeadReferences(0)
                    mstrLeadReferences(0) = mstrLeadRef
                End If
            End If

            ' LoadLead runs last, after miLeadID and miLeadIDs have been updated, so it works from
            ' the saved lead's id.
            LoadLead()
        Catch ex As Exception
            ' Errors are not shown here. They are passed up to the code that called SaveData.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Passes the site, workstation and object type with the session's dealer code to the service.
    ''' There is no declared return type, so on failure it shows the error and returns Nothing.
    ''' </summary>
    Public Function GetNextReference(ByVal SiteID As Integer, ByVal WorkstationID As Integer, ByVal ObjectTypeID As Integer)
        Try
            Return oWS.GetNextReference(SiteID, WorkstationID, ObjectTypeID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
#End Region 'Methods
End Class
