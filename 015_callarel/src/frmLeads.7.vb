' Resets and fills the lead form: it clears the entry controls and the lead state, reads post code
' settings from the session's company data, binds the lookup combo boxes, and shows or hides the
' markers beside fields that must be filled. Most lookup binders take their table from the cached
' mdsDataLookups data set when it is present, and otherwise from Common.oWS. They copy it into a
' fresh DataSet, put a <<Not Set>> row with ID 0 first, and bind by Name and ID. Both marker
' routines first hide every marker through ResetMandetoryLabels, then show the ones flagged by
' rule rows, picking labels by the value in cboCustomerType, so that combo must be bound before
' they run. LeadMandatoryFieldList loads the lead rules once and shares them through cSession.
Option Compare Text
Imports System.Data.OleDb
Imports Crystal_Report_Salse_Invoice
Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports BelraTix.BelraTix

Partial Public Class frmLeads
    Inherits frmBase

#Region " Clear Screen "

    ''' <summary>
    ''' Returns the form to a new-lead state: the lead and contact IDs go to 0 and the ID list,
    ''' current element and references to Nothing, so later code sees no loaded lead. Combos with a
    ''' placeholder at index 0 are reset by index. Those reset with SelectedValue = 1 select the
    ''' entry whose ID is 1 rather than the &lt;&lt;Not Set&gt;&gt; entry with ID 0.
    ''' </summary>
    Public Sub ClearControl()
        Try
            miLeadID = 0
            miLeadIDs = Nothing
            miLeadContactID = 0
            miCurrentElement = 0
            mstrLeadReferences = Nothing

            txtFirstName.Text = ""
            txtMiddleName.Text = ""
            txtLastName.Text = ""
            ' The birth, registered and renewal pickers all start at today, passed as a
            ' dd/MMM/yyyy string that is converted back to a date on assignment.
            dtpDOB.Value = System.DateTime.Today.ToString("dd/MMM/yyyy")
            cboSex.SelectedIndex = 0
            cmbEmployeeCount.SelectedIndex = 0
            cmdLeadSource.SelectedValue = 1
            cboCustomerType.SelectedValue = 1
            txtJobTitle.Text = ""
            txtCompany.Text = ""
            txtCompanyCor.Text = ""
            txtVATNumberCor.Text = ""
            txtCompanyRegNoCor.Text = ""
            txtHandset.Text = ""
            txtBudgest.Text = ""
            dtpRegisteredDate.Value = System.DateTime.Today.ToString("dd/MMM/yyyy")
            txtPostCode.Text = ""
            txtHouseName.Text = ""
            txtAddressLine1.Text = ""
            txtAddressLine2.Text = ""
            txtAddressLine3.Text = ""
            txtAddressLine4.Text = ""
            txtAddressLine5.Text = ""
            txtCity.Text = ""
            txtState.Text = ""
            txtComunicationType1.Text = ""
            txtComunicationType2.Text = ""
            txtComunicationType3.Text = ""
            txtFax.Text = ""
            ' The PS and FPS check boxes start cleared, while the consent boxes below start
            ' ticked: third-party forwarding, marketing and each marketing channel. A new lead
            ' therefore opts in unless the user clears them.
            chkPS1.Checked = False
            chkPS2.Checked = False
            chkPS3.Checked = False
            chkFaxFPS.Checked = False
            cbNetwork.SelectedValue = 1
            cmbCampaignManager.SelectedValue = 1
            cmbCampaignManagerCorp.SelectedValue = 1
            dtpRenewalDate.Value = System.DateTime.Today.ToString("dd/MMM/yyyy")
            txtMonthlyExpenditure.Text = ""
            txtTarif.Text = ""
            txtHandset.Text = ""
            txtComment.Text = ""
            CheckBox1.Checked = False
            chkForwardInformationToThirdParties.Checked = True
            chkMarketingAllowed.Checked = True
            chkIsDecisionMakerCorp.Checked = False
            ChkVerifiedCorp.Checked = False
            txtPotentialConnections.Text = ""
            chkDecisionMakerIdentified.Checked = False
            chkMarketingByPost.Checked = True
            chkMarketingByFax.Checked = True
            chkMarketingByPhone.Checked = True
            chkMarketingByEmail.Checked = True
            chkMarketingByText.Checked = True
            lblDeleted.Visible = False
            cboTitleCor.SelectedIndex = 0
            txtFirstNameCor.Clear()
            txtLastNameCor.Clear()
            txtJobTitleCor.Clear()

            txtComunicationType7Cor.Clear()  'WorkEmail
            txtComunicationType2Cor.Clear()  'AlterEmail
            txtComunicationType1Cor.Clear()  'Mobile
            txtFaxCor.Clear()  'Fax
            txtComunicationType9Cor.Clear()  'WebSite
            txtComunicationType3Cor.Clear()  'HomePhone
            txtComunicationType10Cor.Clear()  'SkypeId
            txtFax18Cor.Clear()  'WorkPhone

            chkPS1Cor.Checked = False  'Mobile,
            chkPS2Cor.Checked = False  'AlterEmail
            chkPS3Cor.Checked = False  'HomePhone
            chkFaxFPSCor.Checked = False
            chkFax18FPSCor.Checked = False
            chkPS7Cor.Checked = False  'WorkPhone
            chkPS9Cor.Checked = False  'WorkEmail

        Catch ex As Exception
            ' Any exception stops the reset where it happened, so controls after the failing one
            ' keep their old values; the message is shown and the caller carries on.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region


#Region " Company Info "
    ''' <summary>
    ''' Copies post code lookup settings from the session's tblCompany table into form fields. When
    ''' the table is missing or has no rows, only the automation flag is turned off; the address,
    ''' identifier, account and licence fields keep whatever they held before.
    ''' </summary>
    Private Sub GetCompanyInfo()

        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUsePostCodeAutomation = False
                Exit Sub
            ElseIf cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            ' Only the first row is read; any further rows are ignored.
            With cSession.CompanyData.Tables("tblCompany").Rows(0)
                ' A null flag becomes 0, meaning automation is off. Appending "" to each text
                ' column turns a null into an empty string instead of failing the string
                ' assignment.
                mbUsePostCodeAutomation = IIf(IsDBNull(.Item("UsePostCodeAutomation")), 0, .Item("UsePostCodeAutomation"))
                msPostCodeServiceAddress = .Item("PostCodeServiceAddress") & ""
                msPostCodeSystemIdentifier = .Item("PostCodeSystemIdentifier") & ""
                msPostCodeAccountCode = .Item("PostCodeAccountCode") & ""
                msPostCodeLicenceNumber = .Item("PostCodeLicenceNumber") & ""
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region


#Region " Lead Source "
    ''' <summary>
    ''' Fills cmdLeadSource. A cached tblLeadSource is merged into a new DataSet, so the placeholder
    ''' added next goes into the copy and the cached table keeps only real sources. Without the
    ''' cache, the list comes from Common.oWS.LeadSourceList for the dealer.
    ''' </summary>
    Private Sub BindLeadSource()
        Dim dt As System.Data.DataTable, _
            ds As DataSet, _
            row As DataRow
        Try
            If Not mdsDataLookups.Tables("tblLeadSource") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("tblLeadSource"))
            Else
                ds = Common.oWS.LeadSourceList(0, cSession.DealerCode)
            End If
            With ds.Tables(0)
                row = .NewRow
                row("LeadSourceID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                ' InsertAt puts the placeholder first, so index 0 and value 0 both mean no source
                ' chosen; ClearControl picks value 1 instead.
                .Rows.InsertAt(row, 0)
            End With
            With cmdLeadSource
                .DisplayMember = "Name"
                .ValueMember = "LeadSourceID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing
            row = Nothing
        Catch ex As Exception
            ' Unlike the other binders, failures are passed up to the caller instead of being
            ' shown here.
            Throw ex
        End Try
    End Sub
#End Region


#Region " Load Country List "
    ''' <summary>
    ''' Binds cboCountry from the cached tblCountry table only. No &lt;&lt;Not Set&gt;&gt; row is
    ''' inserted, so index 0 selects the first country in that table.
    ''' </summary>
    Private Sub BindCountryList()
        Dim dt As System.Data.DataTable, _
            ds As DataSet, _
            row As DataRow
        Try
            If Not mdsDataLookups.Tables("tblCountry") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("tblCountry"))
            End If
            With ds.Tables(0)
                row = .NewRow
            End With
            With cboCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing
            row = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region


#Region " Display Mandetory Labels "
    ''' <summary>
    ''' Shows the lead rule markers. When the data set holds tblLeadMandatoryFields, only rows for
    ''' the current customer type are read: CustomerType=2 when cboCustomerType holds Corporate, and
    ''' CustomerType=1 for any other value, the placeholder included. A Nothing data set or a
    ''' missing table leaves every marker hidden.
    ''' </summary>
    Private Sub DisplayMandetoryLabels(ByVal dsLeadMandatoryFields As DataSet)
        Dim drMandetory As DataRow
        Dim MandetoryFieldID As Integer
        Dim bStatus As Boolean
        Dim drLeadMandoryFields() As DataRow
        Dim iRowsResetCount As Integer

        ResetMandetoryLabels(False)

        ' AndAlso keeps Tables from being read when the data set is Nothing; the 1 or 0 result is
        ' taken as True or False by the If below.
        Dim iTableCount As Integer = If(dsLeadMandatoryFields Is Nothing = False AndAlso dsLeadMandatoryFields.Tables.Contains("tblLeadMandatoryFields"), 1, 0)
        If iTableCount Then
            If cboCustomerType.SelectedValue = enumCustomerType.Corporate Then
                drLeadMandoryFields = dsLeadMandatoryFields.Tables("tblLeadMandatoryFields").Select("CustomerType=2")
                For iRowsResetCount = 0 To drLeadMandoryFields.Length - 1
                    drMandetory = drLeadMandoryFields(iRowsResetCount)
                    ' A null bMandatory counts as not required, and a null field ID becomes 0 via
                    ' False. Example: a CustomerType=2 row with the CorpFirstName ID and
                    ' bMandatory True shows lblFirstNameCor; the same row with bMandatory False
                    ' leaves it hidden.
                    bStatus = IIf(IsDBNull(drMandetory.Item("bMandatory")), False, drMandetory.Item("bMandatory"))
                    MandetoryFieldID = IIf(IsDBNull(drMandetory.Item("LeadMandatoryFieldID")), False, drMandetory.Item("LeadMandatoryFieldID"))
                    ' IDs with no matching Case are ignored. Label32, Label29, Label30, Label58
                    ' and lblSourceMan are driven by both the corporate and the non-corporate
                    ' lists, so the field they mark depends on the branch taken.
                    Select Case MandetoryFieldID
                        '==============
                        'Corporate Conatact 
                        '==============
                        Case Common.enumMandetoryFields.CorpCustomerSource
                            lblSourceMan.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpCompanyName
                            lblCompanyNameCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpTitile
                            lblTitleCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpFirstName
                            lblFirstNameCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpLastName
                            lblLasNameCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpJobTitle
                            lblDesignationCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpOfficePhNo
                            lblOfficePhoneCor.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpOfficeEmail
                            lblOfficeEmailCor.Visible = bStatus

                        Case Common.enumMandetoryFields.CorpHomePhNo
                            Label32.Visible = bStatus

                        Case Common.enumMandetoryFields.corpMobileNumber
                            Label29.Visible = bStatus

                        Case Common.enumMandetoryFields.CorpAlternateEmail
                            Label30.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpFax
                            Label58.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpFax18
                            Label39.Visible = bStatus
                        Case Common.enumMandetoryFields.CorpSkypeID
                            Label40.Visible = bStatus
                    End Select

                Next iRowsResetCount
            Else
                drLeadMandoryFields = dsLeadMandatoryFields.Tables("tblLeadMandatoryFields").Select("CustomerType=1")
                For iRowsResetCount = 0 To drLeadMandoryFields.Length - 1
                    drMandetory = drLeadMandoryFields(iRowsResetCount)
                    bStatus = IIf(IsDBNull(drMandetory.Item("bMandatory")), False, drMandetory.Item("bMandatory"))
                    MandetoryFieldID = IIf(IsDBNull(drMandetory.Item("LeadMandatoryFieldID")), False, drMandetory.Item("LeadMandatoryFieldID"))
                    Select Case MandetoryFieldID
                            '=============
                            'Non Corporate
                            '=============
                        Case Common.enumMandetoryFields.Title
                            Label28.Visible = bStatus
                        Case Common.enumMandetoryFields.FirstName
                            Label3.Visible = bStatus
                        Case Common.enumMandetoryFields.CustomerSource
                            lblSourceMan.Visible = bStatus
                        Case Common.enumMandetoryFields.CustomerCategoryID
                            lblCusCategory.Visible = bStatus
                        Case Common.enumMandetoryFields.MaritalStatusID
                            lblMaritalStatus.Visible = bStatus
                        Case Common.enumMandetoryFields.ResidentialStatusID
                            lblResidentialStatus.Visible = bStatus
                        Case Common.enumMandetoryFields.EmploymentTypeID
                            lblEMPType.Visible = bStatus
                        Case Common.enumMandetoryFields.EmploymentStatusID
                            lblEMPStatus.Visible = bStatus
                        Case Common.enumMandetoryFields.HomePhNo
                            Label32.Visible = bStatus
                        Case Common.enumMandetoryFields.MobileNumber
                            Label29.Visible = bStatus
                        Case Common.enumMandetoryFields.AlternateEmail
                            Label30.Visible = bStatus

                        ' CustomerHomePhoneNo sets Label58, the same marker the corporate branch
                        ' uses for CorpFax.
                        Case Common.enumMandetoryFields.CustomerHomePhoneNo
                            Label58.Visible = bStatus

                        Case Common.enumMandetoryFields.OfficePhNo
                            Label45.Visible = bStatus

                        Case Common.enumMandetoryFields.HomePNo
                            Label46.Visible = bStatus
                        Case Common.enumMandetoryFields.OfficeEmail
                            Label47.Visible = bStatus

                    End Select

                Next iRowsResetCount

            End If

        End If

    End Sub
    ''' <summary>
    ''' Reads the form-level mdsCustomerMandatoryFields and its tblCustomerMandatoryField table, not
    ''' the argument, so that field must be loaded before the call.
    ''' </summary>
    Private Sub DisplayCustomerMandetoryLabels(ByVal dsLeadMandatoryFields As DataSet)

        Dim drMandatoryField As DataRow
        Dim bStatus As Boolean, mandetoryFieldId As Integer
        ' Hiding everything first means any marker with no matching row stays hidden. There is no
        ' Try here, so errors reach the caller.
        ResetMandetoryLabels(False)
        Dim iTableCount As Integer = If(Not (mdsCustomerMandatoryFields Is Nothing) AndAlso mdsCustomerMandatoryFields.Tables.Contains("tblCustomerMandatoryField"), 1, 0)
        If iTableCount = 0 Then Exit Sub
        Dim sMandatoryType As String = ""
        ' The validation level chooses which column of each row holds the flag. Example: with
        ' ConnectionPrePay, a row whose ConnectionPrePay column is True shows its marker, and a
        ' null in that column hides it.
        If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
            sMandatoryType = "NonConnection"
        ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
            sMandatoryType = "ConnectionPrePay"
        ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
            sMandatoryType = "ConnectionNewContact"
        End If


        ' Rows are read in table order. Fax and ResidentialStatus both set lblResidentialStatus,
        ' so whichever of those rows is read last decides that marker.
        For Each drMandatoryField In mdsCustomerMandatoryFields.Tables("tblCustomerMandatoryField").Rows
            bStatus = IIf(IsDBNull(drMandatoryField.Item(sMandatoryType)), False, drMandatoryField.Item(sMandatoryType))
            mandetoryFieldId = IIf(IsDBNull(drMandatoryField.Item("CustomerMandatoryFieldID")), False, drMandatoryField.Item("CustomerMandatoryFieldID"))
            Select Case mandetoryFieldId
                Case Common.enumCustomerMandetoryFields.FirstName
                    ' Most cases pick the corporate label when cboCustomerType holds Corporate and
                    ' the individual label otherwise. Cases tested with <> change nothing for
                    ' corporate leads, which leaves the marker hidden from the reset.
                    If (cboCustomerType.SelectedValue = enumCustomerType.Corporate) Then
                        lblFirstNameCor.Visible = bStatus
                    Else
                        Label28.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.LastName
                    If (cboCustomerType.SelectedValue = enumCustomerType.Corporate) Then
                        lblLasNameCor.Visible = bStatus
                    Else
                        Label3.Visible = bStatus

                    End If
                Case Common.enumCustomerMandetoryFields.OfficePhone
                    If (cboCustomerType.SelectedValue = enumCustomerType.Corporate) Then
                        lblOfficePhoneCor.Visible = bStatus
                    Else
                        Label45.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.HomePhone
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then

                        Label46.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.OfficeEmail
                    If (cboCustomerType.SelectedValue = enumCustomerType.Corporate) Then
                        lblOfficeEmailCor.Visible = bStatus
                    Else
                        Label47.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.MobileNumber
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        Label20.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.AlternateEmail
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        Label22.Visible = bStatus
                    End If
                ' Optout, Email18, OutOptIn, Pricingrateplan, Monthly and CreaditCheckNumber have
                ' no marker here, so their flags have no effect.
                Case Common.enumCustomerMandetoryFields.Optout

                Case Common.enumCustomerMandetoryFields.Fax
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        lblResidentialStatus.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.WorkPhone
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        Label23.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.Email18
                    'Not Applicable
                Case Common.enumCustomerMandetoryFields.MaritalStatus
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        lblMaritalStatus.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.ResidentialStatus
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        lblResidentialStatus.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.EmploymentType
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        lblEMPType.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.EmploymentStatus
                    If (cboCustomerType.SelectedValue <> enumCustomerType.Corporate) Then
                        lblEMPStatus.Visible = bStatus
                    End If
                Case Common.enumCustomerMandetoryFields.OutOptIn
                    ' Not Applicable
                Case Common.enumCustomerMandetoryFields.CustomerSource
                    lblSourceMan.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.Pricingrateplan

                Case Common.enumCustomerMandetoryFields.Monthly

                Case Common.enumCustomerMandetoryFields.CreaditCheckNumber

                ' From CustomerType on, the markers are set whatever the customer type.
                Case Common.enumCustomerMandetoryFields.CustomerType
                    Label29.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.CustomerSize
                    Label30.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.NetworkOperator
                    Label31.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.AddressType
                    Label35.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.POBox
                    Label37.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.ReachOnAddress
                    Label38.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.Fax18
                    Label58.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.Facebook
                    Label39.Visible = bStatus
                Case Common.enumCustomerMandetoryFields.Twitter
                    Label40.Visible = bStatus
            End Select
        Next
        ' Because this runs after the loop, it overrides any row: the company name and
        ' registration number markers are always shown for corporate leads and hidden for all
        ' others.
        If (cboCustomerType.SelectedValue = enumCustomerType.Corporate) Then
            lblCompanyNameCor.Visible = True
            lblCompanyRegNo.Visible = True
        Else
            lblCompanyNameCor.Visible = False
            lblCompanyRegNo.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' lblCompanyRegNo is not set here, so a reset leaves that marker as it was.
    ''' </summary>
    Private Sub ResetMandetoryLabels(ByVal bEnable As Boolean)

        ' Callers in this file pass False to hide every marker before the rule rows turn the
        ' required ones back on; True would show them all.
        Try
            'customer
            'COMMUNICATION
            Label28.Visible = bEnable
            Label3.Visible = bEnable
            Label45.Visible = bEnable
            Label46.Visible = bEnable
            Label47.Visible = bEnable
            Label20.Visible = bEnable
            Label22.Visible = bEnable
            lblResidentialStatus.Visible = bEnable
            Label23.Visible = bEnable
            ' In Your demography

            lblMaritalStatus.Visible = bEnable
            lblResidentialStatus.Visible = bEnable
            lblCusCategory.Visible = bEnable
            Label32.Visible = bEnable
            lblEMPType.Visible = bEnable
            lblEMPStatus.Visible = bEnable

            'In your sales 
            lblSourceMan.Visible = bEnable
            Label29.Visible = bEnable
            Label30.Visible = bEnable
            Label31.Visible = bEnable
            Label35.Visible = bEnable

            'In your address
            Label37.Visible = bEnable
            Label38.Visible = bEnable
            Label58.Visible = bEnable
            Label39.Visible = bEnable
            Label40.Visible = bEnable

            'company
            lblTitleCor.Visible = bEnable
            lblCompanyNameCor.Visible = bEnable
            lblFirstNameCor.Visible = bEnable
            lblLasNameCor.Visible = bEnable
            lblDesignationCor.Visible = bEnable
            lblOfficePhoneCor.Visible = bEnable
            lblOfficeEmailCor.Visible = bEnable

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region


#Region " Bind Sex Type "
    ''' <summary>
    ''' The list is built in memory rather than from mdsDataLookups or the service. Only the
    ''' placeholder goes through TranslateText; Female and Male are shown as written.
    ''' </summary>
    Private Sub BindSex()
        Dim dt As DataTable, ds As DataSet, row As DataRow
        Try
            ds = New DataSet
            Dim tbl As DataTable
            tbl = ds.Tables.Add
            tbl.Columns.Add("Name")
            tbl.Columns.Add("ID", GetType(Integer)).AutoIncrement = True

            ' Rows are added in this order, so index and ID 0 are <<Not Set>>, 1 Female, 2 Male.
            ' ClearControl relies on index 0 to clear the choice.
            row = tbl.NewRow
            row("Name") = mCommon.TranslateText("<<Not Set>>")
            tbl.Rows.Add(row)
            row = Nothing

            row = tbl.NewRow
            row("Name") = "Female"
            tbl.Rows.Add(row)

            row = Nothing

            row = tbl.NewRow
            row("Name") = "Male"
            tbl.Rows.Add(row)

            With cboSex
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0

            End With
            ds = Nothing
            row = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region

#Region "CustomerType"
    ''' <summary>
    ''' Follows the lead source pattern. The marker routines compare this combo's selected value
    ''' with enumCustomerType.Corporate, so it must be bound before they run.
    ''' </summary>
    Private Sub BindCustomerType()
        Dim dt As System.Data.DataTable, _
            ds As DataSet, _
            row As DataRow
        Try
            If Not mdsDataLookups.Tables("tblCustomerType") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("tblCustomerType"))
            Else
                ds = Common.oWS.CustomerTypeList(0, cSession.DealerCode)
            End If
            With ds.Tables(0)
                row = .NewRow
                row("CustomerTypeID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                .Rows.InsertAt(row, 0)
            End With
            With cboCustomerType
                .DisplayMember = "Name"
                .ValueMember = "CustomerTypeID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing
            row = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region
#Region "Address Type"
    ''' <summary>
    ''' Binds address types from the cached table named AddressType, which has no tbl prefix, or
    ''' from the service.
    ''' </summary>
    Private Sub BindAddressType()

        Dim dt As System.Data.DataTable, ds As DataSet, row As DataRow


        Try
            If Not mdsDataLookups.Tables("AddressType") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("AddressType"))
            Else

                ds = Common.oWS.AddressTypeList(0, cSession.DealerCode)
            End If

            With ds.Tables(0)
                row = .NewRow
                row("AddressTypeID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                .Rows.InsertAt(row, 0)

            End With

            With cboAddressType
                .DisplayMember = "Name"
                .ValueMember = "AddressTypeID"
                .DataSource = ds.Tables(0)
                ' Index 1 preselects the first real address type rather than the placeholder,
                ' which needs at least one row besides <<Not Set>>. With only the placeholder the
                ' assignment fails and the error is shown.
                .SelectedIndex = 1
            End With

            ds = Nothing

            row = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")

        End Try

    End Sub
#End Region

#Region "Marital Status"

    ''' <summary>
    ''' Same cache-or-service pattern for marital status, starting on &lt;&lt;Not Set&gt;&gt;.
    ''' </summary>
    Private Sub BindMaritalStatus()
        Dim dt As System.Data.DataTable, ds As DataSet, row As DataRow
        Try
            If Not mdsDataLookups.Tables("tblMaritalStatus") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("tblMaritalStatus"))
            Else
                ds = Common.oWS.MaritalStatusList(0, cSession.DealerCode)
            End If
            With ds.Tables(0)
                row = .NewRow
                row("MaritalStatusID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                .Rows.InsertAt(row, 0)
            End With

            With cmbMaritalStatus
                .DisplayMember = "Name"
                .ValueMember = "MaritalStatusID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub
#End Region

#Region "Load Employment Status"
    ''' <summary>
    ''' Same pattern for employment status. The cached table is looked up under the name
    ''' tblEmplomentStatus, so a lookup stored under any other name sends every call to the service.
    ''' </summary>
    Private Sub LoadEmplomentStatus()
        Dim dt As System.Data.DataTable, ds As DataSet, row As DataRow
        Dim intResidentialStatusID As Integer
        Try
            If Not mdsDataLookups.Tables("tblEmplomentStatus") Is Nothing Then
                ds = New DataSet

                ds.Merge(mdsDataLookups.Tables("tblEmplomentStatus"))
            Else
                ds = Common.oWS.EmploymentStatusList(0, cSession.DealerCode)
            End If


            With ds.Tables(0)
                row = .NewRow
                row("EmploymentStatusID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                .Rows.InsertAt(row, 0)
            End With

            With cmbEmploymentStatus
                .DisplayMember = "Name"
                .ValueMember = "EmploymentStatusID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub
#End Region

#Region "Residential status"
    ''' <summary>
    ''' Same pattern for residential status. ID 0 is the placeholder, so SelectedValue reads 0 while
    ''' nothing is chosen.
    ''' </summary>
    Private Sub LoadResidentialStatus()

        Dim dt As System.Data.DataTable, ds As DataSet, row As DataRow
        Dim intResidentialStatusID As Integer


        Try

            If Not mdsDataLookups.Tables("tblResidentialStatus") Is Nothing Then
                ds = New DataSet
                ds.Merge(mdsDataLookups.Tables("tblResidentialStatus"))
            Else
                ds = Common.oWS.ResidentialStatusList(0, cSession.DealerCode)
            End If

            With ds.Tables(0)
                row = .NewRow
                row("ResidentialStatusID") = 0
                row("Name") = mCommon.TranslateText("<<Not Set>>")
                .Rows.InsertAt(row, 0)

            End With

            With cmbResidentialStatus
                .DisplayMember = "Name"
                .ValueMember = "ResidentialStatusID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0


            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub
#End Region


#Region " Lead Mandatory Field List "
    ''' <summary>
    ''' Loads the lead rules used by DisplayMandetoryLabels at most once per form. Nothing happens
    ''' when they are already loaded or when FromSaleBase or FromCustomerCall is set;
    ''' mdsLeadMandatoryFields then keeps its value.
    ''' </summary>
    Private Sub LeadMandatoryFieldList()

        Try
            If Not mdsLeadMandatoryFields Is Nothing OrElse FromSaleBase Or FromCustomerCall Then Exit Sub
            ' The session copy is shared across forms. Only when it is empty is the service asked,
            ' and the result is stored back so the next form skips the call.
            If Not cSession.LeadMandetoryFields Is Nothing Then
                mdsLeadMandatoryFields = cSession.LeadMandetoryFields
            Else
                mdsLeadMandatoryFields = Common.oWS.LeadMandatoryFieldListAll(cSession.DealerCode)
                cSession.LeadMandetoryFields = mdsLeadMandatoryFields
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region


End Class
