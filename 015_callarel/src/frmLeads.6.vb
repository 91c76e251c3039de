' Fills the lead screen's controls from the tables held in mdsLead: one contact row, one company
' row, the contact's phone, e-mail and fax entries, its address, and one network row. Contact,
' communication and address rows are matched on miContactID, while company and network rows are
' matched on the lead ID at miLeadIDs(miCurrentElement). Most bound values are also copied into a
' matching pre-prefixed field that holds the value as it was loaded. Several fields end up on two
' controls, a plain one and a Cor-suffixed one. The corporate-only controls are chosen by the
' customer type. Option Compare Text makes string comparisons in the file ignore case.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Drawing
Imports Calritro.CardTransaction
Imports Calritro.PDFGenarator
#End Region
Partial Public Class frmLeads
    Inherits frmBase

#Region "Methods"

    ''' <summary>
    ''' Reads the already-filled mdsLead, using table 1 for contacts, 0 for companies, 3 for
    ''' communication entries, 2 for addresses and 4 for network data. It writes every match into
    ''' the form controls and pre fields, then loads the opportunities. Nothing is read from a data
    ''' source here, so mdsLead, miContactID, miLeadIDs and miCurrentElement must all be set before
    ''' the call.
    ''' </summary>
    Private Sub BindLookupsDetails()
        ' These nine flags are local, so they are reset on each call. Each one records that a
        ' communication type has already been bound, which keeps the first row of each type and
        ' ignores later rows of the same type.
        Dim mboolSPhoneNo As Boolean = False
        Dim mboolHQMobile As Boolean = False
        Dim mboolDRFaxNo As Boolean = False
        Dim mboolSMobileNo As Boolean = False
        Dim mboolSEmail As Boolean = False
        Dim mboolHomeFaxNo As Boolean = False
        Dim mboolHQPhoneNo As Boolean = False
        Dim mboolHQFaxNo As Boolean = False
        Dim mboolHQEmail As Boolean = False
        ' Any exception aborts the rest of the binding. Controls filled before the failure keep
        ' their new values, and LoadOpportunities is then not called.
        Try
            ' Contact rows have no Exit For, so when several rows carry the same LeadContactID,
            ' the last matching row's values are the ones left on the controls.
            If mdsLead.Tables(1).Rows.Count > 0 Then
                Dim drContact As DataRow
                For Each drContact In mdsLead.Tables(1).Rows
                    If drContact("LeadContactID") = miContactID Then
                        ' TitleID goes into the combo unchanged, null included, while preTitle
                        ' falls back to 0 for a null.
                        cboTitle.SelectedValue = drContact("TitleID")
                        preTitle = IIf(IsDBNull(drContact("TitleID")), 0, drContact("TitleID"))
                        ' FirstName, LastName and the company text columns further down are
                        ' assigned with no null check. A null in any of them fails the conversion
                        ' to text and lands in the Catch block.
                        txtFirstName.Text = drContact("FirstName")
                        txtFirstNameCor.Text = drContact("FirstName")
                        ' The decision-maker flag is read from the contact row here and only goes
                        ' to the corporate checkbox. chkDecisionMakerIdentified is filled from the
                        ' company row instead.
                        chkIsDecisionMakerCorp.Checked = IIf(IsDBNull(drContact("bDicisionMaker")), False, drContact("bDicisionMaker"))
                        preFirstName = drContact("FirstName")
                        ' The middle name and job title are read through ToString, so a null
                        ' column gives empty text rather than an exception.
                        txtMiddleName.Text = IIf(IsDBNull(drContact("MiddleName").ToString), "", drContact("MiddleName").ToString)
                        preMiddleName = IIf(IsDBNull(drContact("MiddleName").ToString), "", drContact("MiddleName").ToString)
                        txtLastName.Text = drContact("LastName")
                        txtLastNameCor.Text = drContact("LastName")
                        preLastName = drContact("LastName")
                        txtJobTitle.Text = drContact("JobTitle").ToString
                        txtJobTitleCor.Text = drContact("JobTitle").ToString
                        preJobTitle = drContact("JobTitle").ToString

                        ' A birthday counts as present only when it is non-null and does not
                        ' compare equal to the literal here. Anything else is handled like a
                        ' missing date.
                        If IsDBNull(drContact("Birthday")) = False AndAlso ("1/1/1900 ") <> drContact("Birthday") Then
                            dtpDOB.Value = drContact("Birthday")
                            dtpDOB.Checked = True
                            preDateOfBith = drContact("Birthday")
                        Else
                            ' With no birthday, the picker shows today but is unchecked, and
                            ' preDateOfBith still receives today's date and time.
                            dtpDOB.Value = Date.Now
                            dtpDOB.Checked = False
                            preDateOfBith = Date.Now
                        End If
                        ' Sex is used as a list index, not a value. A non-numeric entry selects
                        ' index 0, and a null leaves both cboSex and preSex as they were before
                        ' this call.
                        If Not IsDBNull(drContact("Sex")) Then
                            cboSex.SelectedIndex = IIf(IsNumeric(drContact("Sex")), drContact("Sex"), 0)
                            preSex = IIf(IsNumeric(drContact("Sex")), drContact("Sex"), 0)
                        End If
                        ' The same category ID goes to both the personal and the corporate combo,
                        ' with 0 standing in for null.
                        cboContactCategory.SelectedValue = IIf(IsDBNull(drContact("ContactCategoryID")), 0, drContact("ContactCategoryID"))
                        cboContactCategoryCorp.SelectedValue = IIf(IsDBNull(drContact("ContactCategoryID")), 0, drContact("ContactCategoryID"))

                        ' Each of the five marketing-consent flags defaults to True when the
                        ' column is null, both on its checkbox and in its pre field.
                        chkMarketingByEmail.Checked = IIf(IsDBNull(drContact("bMarketingByEmail")), True, drContact("bMarketingByEmail"))
                        preMarByEmail = IIf(IsDBNull(drContact("bMarketingByEmail")), True, drContact("bMarketingByEmail"))
                        chkMarketingByFax.Checked = IIf(IsDBNull(drContact("bMarketingByFax")), True, drContact("bMarketingByFax"))
                        preMarByFax = IIf(IsDBNull(drContact("bMarketingByFax")), True, drContact("bMarketingByFax"))
                        chkMarketingByPhone.Checked = IIf(IsDBNull(drContact("bMarketingByPhone")), True, drContact("bMarketingByPhone"))
                        preMarByPhone = IIf(IsDBNull(drContact("bMarketingByPhone")), True, drContact("bMarketingByPhone"))
                        chkMarketingByPost.Checked = IIf(IsDBNull(drContact("bMarketingByPost")), True, drContact("bMarketingByPost"))
                        preMarBypost = IIf(IsDBNull(drContact("bMarketingByPost")), True, drContact("bMarketingByPost"))
                        chkMarketingByText.Checked = IIf(IsDBNull(drContact("bMarketingByText")), True, drContact("bMarketingByText"))
                        preMarByText = IIf(IsDBNull(drContact("bMarketingByText")), True, drContact("bMarketingByText"))
                    End If
                Next
            End If
            ' As with contacts, there is no Exit For, so the last company row matching the current
            ' lead ID wins.
            If mdsLead.Tables(0).Rows.Count > 0 Then
                Dim drCompany As DataRow
                For Each drCompany In mdsLead.Tables(0).Rows
                    If drCompany("LeadID") = miLeadIDs(miCurrentElement) Then
                        txtCompany.Text = drCompany("OrganizationName")
                        txtCompanyCor.Text = drCompany("OrganizationName")
                        txtCompanyRegNoCor.Text = drCompany("CompanyRegNo")
                        txtVATNumberCor.Text = drCompany("CompanyVatNo")
                        ' preCompany and preCompanySize come from the Company and CompanySize
                        ' columns, not from OrganizationName. These columns are read without a
                        ' null check.
                        preCompany = drCompany("Company")
                        preCompanySize = drCompany("CompanySize")
                        ' The budget is rounded to two places with Decimal.Round's default
                        ' banker's rounding, so 12.345 shows as "12.34" and 12.355 as "12.36". A
                        ' null budget shows as "0".
                        txtBudgest.Text = If(IsDBNull(drCompany("Budget")), "0", Decimal.Round(CDec(drCompany("Budget")), 2).ToString)

                        preBuget = If(IsDBNull(drCompany("Budget")), "0", Decimal.Round(CDec(drCompany("Budget")), 2).ToString)
                        ' Only customer types 1 and 2 are kept, and any other ID selects 1. A
                        ' stored 3 therefore shows as type 1, although preCustomerType below still
                        ' receives the raw 3.
                        cboCustomerType.SelectedValue = IIf((drCompany("CustomerTypeID") = 1 Or drCompany("CustomerTypeID") = 2), drCompany("CustomerTypeID"), 1)
                        ' intCustomerType is read back from the combo after it is set, so it holds
                        ' whatever the combo accepted.
                        intCustomerType = CType(cboCustomerType.SelectedValue, Integer)
                        cmbIndustry.SelectedValue = IIf(IsDBNull(drCompany("IndustryID")), 0, drCompany("IndustryID"))
                        txtWebSite.Text = IIf(IsDBNull(drCompany("WebSite")), "", drCompany("WebSite"))
                        txtDemographicCategory1.Text = IIf(IsDBNull(drCompany("DemographicCategory")), "", drCompany("DemographicCategory"))
                        ' A null connection count shows as 0.
                        txtPotentialConnections.Text = IIf(IsDBNull(drCompany("PotentialConnections")), 0, drCompany("PotentialConnections"))

                        ' Type 2 routes the account manager to the corporate combo, and every
                        ' other type routes it to cmbCampaignManager. The combo that is not picked
                        ' is left untouched.
                        If cboCustomerType.SelectedValue = 2 Then
                            cmbCampaignManagerCorp.SelectedValue = IIf(IsDBNull(drCompany("AccountManagerID")), 0, drCompany("AccountManagerID"))
                        Else
                            cmbCampaignManager.SelectedValue = IIf(IsDBNull(drCompany("AccountManagerID")), 0, drCompany("AccountManagerID"))
                        End If
                        ' A null contract end date only unchecks the picker, and its previous
                        ' Value stays in place.
                        If IsDBNull(drCompany("ContractEndDate")) Then
                            dtpContractEndDate.Checked = False
                        Else
                            dtpContractEndDate.Checked = True
                            dtpContractEndDate.Value = drCompany("ContractEndDate")
                        End If
                        preCustomerType = drCompany("CustomerTypeID")
                        cmdLeadSource.SelectedValue = IIf(IsDBNull(drCompany("LeadSourceID")), 0, drCompany("LeadSourceID"))
                        preLeadSource = IIf(IsDBNull(drCompany("LeadSourceID")), 0, drCompany("LeadSourceID"))
                        ' DateRegistered is assigned directly, so a null here raises an exception
                        ' and stops the binding.
                        dtpRegisteredDate.Value = drCompany("DateRegistered")
                        preDateOfRegistered = drCompany("DateRegistered")

                        ' The verified flag follows the same type-2 split as the account manager,
                        ' defaulting to unchecked when null.
                        If cboCustomerType.SelectedValue = 2 Then
                            ChkVerifiedCorp.Checked = IIf(IsDBNull(drCompany("bVerified")), 0, drCompany("bVerified"))
                        Else
                            CheckBox1.Checked = IIf(IsDBNull(drCompany("bVerified")), 0, drCompany("bVerified"))
                        End If

                        ' Third-party forwarding defaults to off when null, whereas
                        ' marketing-allowed defaults to on.
                        chkForwardInformationToThirdParties.Checked = IIf(IsDBNull(drCompany("bSendTo3rdParty")), 0, drCompany("bSendTo3rdParty"))
                        chkMarketingAllowed.Checked = IIf(IsDBNull(drCompany("bMarketingAllowed")), 1, drCompany("bMarketingAllowed"))

                        ' EmployeeCountID is used as a list index, as Sex is above. A null leaves
                        ' the combo and preEmployeeCountID unchanged.
                        If IsDBNull(drCompany("EmployeeCountID")) = False Then
                            cmbEmployeeCount.SelectedIndex = IIf(IsNumeric(drCompany("EmployeeCountID")), drCompany("EmployeeCountID"), 0)
                            preEmployeeCountID = IIf(IsNumeric(drCompany("EmployeeCountID")), drCompany("EmployeeCountID"), 0)
                        End If
                        preVarified = IIf(IsDBNull(drCompany("bVerified")), 0, drCompany("bVerified"))
                        ' The lead-level decision-maker flag from the company row defaults to
                        ' unchecked when null.
                        chkDecisionMakerIdentified.Checked = IIf(IsDBNull(drCompany("BDecisionMaker")), 0, drCompany("BDecisionMaker"))
                        preDecisionMaker = IIf(IsDBNull(drCompany("BDecisionMaker")), 0, drCompany("BDecisionMaker"))

                        ' Note and NetworkRefNo are assigned without null checks.
                        txtComment.Text = drCompany("Note")
                        preNote = drCompany("Note")
                        txtNetworkRef.Text = drCompany("NetworkRefNo")

                        ' The deleted label is shown only when bDeleted compares equal to True.
                        If drCompany("bDeleted") = True Then
                            lblDeleted.Visible = True
                        Else
                            lblDeleted.Visible = False
                        End If

                        ' A suspected duplicate is reported as "Yes" only when both
                        ' CustomerReference and CustomerDisplayName are present. A flagged row
                        ' missing either one is shown as "No" with the message hidden.
                        If drCompany("bSuspectedDuplicate") = True Then
                            lblAnswert.Text = "Yes"

                            If Not IsDBNull(drCompany("CustomerReference")) And Not IsDBNull(drCompany("CustomerDisplayName")) Then
                                lblSuspectMsg.Text = drCompany("CustomerDisplayName")
                                lblSuspectMsg.Visible = True
                            Else
                                lblAnswert.Text = "No"
                                lblSuspectMsg.Visible = False
                            End If
                        Else
                            lblAnswert.Text = "No"
                            lblSuspectMsg.Visible = False
                        End If

                        ' All three conditions are needed to show the created-customer link: a
                        ' non-null LinkedCustomerID, an ID above 0, and a reference that is not
                        ' blank after trimming. AndAlso stops at the null test, so the Integer
                        ' conversion never sees a null.
                        If Not IsDBNull(drCompany("LinkedCustomerID")) AndAlso CType(drCompany("LinkedCustomerID"), Integer) > 0 AndAlso drCompany("LinkedCustomerReference").ToString.Trim <> "" Then
                            lnkCreatedCustomer.Text = drCompany("LinkedCustomerReference").ToString.Trim
                            lnkCreatedCustomer.Visible = True
                            intCreatedCustomerID = CType(drCompany("LinkedCustomerID"), Integer)
                            ' The linked customer type falls back to 0 when null, even though a
                            ' link is shown.
                            intCreatedCustomerType = IIf(IsDBNull(drCompany("LinkedCustomerTypeID")), 0, drCompany("LinkedCustomerTypeID"))
                            lblCustomerCreatedAnswer.Text = "Yes"
                        Else
                            ' Without a valid link, the link text, ID and type are all reset. A
                            ' lead viewed earlier cannot leave its link behind.
                            lnkCreatedCustomer.Text = ""
                            intCreatedCustomerID = 0
                            intCreatedCustomerType = 0
                            lnkCreatedCustomer.Visible = False
                            lblCustomerCreatedAnswer.Text = "No"
                        End If

                        ' miCustomerType and miCustomerUD come from the CustomerType and
                        ' CustomerID columns, which are separate from CustomerTypeID and
                        ' LinkedCustomerID used above.
                        miCustomerType = IIf(IsDBNull(drCompany("CustomerType")), 0, drCompany("CustomerType"))
                        miCustomerUD = IIf(IsDBNull(drCompany("CustomerID")), 0, drCompany("CustomerID"))
                        cmbMaritalStatus.SelectedValue = IIf(IsDBNull(drCompany("MaritalStatusID")), 0, drCompany("MaritalStatusID"))
                        preMarialStatus = IIf(IsDBNull(drCompany("MaritalStatusID")), 0, drCompany("MaritalStatusID"))
                        cmbResidentialStatus.SelectedValue = IIf(IsDBNull(drCompany("ResedentialStatusID")), 0, drCompany("ResedentialStatusID"))
                        preResidentialStatus = IIf(IsDBNull(drCompany("ResedentialStatusID")), 0, drCompany("ResedentialStatusID"))
                        cmbEmploymentType.SelectedValue = IIf(IsDBNull(drCompany("EmploymentTypeID")), 0, drCompany("EmploymentTypeID"))
                        preEmployeeType = IIf(IsDBNull(drCompany("EmploymentTypeID")), 0, drCompany("EmploymentTypeID"))
                        cmbEmploymentStatus.SelectedValue = IIf(IsDBNull(drCompany("EmploymentStatusID")), 0, drCompany("EmploymentStatusID"))
                        preEmployeeStatis = IIf(IsDBNull(drCompany("EmploymentStatusID")), 0, drCompany("EmploymentStatusID"))
                        ' The duplicate label and its answer become visible only once a company
                        ' row has matched.
                        lblDupliSus.Visible = True
                        lblAnswert.Visible = True
                    End If
                Next
            End If

            ' Communication rows are scanned in table order. Each type ID is tested in its own If,
            ' so a row matching one type is still checked against the rest.
            If mdsLead.Tables(3).Rows.Count > 0 Then
                Dim drCommunicationTypes As DataRow
                For Each drCommunicationTypes In mdsLead.Tables(3).Rows
                    If drCommunicationTypes("LeadContactID") = miContactID Then
                        ' Rows with a null type ID are skipped entirely.
                        If Not IsDBNull(drCommunicationTypes("CommunicationTypeID")) Then
                            ' Type 1 fills the plain and Cor phone boxes. A checked
                            ' preference-service box is painted red and an unchecked one gets the
                            ' system text colour.
                            If (drCommunicationTypes("CommunicationTypeID") = 1) AndAlso mboolSPhoneNo = False Then
                                txtComunicationType1.Text = drCommunicationTypes("CommunicationData")
                                txtComunicationType1Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS1.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                chkPS1Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolSPhoneNo = True
                                If chkPS1.Checked = True Then
                                    chkPS1.ForeColor = Color.Red
                                Else
                                    chkPS1.ForeColor = SystemColors.ControlText
                                End If
                                If chkPS1Cor.Checked = True Then
                                    chkPS1Cor.ForeColor = Color.Red
                                Else
                                    chkPS1Cor.ForeColor = SystemColors.ControlText
                                End If
                                ' Only the first type-1 row reaches prePhone, because the flag set
                                ' above blocks later rows.
                                prePhone = drCommunicationTypes("CommunicationData")
                                ' A true bNumberDead shows the number struck out, and null counts
                                ' as false.
                                Dim mboolPhoneDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                ' Both fonts are built from the current font family and size of
                                ' txtComunicationType1. Fonts are created here on every matching
                                ' row.
                                Dim newFont As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolPhoneDND = True Then
                                    txtComunicationType1.Font = newFont
                                    txtComunicationType1Cor.Font = newFont
                                Else
                                    txtComunicationType1.Font = newFont2
                                    txtComunicationType1Cor.Font = newFont2
                                End If
                            End If
                            ' Type 2 mirrors type 1 for the mobile boxes and preMobile. Its
                            ' regular font is built from txtComunicationType1, while its strikeout
                            ' font comes from txtComunicationType2.
                            If (drCommunicationTypes("CommunicationTypeID") = 2) AndAlso mboolSMobileNo = False Then
                                txtComunicationType2.Text = drCommunicationTypes("CommunicationData")
                                txtComunicationType2Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS2.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                chkPS2Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolSMobileNo = True
                                If chkPS2.Checked = True Then
                                    chkPS2.ForeColor = Color.Red
                                Else
                                    chkPS2.ForeColor = SystemColors.ControlText
                                End If
                                If chkPS2Cor.Checked = True Then
                                    chkPS2Cor.ForeColor = Color.Red
                                Else
                                    chkPS2Cor.ForeColor = SystemColors.ControlText
                                End If
                                preMobile = drCommunicationTypes("CommunicationData")
                                Dim mboolMobileDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                Dim newFont As Font = New Font(txtComunicationType2.Font.FontFamily, txtComunicationType2.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolMobileDND = True Then
                                    txtComunicationType2.Font = newFont
                                    txtComunicationType2Cor.Font = newFont
                                Else
                                    txtComunicationType2.Font = newFont2
                                    txtComunicationType2Cor.Font = newFont2
                                End If
                            End If
                            ' Type 3 mirrors type 1 for the e-mail boxes and stores preEmail. The
                            ' strikeout applies whenever bNumberDead is true.
                            If (drCommunicationTypes("CommunicationTypeID") = 3) AndAlso mboolSEmail = False Then
                                txtComunicationType3.Text = drCommunicationTypes("CommunicationData")
                                txtComunicationType3Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS3.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                chkPS3Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolSEmail = True
                                If chkPS3.Checked = True Then
                                    chkPS3.ForeColor = Color.Red
                                Else
                                    chkPS3.ForeColor = SystemColors.ControlText
                                End If
                                If chkPS3Cor.Checked = True Then
                                    chkPS3Cor.ForeColor = Color.Red
                                Else
                                    chkPS3Cor.ForeColor = SystemColors.ControlText
                                End If
                                preEmail = drCommunicationTypes("CommunicationData")
                                Dim mboolMobileDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                Dim newFont As Font = New Font(txtComunicationType3.Font.FontFamily, txtComunicationType3.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolMobileDND = True Then
                                    txtComunicationType3.Font = newFont
                                    txtComunicationType3Cor.Font = newFont
                                Else
                                    txtComunicationType3.Font = newFont2
                                    txtComunicationType3Cor.Font = newFont2
                                End If
                            End If
                            ' Type 4 fills only the plain fax box and sets no font.
                            If (drCommunicationTypes("CommunicationTypeID") = 4) AndAlso mboolHomeFaxNo = False Then
                                txtFax.Text = drCommunicationTypes("CommunicationData")
                                chkFaxFPS.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolHomeFaxNo = True
                                If chkFaxFPS.Checked = True Then
                                    chkFaxFPS.ForeColor = Color.Red
                                Else
                                    chkFaxFPS.ForeColor = SystemColors.ControlText
                                End If
                                ' Types 4 and 8 both write preFax. When both are present, the one
                                ' whose row comes later in table 3 leaves its value.
                                preFax = drCommunicationTypes("CommunicationData")
                            End If

                            ' Type 8 fills the corporate fax box, with the same red colouring for
                            ' a checked preference service.
                            If (drCommunicationTypes("CommunicationTypeID") = 8) AndAlso mboolHQFaxNo = False Then
                                txtFaxCor.Text = drCommunicationTypes("CommunicationData")
                                chkFaxFPSCor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolHQFaxNo = True
                                If chkFaxFPSCor.Checked = True Then
                                    chkFaxFPSCor.ForeColor = Color.Red
                                Else
                                    chkFaxFPSCor.ForeColor = SystemColors.ControlText
                                End If
                                preFax = drCommunicationTypes("CommunicationData")
                            End If

                            ' Type 18 fills a second corporate fax box and has no pre field.
                            If (drCommunicationTypes("CommunicationTypeID") = 18) AndAlso mboolDRFaxNo = False Then
                                txtFax18Cor.Text = drCommunicationTypes("CommunicationData")
                                chkFax18FPSCor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolDRFaxNo = True
                                If chkFax18FPSCor.Checked = True Then
                                    chkFax18FPSCor.ForeColor = Color.Red
                                Else
                                    chkFax18FPSCor.ForeColor = SystemColors.ControlText
                                End If
                            End If

                            ' Type 10 fills only the corporate mobile box and has no pre field.
                            If (drCommunicationTypes("CommunicationTypeID") = 10) AndAlso mboolHQMobile = False Then
                                txtComunicationType10Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS10Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolHQMobile = True
                                If chkPS10Cor.Checked = True Then
                                    chkPS10Cor.ForeColor = Color.Red
                                Else
                                    chkPS10Cor.ForeColor = SystemColors.ControlText
                                End If
                                Dim mboolMobileDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                ' Both fonts for type 10 use txtComunicationType1's family and
                                ' size.
                                Dim newFont As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolMobileDND = True Then
                                    txtComunicationType10Cor.Font = newFont
                                Else
                                    txtComunicationType10Cor.Font = newFont2
                                End If
                            End If
                            ' Type 9 fills the corporate e-mail box and stores preEmailOffice.
                            If (drCommunicationTypes("CommunicationTypeID") = 9) AndAlso mboolHQEmail = False Then
                                txtComunicationType9Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS9Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolHQEmail = True
                                If chkPS9Cor.Checked = True Then
                                    chkPS9Cor.ForeColor = Color.Red
                                Else
                                    chkPS9Cor.ForeColor = SystemColors.ControlText
                                End If
                                preEmailOffice = drCommunicationTypes("CommunicationData")
                                Dim mboolMobileDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                ' Type 9's strikeout font is based on txtComunicationType3, and
                                ' its regular font on txtComunicationType1.
                                Dim newFont As Font = New Font(txtComunicationType3.Font.FontFamily, txtComunicationType3.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolMobileDND = True Then
                                    txtComunicationType9Cor.Font = newFont
                                Else
                                    txtComunicationType9Cor.Font = newFont2
                                End If
                            End If
                            ' Type 7 fills the corporate phone box and stores prePhoneOffice. Both
                            ' of its fonts are based on txtComunicationType1.
                            If (drCommunicationTypes("CommunicationTypeID") = 7) AndAlso mboolHQPhoneNo = False Then
                                txtComunicationType7Cor.Text = drCommunicationTypes("CommunicationData")
                                chkPS7Cor.Checked = IIf(IsDBNull(drCommunicationTypes("bPreferenceService")), False, drCommunicationTypes("bPreferenceService"))
                                mboolHQPhoneNo = True
                                If chkPS7Cor.Checked = True Then
                                    chkPS7Cor.ForeColor = Color.Red
                                Else
                                    chkPS7Cor.ForeColor = SystemColors.ControlText
                                End If
                                prePhoneOffice = drCommunicationTypes("CommunicationData")
                                Dim mboolMobileDND As Boolean = IIf(IsDBNull(drCommunicationTypes("bNumberDead")), False, drCommunicationTypes("bNumberDead"))
                                Dim newFont As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Strikeout)
                                Dim newFont2 As Font = New Font(txtComunicationType1.Font.FontFamily, txtComunicationType1.Font.Size, FontStyle.Regular)
                                If mboolMobileDND = True Then
                                    txtComunicationType7Cor.Font = newFont
                                Else
                                    txtComunicationType7Cor.Font = newFont2
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            ' Address rows have no Exit For, so the last row matching the contact is the one left
            ' on the controls.
            If mdsLead.Tables(2).Rows.Count > 0 Then
                Dim drAddres As DataRow
                For Each drAddres In mdsLead.Tables(2).Rows
                    ' Every text column here falls back to empty text when null, so none of these
                    ' lines can throw on a missing value.
                    If drAddres("LeadContactID") = miContactID Then
                        txtHouseName.Text = IIf(IsDBNull(drAddres("HouseName")), "", drAddres("HouseName"))
                        txtAddressLine1.Text = IIf(IsDBNull(drAddres("AddressLine1")), "", drAddres("AddressLine1"))
                        preAddressLine1 = IIf(IsDBNull(drAddres("AddressLine1")), "", drAddres("AddressLine1"))
                        txtAddressLine2.Text = IIf(IsDBNull(drAddres("AddressLine2")), "", drAddres("AddressLine2"))
                        preAddressLine2 = IIf(IsDBNull(drAddres("AddressLine2")), "", drAddres("AddressLine2"))
                        txtAddressLine3.Text = IIf(IsDBNull(drAddres("AddressLine3")), "", drAddres("AddressLine3"))
                        preAddressLine3 = IIf(IsDBNull(drAddres("AddressLine3")), "", drAddres("AddressLine3"))
                        txtAddressLine4.Text = IIf(IsDBNull(drAddres("AddressLine4")), "", drAddres("AddressLine4"))
                        preAddressLine4 = IIf(IsDBNull(drAddres("AddressLine4")), "", drAddres("AddressLine4"))
                        txtAddressLine5.Text = IIf(IsDBNull(drAddres("AddressLine5")), "", drAddres("AddressLine5"))
                        preAddressLine5 = IIf(IsDBNull(drAddres("AddressLine5")), "", drAddres("AddressLine5"))
                        txtCity.Text = IIf(IsDBNull(drAddres("City")), "", drAddres("City"))
                        preCity = IIf(IsDBNull(drAddres("City")), "", drAddres("City"))
                        ' The null test reads "State" while the value is read from "state".
                        ' DataTable column lookup resolves a differing case when the name matches
                        ' only one column.
                        txtState.Text = IIf(IsDBNull(drAddres("State")), "", drAddres("state"))
                        preState = IIf(IsDBNull(drAddres("State")), "", drAddres("state"))
                        txtPostCode.Text = IIf(IsDBNull(drAddres("PostCode")), "", drAddres("PostCode"))
                        prepostCode = IIf(IsDBNull(drAddres("PostCode")), "", drAddres("PostCode"))
                        ' mboolAddressDead is a form-level field. It keeps the dead-address state
                        ' of the last matched row after this method returns.
                        mboolAddressDead = IIf(IsDBNull(drAddres("bAddressDead")), False, drAddres("bAddressDead"))
                        ' A null country selects the value 1.
                        cboCountry.SelectedValue = IIf(IsDBNull(drAddres("CountryId")), 1, drAddres("CountryId"))
                        ' SetAddressStrikeOut is called on both branches, so a live address clears
                        ' any strikeout left from an earlier lead.
                        If mboolAddressDead = True Then
                            Me.SetAddressStrikeOut(True)
                        Else
                            Me.SetAddressStrikeOut(False)
                        End If
                        ' This test reads the customer-type combo's SelectedIndex, not its
                        ' SelectedValue. With index 2, a null address type selects index 0, and
                        ' otherwise a null selects index 1.
                        If cboCustomerType.SelectedIndex = 2 Then
                            cboAddressType.SelectedIndex = IIf(IsDBNull(drAddres("AddressTypeID")), 0, drAddres("AddressTypeID"))
                            preAddressType = IIf(IsDBNull(drAddres("AddressTypeID")), 0, drAddres("AddressTypeID"))
                        Else
                            ' AddressTypeID is used directly as a list index, so a stored 3
                            ' selects the fourth entry.
                            cboAddressType.SelectedIndex = IIf(IsDBNull(drAddres("AddressTypeID")), 1, drAddres("AddressTypeID"))
                            preAddressType = IIf(IsDBNull(drAddres("AddressTypeID")), 1, drAddres("AddressTypeID"))
                        End If

                    End If
                Next
            End If

            ' Network rows stop at the first match because of the Exit For below.
            If mdsLead.Tables(4).Rows.Count > 0 Then
                Dim drNetwork As DataRow
                For Each drNetwork In mdsLead.Tables(4).Rows
                    If drNetwork("LeadID") = miLeadIDs(miCurrentElement) Then
                        ' NetworkID is used as a list index, and a null selects index 0.
                        cbNetwork.SelectedIndex = IIf(IsDBNull(drNetwork("NetworkID")), 0, drNetwork("NetworkID"))
                        ' A null renewal date shows today, unchecked, just like the missing
                        ' birthday.
                        If IsDBNull(drNetwork("RenewalDate")) Then
                            dtpRenewalDate.Value = Date.Now
                            dtpRenewalDate.Checked = False
                        Else
                            dtpRenewalDate.Value = drNetwork("RenewalDate")
                            dtpRenewalDate.Checked = True
                        End If
                        ' Monthly expenditure uses the same two-place banker's rounding as the
                        ' budget, so 99.995 shows as "100.00".
                        txtMonthlyExpenditure.Text = If(IsDBNull(drNetwork("Monthlyexpenditure")), "0", Decimal.Round(CDec(drNetwork("Monthlyexpenditure")), 2).ToString)
                        txtTarif.Text = IIf(IsDBNull(drNetwork("Tariff")), "", drNetwork("Tariff"))
                        txtHandset.Text = IIf(IsDBNull(drNetwork("Handset")), "", drNetwork("Handset"))
                        ' Leaving the loop here means later network rows for the same lead are
                        ' ignored.
                        Exit For
                    End If
                Next
            End If

            ' Opportunities load only after all controls are bound, and only when no exception
            ' occurred above.
            Me.LoadOpportunities(False)
        Catch ex As Exception
            ' Only the exception's message is shown, as a critical box. The form stays partly
            ' bound and no error is passed back to the caller.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

End Class
