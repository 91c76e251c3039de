' Populates the lead form's lookup drop-downs, loads one lead from the web service and checks that
' required fields are filled. LoadAllData drives the sequence: it resets the individual and
' corporate contact controls, calls LoadLead and then SetLeadReference, and fetches the shared
' lookup cache mdsDataLookups. Only after that does it run the Bind and Load routines. Each of
' those routines copies its table out of the cache, or calls the web service when the cache lacks
' that table. It then inserts a "<<Not Set>>" row with ID 0 at the top, and validateInput treats
' ID 0 as "nothing chosen". Every routine catches its own exceptions, shows the message in a box
' and returns, so a failure in one step does not stop the steps after it.
Option Compare Text

Imports callarel.ws
Imports callarel.BaseClasses
Imports callarel.mCommon
Imports callarel.cDataAccess
Imports System.Collections.Generic
Imports callarel.clsReference
Imports System.Math
Imports System.data.SqlClient
Imports callarel.Common
Imports callarel.cSession
Imports Microsoft.Office.Interop
Imports callarel.ws.ws
Imports salestar.PDFGenarator.Salestar.Common
Imports Calritro.View.Common

Partial Public Class frmLeads
    Inherits frmBase

    Private Sub LoadEmploymentType()
        Try

            Dim drEmployment As DataRow
            Dim dsEmployment As DataSet

            ' The cache table is merged into a fresh DataSet so that inserting the "<<Not Set>>"
            ' row changes only this copy and leaves the shared lookup table as it was.
            If mdsDataLookups.Tables("tblEmploymentType") IsNot Nothing Then
                dsEmployment = New DataSet
                dsEmployment.Merge(mdsDataLookups.Tables("tblEmploymentType"))
            Else

                dsEmployment = oWS.EmploymentTypeList(0, cSession.DealerCode)

            End If

            ' The placeholder row goes in at index 0 with ID 0, so SelectedIndex 0 shows "<<Not
            ' Set>>" and SelectedValue 0 means no employment type was picked.
            drEmployment = dsEmployment.Tables(0).NewRow
            drEmployment("EmploymentTypeID") = 0
            drEmployment("Name") = TranslateText("<<Not Set>>", "")
            dsEmployment.Tables(0).Rows.InsertAt(drEmployment, 0)

            With cmbEmploymentType
                .DisplayMember = "Name"
                .ValueMember = "EmploymentTypeID"
                .DataSource = dsEmployment.Tables(0)
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as LoadEmploymentType, but fills cboDemographicCategory1 from the
    ''' demographic category table.
    ''' </summary>
    Private Sub BindDemograpicCategory()
        ' This will bind only demographic category
        Try

            Dim drdemographicType As DataRow
            Dim dsdemographicType As DataSet

            If mdsDataLookups.Tables("tblDemographicCategory") IsNot Nothing Then
                dsdemographicType = New DataSet
                dsdemographicType.Merge(mdsDataLookups.Tables("tblDemographicCategory"))
            Else

                dsdemographicType = oWS.DemographicCategoryList(0, cSession.DealerCode)

            End If

            drdemographicType = dsdemographicType.Tables(0).NewRow
            drdemographicType("DemographicCategoryID") = 0
            drdemographicType("Name") = TranslateText("<<Not Set>>", "")
            dsdemographicType.Tables(0).Rows.InsertAt(drdemographicType, 0)

            With cboDemographicCategory1
                .DisplayMember = "Name"
                .ValueMember = "DemographicCategoryID"
                .DataSource = dsdemographicType.Tables(0)
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    Private Sub BindContactCategory()
        ' This will bind only contact category
        Try

            Dim drContactCategory As DataRow
            Dim dsContactCategory As DataSet
            Dim dv_ContactCategory, dv_ContactCategoryCorp As DataView

            ' The web service fallback runs only when the cached lookup set has no contact
            ' category table.
            If mdsDataLookups.Tables("tblContactCategory") IsNot Nothing Then
                dsContactCategory = New DataSet
                dsContactCategory.Merge(mdsDataLookups.Tables("tblContactCategory"))
            Else

                dsContactCategory = oWS.ContactCategoryList(0, cSession.DealerCode)

            End If

            drContactCategory = dsContactCategory.Tables(0).NewRow
            drContactCategory("ContactCategoryID") = 0
            drContactCategory("Name") = TranslateText("<<Not Set>>", "")
            dsContactCategory.Tables(0).Rows.InsertAt(drContactCategory, 0)
            ' Each combo gets its own copy of the table, so the two RowFilters and the two
            ' selections work independently of each other.
            dv_ContactCategoryCorp = dsContactCategory.Tables(0).Copy.DefaultView
            dv_ContactCategory = dsContactCategory.Tables(0).Copy.DefaultView

            ' ISNULL maps a missing CustomerTypeID to 0, so untyped rows, including the "<<Not
            ' Set>>" row, pass both filters. A row with CustomerTypeID 1 shows only here, and a
            ' row with CustomerTypeID 2 shows only in the corporate combo.
            dv_ContactCategory.RowFilter = "ISNULL(CustomerTypeID,0) <> 2" 'Type = 2 corporate
            dv_ContactCategoryCorp.RowFilter = "ISNULL(CustomerTypeID,0) <> 1" 'Type = 1 Individual

            With cboContactCategory
                .DisplayMember = "Name"
                .ValueMember = "ContactCategoryID"
                .DataSource = dv_ContactCategory
                .SelectedIndex = 0
            End With

            With cboContactCategoryCorp
                .DisplayMember = "Name"
                .ValueMember = "ContactCategoryID"
                .DataSource = dv_ContactCategoryCorp
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ' Bind Industry Dropdown
    Private Sub BindIndustry()
        Try
            Dim drIndustry As DataRow
            Dim dsIndustry As DataSet

            ' Uses the cache when it has the industry table. Unlike the other lookups, the service
            ' fallback takes only the dealer code.
            If mdsDataLookups.Tables("tblIndustryCategory") IsNot Nothing Then
                dsIndustry = New DataSet
                dsIndustry.Merge(mdsDataLookups.Tables("tblIndustryCategory"))
            Else
                dsIndustry = oWS.IndustryCategoryList(cSession.DealerCode)
            End If

            drIndustry = dsIndustry.Tables(0).NewRow
            drIndustry("IndustryCategoryID") = 0
            drIndustry("Name") = TranslateText("<<Not Set>>", "")
            dsIndustry.Tables(0).Rows.InsertAt(drIndustry, 0)

            With cmbIndustry
                .DisplayMember = "Name"
                .ValueMember = "IndustryCategoryID"
                .DataSource = dsIndustry.Tables(0)
                .SelectedIndex = 0
            End With

            ' Clearing the locals leaves the bound table alive only through cmbIndustry's
            ' DataSource.
            dsIndustry = Nothing
            drIndustry = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#Region "Start Up Functions"
    ''' <summary>
    ''' Resets the form and reloads the current lead and all lookups. The lead must be loaded before
    ''' lookups are bound, because BindLookupsDetails runs only when miLeadID is non-zero after
    ''' LoadLead.
    ''' </summary>
    Private Sub LoadAllData()

        Try

            'Call load data of a lead

            ' This will initially fill the requried data for form feedback
            txtComunicationType3Cor.Clear()
            ' The corporate contact fields are cleared so that values from a previously shown lead
            ' do not carry over.
            txtComunicationType9Cor.Clear()
            txtFaxCor.Clear()
            txtComunicationType1Cor.Clear()
            txtComunicationType2Cor.Clear()
            txtComunicationType7Cor.Clear()
            txtJobTitleCor.Clear()
            txtLastNameCor.Clear()
            txtFirstNameCor.Clear()

            txtComunicationType10Cor.Clear()
            txtFax18Cor.Clear()

            'Clear all the individuals customer elements
            txtComunicationType1.Text = ""
            txtComunicationType2.Text = ""
            txtComunicationType3.Text = ""
            txtFax.Text = ""
            ' Resets the checkboxes and their colours to the default system text colour, for both
            ' the individual and the corporate layouts.
            chkPS1.Checked = False
            chkPS2.Checked = False
            chkPS3.Checked = False
            chkFaxFPS.Checked = False
            chkPS1.ForeColor = SystemColors.ControlText
            chkPS2.ForeColor = SystemColors.ControlText
            chkPS3.ForeColor = SystemColors.ControlText
            chkFaxFPS.ForeColor = SystemColors.ControlText

            'Clear all corporate customer elements
            chkPS1Cor.Checked = False
            chkPS2Cor.Checked = False
            chkPS3Cor.Checked = False
            chkFaxFPSCor.Checked = False
            chkFax18FPSCor.Checked = False
            chkPS7Cor.Checked = False
            chkPS10Cor.Checked = False
            chkPS9Cor.Checked = False

            chkPS1Cor.ForeColor = SystemColors.ControlText
            chkPS2Cor.ForeColor = SystemColors.ControlText
            chkPS3Cor.ForeColor = SystemColors.ControlText
            chkFaxFPSCor.ForeColor = SystemColors.ControlText
            chkFax18FPSCor.ForeColor = SystemColors.ControlText
            chkPS7Cor.ForeColor = SystemColors.ControlText
            chkPS10Cor.ForeColor = SystemColors.ControlText
            chkPS9Cor.ForeColor = SystemColors.ControlText

            'Clear optins
            chkMarketingAllowed.Checked = True
            chkForwardInformationToThirdParties.Checked = True
            chkIsDecisionMakerCorp.Checked = False
            ChkVerifiedCorp.Checked = False
            txtPotentialConnections.Clear()

            ' With a list of lead IDs, the lead shown is the one at miCurrentElement. An empty
            ' list loads nothing and leaves miLeadID at its previous value.
            If miLeadIDs IsNot Nothing Then
                If miLeadIDs.Length >= 1 Then
                    miLeadID = miLeadIDs(miCurrentElement)
                    LoadLead()
                    SetLeadReference()
                End If
            Else
                ' Clearing miLeadID makes LoadLead take its new-lead branch, and lets
                ' SetLeadReference generate a new reference.
                miLeadID = Nothing
                LoadLead()
                SetLeadReference()
            End If

            ' The sales and call toolbars are shown only for a saved lead, that is, one with a
            ' non-zero ID.
            If miLeadID = 0 Then
                tsSales.Visible = False
                tsCall.Visible = False
            Else
                tsSales.Visible = True
                tsCall.Visible = True
            End If


            'Load all lookups lists
            mdsDataLookups = New DataSet
            ' One service call returns every lookup table. The Bind and Load routines below read
            ' from it, so it has to be set before they run.
            mdsDataLookups = oWS.LeadAllDataLoad(0, cSession.DealerCode)

            BindTitle()                         'Bind Title list to title combo.
            BindCountryList()                   'Billing address country
            BindSex()                           'Load Sex
            BindCustomerType()                  'Customer type
            BindLeadSource()                    'Lead Source list
            BindNetWork()                       'Network
            BindAddressType()                   'Address type
            BindMaritalStatus()
            LoadEmplomentStatus()
            LoadResidentialStatus()
            LoadEmploymentType()
            BindContactCategory()
            BindIndustry()
            BindEmployeeCountLevel()

            ' An existing lead gets its saved values pushed into the controls. A new lead instead
            ' has the created-customer link cleared and hidden, and the answer shown as "No".
            If miLeadID <> 0 Then
                BindLookupsDetails()
            Else
                lnkCreatedCustomer.Text = ""
                intCreatedCustomerID = 0
                intCreatedCustomerType = 0
                lnkCreatedCustomer.Visible = False
                lblCustomerCreatedAnswer.Text = "No"
            End If

            SetNavigationButton()

            'Fill all mendetery fields into a storage
            LeadMandatoryFieldList()
            If FromSaleBase = True Or FromCustomerCall = True Then
                DisplayCustomerMandetoryLabels(mdsCustomerMandatoryFields)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub
#End Region

#Region "Lead Reference & Lead"
    ''' <summary>
    ''' Sets lblLeadRef to a known reference when one exists, and otherwise asks for a new one for
    ''' an unsaved lead.
    ''' </summary>
    Private Sub SetLeadReference()

        Try

            If mstrLeadReferences IsNot Nothing Then

                If mstrLeadReferences.Length >= 1 Then

                    ' When the array has entries, both branches read the element at index 0 unless
                    ' miCurrentElement is negative. For an existing lead, LoadLead has already
                    ' replaced the array with a one-element array holding that lead's reference.
                    If miCurrentElement > 0 Then
                        lblLeadRef.Text = mstrLeadReferences(0)
                    Else
                        lblLeadRef.Text = mstrLeadReferences(miCurrentElement)
                    End If

                Else
                    If miLeadID = 0 Then
                        ' A new reference is generated from the logged-in site and workstation
                        ' only for an unsaved lead. A saved lead with no references keeps whatever
                        ' label text it had.
                        lblLeadRef.Text = GetNextReference(LogedInSiteID, cSession.LogedInWorkstationID, 30)
                    End If
                End If

            Else
                If miLeadID = 0 Then
                    lblLeadRef.Text = GetNextReference(LogedInSiteID, cSession.LogedInWorkstationID, 30)
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the full lead DataSet and splits it into per-topic DataSets that the rest of the
    ''' form reads.
    ''' </summary>
    Public Sub LoadLead()

        Try
            Dim _status As New Calritro.View.Common.ws.cSalestarAuthentication

            _status.UserName = cSession.UserName
            _status.Password = cSession.Password

            ' The credentials are attached to the shared service proxy before any lead call, so
            ' each request made below carries the current user's login.
            Common.oWS.cSalestarAuthenticationValue = _status


            If miLeadID = 0 Then
                ' Passing -1 requests the empty lead structure. The contact ID is taken from its
                ' second table when that table has a row, and is cleared otherwise.
                mdsLead = oWS.LeadDataList(-1, cSession.DealerCode)

                If mdsLead.Tables(1).Rows.Count > 0 Then
                    miContactID = mdsLead.Tables(1).Rows(0)("LeadContactId")
                Else
                    miContactID = Nothing
                End If
            Else
                ' For a saved lead, table 1 holds the contact and table 0 holds the lead row whose
                ' LeadReference becomes the only entry in mstrLeadReferences. This assumes table 0
                ' has at least one row.
                mdsLead = oWS.LeadDataList(miLeadID, cSession.DealerCode)

                If Not (mdsLead Is Nothing) AndAlso mdsLead.Tables.Count > 0 Then
                    If Not (mdsLead.Tables(1) Is Nothing) AndAlso mdsLead.Tables(1).Rows.Count > 0 Then
                        miContactID = mdsLead.Tables(1).Rows(0)("LeadContactId")
                    End If
                End If

                Dim temp_fieldStr() As String

                ReDim temp_fieldStr(0)
                temp_fieldStr(0) = mdsLead.Tables(0).Rows(0)("LeadReference")

                Dim fieldArray() As String = temp_fieldStr
                ReDim mstrLeadReferences(0)
                mstrLeadReferences = fieldArray
            End If

            ' Each Merge copies one named table into its own new DataSet, so later edits to one
            ' topic do not touch mdsLead's tables.
            mdsLeadContactComunication = New DataSet
            mdsLeadContactComunication.Merge(mdsLead.Tables("tblLeadContactCommunication"))

            mdsLeadContactAddress = New DataSet
            mdsLeadContactAddress.Merge(mdsLead.Tables("tblLeadContactAddress"))

            mdsLeadContact = New DataSet
            mdsLeadContact.Merge(mdsLead.Tables("tblLeadContact"))

            mdsLeadOpportunity = New DataSet
            mdsLeadOpportunity.Merge(mdsLead.Tables("tblLeadOpportunity"))

            mdsLeadContactOther = New DataSet
            mdsLeadContactOther.Merge(mdsLead.Tables("tblLeadContactOther"))
            ' The main contact rows are merged into the other-contacts table, so that table holds
            ' the primary contact as well as the others. Where a primary key is defined, rows with
            ' matching keys are updated rather than added twice.
            mdsLeadContactOther.Tables("tblLeadContactOther").Merge(mdsLead.Tables("tblLeadContact"))

            mdsLeadContactComunicationOther = New DataSet
            mdsLeadContactComunicationOther.Merge(mdsLead.Tables("tblLeadContactCommunicationOther"))
            ' Does the same for communications, adding the primary contact's communication rows to
            ' the other-communications table.
            mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").Merge(mdsLead.Tables("tblLeadContactCommunication"))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds mdsLeadContactComunication from the already loaded lead when it has a communication
    ''' table. Otherwise it fetches the list from the service by contact ID, using -1 when there is
    ''' no contact.
    ''' </summary>
    Public Sub LoadContactCommunication()      'Load all Communication of lead

        Try

            If mdsLead.Tables("tblLeadContactCommunication").Rows IsNot Nothing Then
                mdsLeadContactComunication = New DataSet
                mdsLeadContactComunication.Merge(mdsLead.Tables("tblLeadContactCommunication"))
            Else
                mdsLeadContactComunication = New DataSet

                If miContactID = 0 Then
                    mdsLeadContactComunication = oWS.LeadContactCommunicationList(-1, cSession.DealerCode)
                Else
                    mdsLeadContactComunication = oWS.LeadContactCommunicationList(miContactID, cSession.DealerCode)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Validations"
    ''' <summary>
    ''' Returns False when any required field is empty, and passes back in MissingInfoList a
    ''' description of every missing item.
    ''' </summary>
    Public Function validateInput(ByRef MissingInfoList As String) As Boolean
        Dim RetValue As Boolean = True

        ' The first group of checks adds items prefixed with ", ", and the later checks add
        ' "Please ..." sentences on new lines. For example, a missing first name and post code
        ' give ", Lead first name" followed by a new line and "Please enter Post code.".
        MissingInfoList = ""
        'Checks whether the required fields have been filled with data
        If Trim(lblLeadRef.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(lblLeadRef.Text.Replace(":", "")))
        End If

        If Trim(txtFirstName.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & ", " & "Lead first name"
        End If

        If Trim(txtLastName.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & ", " & "Lead last name"
        End If

        ' The drop-down checks run only when the field's mandatory label is visible. A
        ' SelectedValue of 0 is the "<<Not Set>>" placeholder row.
        If lblCusCategory.Visible = True Then
            If cboCustomerType.SelectedValue = 0 Then
                RetValue = False
                MissingInfoList = MissingInfoList & ", " & "Customer type"
            End If
        End If

        If lblSourceMan.Visible = True Then
            If cmdLeadSource.SelectedValue = 0 Then
                RetValue = False
                ' The missing-item text is taken from the on-screen label, lower-cased with its
                ' colon removed, so it follows the translated caption.
                MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label16.Text.Replace(":", "")))
            End If
        End If

        If lblMaritalStatus.Visible = True Then
            If cmbMaritalStatus.SelectedValue = 0 Then
                RetValue = False
                MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label13.Text.Replace(":", "")))
            End If
        End If

        If lblResidentialStatus.Visible = True Then
            If cmbResidentialStatus.SelectedValue = 0 Then
                RetValue = False
                MissingInfoList = MissingInfoList & vbNewLine & "Please select " & LCase(Trim(Label36.Text.Replace(":", ""))) & "."
            End If
        End If

        If lblEMPType.Visible = True Then
            If cmbEmploymentType.SelectedValue = 0 Then
                RetValue = False
                MissingInfoList = MissingInfoList & vbNewLine & "Please select " & LCase(Trim(Label34.Text.Replace(":", ""))) & "."
            End If
        End If

        If lblEMPStatus.Visible = True Then
            If cmbEmploymentStatus.SelectedValue = 0 Then
                RetValue = False
                MissingInfoList = MissingInfoList & vbNewLine & "Please select " & LCase(Trim(Label33.Text.Replace(":", ""))) & "."
            End If
        End If

        ' The address and contact checks below always run, whatever the visibility of the
        ' mandatory labels.
        If Trim(txtPostCode.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter Post code."
        End If

        If Trim(txtAddressLine1.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter Address."
        End If

        If Trim(txtCity.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter City."
        End If

        If Trim(txtComunicationType1.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter Phone number."
        End If

        If Trim(txtComunicationType2.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter Mobile number."
        End If

        If Trim(txtComunicationType3.Text) = "" Then
            RetValue = False
            MissingInfoList = MissingInfoList & vbNewLine & "Please enter Email address."
        End If

        Return RetValue

    End Function
#End Region

End Class
