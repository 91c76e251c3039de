' Shows an imported lead beside the existing customer it is suspected to duplicate, one pair at a
' time, and lets the user overwrite the customer with the lead's details. On load, BindData sends
' the lead table to the web service and stores the reply in dsResult. MoveRowData then paints the
' pair at intCurrentRowIndex into either the personal or the corporate panels and records that
' pair's IDs. SetControlText colours each customer and lead text box pair to show blanks and
' differences, and ReSetControlText runs it in bulk. Accepting builds a one-row request from the
' stored IDs, sends it, rebinds, and then shows the lead values in the customer boxes. Option
' Compare Text makes every string = and <> in this file case-insensitive, so values that differ
' only in case are not marked as different.
Option Compare Text

Imports System.Windows.Forms
Imports Calritro.View.Common

Partial Public Class frmSuspectedDuplicateReview
    Inherits frmBase

    Private intLeadImportID As Integer = -1
    ''' <summary>
    ''' Does not assign dtLeads; BindData only calls the service when dtLeads holds at least one
    ''' row.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal dtLeadList As DataTable)
        InitializeComponent()
        ' Keeps a reference to the caller's table rather than a copy, so the TableName change that
        ' BindData makes is seen by the caller too.
        dtLeads = dtLeadList
    End Sub

    ''' <summary>
    ''' The lead import's customer type; each pair shown sets the one of its lead.
    ''' </summary>
    Public WriteOnly Property CustomerTypeID() As Integer
        Set(ByVal value As Integer)
            ' Until MoveRowData shows a pair, this value alone decides which panel set
            ' ReSetControlText makes visible; 2 selects the corporate set.
            intCustomerTypeID = value
        End Set
    End Property


    ''' <summary>
    ''' IDs of the lead and customer on screen. -1 means no pair is loaded, and GetCurrentData
    ''' builds nothing unless both are above zero.
    ''' </summary>
    Private intLeadID As Integer = -1
    Private intCustomerID As Integer = -1
    ''' <summary>
    ''' Object type of the customer row on screen, passed on unchanged in the accept request.
    ''' </summary>
    Private intObjectType As Integer = 1
    ''' <summary>
    ''' Position in the result tables. It survives BindData, so after an accept the form returns to
    ''' the same pair, clamped if the list got shorter.
    ''' </summary>
    Private intCurrentRowIndex As Integer = 0
    ''' <summary>
    ''' Clamps intIndex into the result rows and sets Previous/Next to match. It stores the pair's
    ''' IDs for GetCurrentData, then fills one panel set and calls SetControlText on each field pair
    ''' to mark differences.
    ''' </summary>
    Private Sub MoveRowData(ByVal intIndex As Integer)

        Try
            ' The corporate panels start hidden, but the personal ones change only once a pair is
            ' found, so with no data they keep whatever visibility they had.
            pnlCorporate1.Visible = False
            pnlCorporate2.Visible = False

            ' Nothing is filled in unless the lead list and both result tables hold rows. When
            ' they don't, the corporate panels get hidden and the pair IDs are cleared.
            If ((dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0) _
                AndAlso (dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows.Count > 0) _
                AndAlso (dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows.Count > 0)) Then

                Dim drLead As DataRow
                Dim drCustomer As DataRow
                ' The count comes from the leads table only; the customer row is read at the same
                ' position, so the two result tables are treated as parallel lists.
                Dim intRowCount As Integer = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows.Count

                ' Clamping with 5 rows: -3 or 0 show row 0 with Previous off, 7 shows row 4 with
                ' Next off, and 2 shows row 2 with both on.
                If intIndex < 0 Or intIndex = 0 Then
                    intCurrentRowIndex = 0
                    btnPrevious.Enabled = False
                    btnNext.Enabled = True

                ElseIf intIndex >= intRowCount Then
                    intCurrentRowIndex = intRowCount - 1
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False

                ElseIf intIndex < intRowCount AndAlso intIndex > 0 Then
                    intCurrentRowIndex = intIndex
                    btnPrevious.Enabled = True
                    btnNext.Enabled = True

                    ' An index pointing exactly at the last row, e.g. 4 of 5, lands in this branch
                    ' rather than the one above, so Next is turned off here.
                    If intIndex + 1 = intRowCount Then
                        btnPrevious.Enabled = True
                        btnNext.Enabled = False
                    End If

                End If

                ' Runs after the branches so a single pair always ends with both buttons off, even
                ' though the first branch turned Next on.
                If intRowCount = 1 Then
                    btnPrevious.Enabled = False
                    btnNext.Enabled = False
                End If

                drLead = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows(intCurrentRowIndex)
                drCustomer = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows(intCurrentRowIndex)

                If (drLead IsNot Nothing AndAlso drCustomer IsNot Nothing) Then
                    intLeadID = CInt(drLead.Item("LeadID"))
                    intCustomerID = CInt(drLead.Item("DuplicateWithCustomerID"))
                    intObjectType = CInt(drCustomer.Item("ObjectType"))

                    ' Overwrites the value set through CustomerTypeID, so ReSetControlText later
                    ' follows the type of the pair last shown.
                    intCustomerTypeID = CInt(drLead.Item("CustomerTypeID"))
                    ' A type of 2 gives the corporate layout; any other value gives the personal
                    ' one.
                    If (drLead.Item("CustomerTypeID") = 2) Then
                        pnlCorporate1.Visible = True
                        pnlCorporate2.Visible = True
                        pnlPersonal1.Visible = False
                        pnlPersonal2.Visible = False

                        ' The Link boxes are filled without SetControlText, so they never carry
                        ' difference colours.
                        txtCompanyNameCorLink.Text = drCustomer.Item("OrganisationName").ToString().Trim()
                        txtCompanyNameCorSelectedLink.Text = drLead.Item("OrganisationName").ToString().Trim()

                        txtCompanyNameCor.Text = drCustomer.Item("OrganisationName").ToString().Trim()
                        txtCompanyNameCorSelected.Text = drLead.Item("OrganisationName").ToString().Trim()
                        ' Both boxes must be filled before this call, since SetControlText
                        ' compares their texts as they stand.
                        SetControlText(txtCompanyNameCor, txtCompanyNameCorSelected)

                        txtFirstNameCor.Text = drCustomer.Item("FirstName").ToString().Trim()
                        txtFirstNameCorSelected.Text = drLead.Item("FirstName").ToString().Trim()
                        SetControlText(txtFirstNameCor, txtFirstNameCorSelected)

                        txtMiddleNameCor.Text = drCustomer.Item("MiddleName").ToString().Trim()
                        txtMiddleNameCorSelected.Text = drLead.Item("MiddleName").ToString().Trim()
                        SetControlText(txtMiddleNameCor, txtMiddleNameCorSelected)

                        txtLastNameCor.Text = drCustomer.Item("LastName").ToString().Trim()
                        txtLastNameCorSelected.Text = drLead.Item("LastName").ToString().Trim()
                        SetControlText(txtLastNameCor, txtLastNameCorSelected)

                        txtDesignationCor.Text = drCustomer.Item("JobTitle").ToString().Trim()
                        txtDesignationCorSelected.Text = drLead.Item("JobTitle").ToString().Trim()
                        SetControlText(txtDesignationCor, txtDesignationCorSelected)

                        txtAddressLine1Cor.Text = drCustomer.Item("Address1").ToString().Trim()
                        txtAddressLine1CorSelected.Text = drLead.Item("Address1").ToString().Trim()
                        SetControlText(txtAddressLine1Cor, txtAddressLine1CorSelected)

                        txtAddressLine2Cor.Text = drCustomer.Item("Address2").ToString().Trim()
                        txtAddressLine2CorSelected.Text = drLead.Item("Address2").ToString().Trim()
                        SetControlText(txtAddressLine2Cor, txtAddressLine2CorSelected)

                        txtAddressLine3Cor.Text = drCustomer.Item("Address3").ToString().Trim()
                        txtAddressLine3CorSelected.Text = drLead.Item("Address3").ToString().Trim()
                        SetControlText(txtAddressLine3Cor, txtAddressLine3CorSelected)

                        txtAddressLine4Cor.Text = drCustomer.Item("Address4").ToString().Trim()
                        txtAddressLine4CorSelected.Text = drLead.Item("Address4").ToString().Trim()
                        SetControlText(txtAddressLine4Cor, txtAddressLine4CorSelected)

                        txtAddressLine5Cor.Text = drCustomer.Item("Address5").ToString().Trim()
                        txtAddressLine5CorSelected.Text = drLead.Item("Address5").ToString().Trim()
                        SetControlText(txtAddressLine5Cor, txtAddressLine5CorSelected)

                        txtCityCor.Text = drCustomer.Item("City").ToString().Trim()
                        txtCityCorSelected.Text = drLead.Item("City").ToString().Trim()
                        SetControlText(txtCityCor, txtCityCorSelected)

                        txtCountryCor.Text = drCustomer.Item("Country").ToString().Trim()
                        txtCountryCorSelected.Text = drLead.Item("Country").ToString().Trim()
                        SetControlText(txtCountryCor, txtCountryCorSelected)

                        txtPostcodeCor.Text = drCustomer.Item("PostCode").ToString().Trim()
                        txtPostcodeCorSelected.Text = drLead.Item("PostCode").ToString().Trim()
                        SetControlText(txtPostcodeCor, txtPostcodeCorSelected)

                        txtMobileCor.Text = drCustomer.Item("Mobile").ToString().Trim()
                        txtMobileCorSelected.Text = drLead.Item("Mobile").ToString().Trim()
                        SetControlText(txtMobileCor, txtMobileCorSelected)

                        txtOfficeCor.Text = drCustomer.Item("OfficePhone").ToString().Trim()
                        txtOfficeCorSelected.Text = drLead.Item("OfficePhone").ToString().Trim()
                        SetControlText(txtOfficeCor, txtOfficeCorSelected)

                        txtOfficeEmailCor.Text = drCustomer.Item("OfficeEmail").ToString().Trim()
                        txtOfficeEmailCorSelected.Text = drLead.Item("OfficeEmail").ToString().Trim()
                        SetControlText(txtOfficeEmailCor, txtOfficeEmailCorSelected)

                        ' The contract end date label shows for every customer object type except
                        ' 1.
                        If (CInt(drCustomer.Item("ObjectType")) = 1) Then
                            lblOppContractEndDate.Visible = False
                        Else
                            lblOppContractEndDate.Visible = True
                        End If

                        txtPotentialConnectionsCor.Text = drCustomer.Item("PotentialConnections").ToString().Trim()
                        txtPotentialConnectionsCorSelected.Text = drLead.Item("PotentialConnections").ToString().Trim()
                        SetControlText(txtPotentialConnectionsCor, txtPotentialConnectionsCorSelected)

                        If (IsDBNull(drCustomer.Item("ContractEndDate"))) Then
                            txtConnectionDateCor.Text = ""
                        Else
                            ' Dates are reformatted before comparison, so two values on the same
                            ' day with different times compare equal. For example, 5 March 2024
                            ' shows as 05/Mar/2024, with the current culture's month abbreviation.
                            txtConnectionDateCor.Text = Date.Parse(drCustomer.Item("ContractEndDate").ToString().Trim()).ToString("dd/MMM/yyyy")
                        End If

                        If (IsDBNull(drLead.Item("ContractEndDate"))) Then
                            txtConnectionDateCorSelected.Text = ""
                        Else
                            txtConnectionDateCorSelected.Text = Date.Parse(drLead.Item("ContractEndDate").ToString().Trim()).ToString("dd/MMM/yyyy")
                        End If
                        SetControlText(txtConnectionDateCor, txtConnectionDateCorSelected)

                        txtCompanyRegNoCor.Text = drCustomer.Item("CompanyRegNo").ToString().Trim()
                        txtCompanyRegNoCorSelected.Text = drLead.Item("CompanyRegNo").ToString().Trim()
                        SetControlText(txtCompanyRegNoCor, txtCompanyRegNoCorSelected)


                    Else
                        pnlCorporate1.Visible = False
                        pnlCorporate2.Visible = False
                        pnlPersonal1.Visible = True
                        pnlPersonal2.Visible = True

                        txtFirstNameLink.Text = drCustomer.Item("FirstName").ToString().Trim()
                        txtFirstNameSelectedLink.Text = drLead.Item("FirstName").ToString().Trim()

                        txtFirstName.Text = drCustomer.Item("FirstName").ToString().Trim()
                        txtFirstNameSelected.Text = drLead.Item("FirstName").ToString().Trim()
                        SetControlText(txtFirstName, txtFirstNameSelected)

                        txtMiddleName.Text = drCustomer.Item("MiddleName").ToString().Trim()
                        txtMiddleNameSelected.Text = drLead.Item("MiddleName").ToString().Trim()
                        SetControlText(txtMiddleName, txtMiddleNameSelected)

                        txtLastName.Text = drCustomer.Item("LastName").ToString().Trim()
                        txtLastNameSelected.Text = drLead.Item("LastName").ToString().Trim()
                        SetControlText(txtLastName, txtLastNameSelected)

                        txtAddressLine1.Text = drCustomer.Item("Address1").ToString().Trim()
                        txtAddressLine1Selected.Text = drLead.Item("Address1").ToString().Trim()
                        SetControlText(txtAddressLine1, txtAddressLine1Selected)

                        txtAddressLine2.Text = drCustomer.Item("Address2").ToString().Trim()
                        txtAddressLine2Selected.Text = drLead.Item("Address2").ToString().Trim()
                        SetControlText(txtAddressLine2, txtAddressLine2Selected)

                        txtAddressLine3.Text = drCustomer.Item("Address3").ToString().Trim()
                        txtAddressLine3Selected.Text = drLead.Item("Address3").ToString().Trim()
                        SetControlText(txtAddressLine3, txtAddressLine3Selected)

                        txtAddressLine4.Text = drCustomer.Item("Address4").ToString().Trim()
                        txtAddressLine4Selected.Text = drLead.Item("Address4").ToString().Trim()
                        SetControlText(txtAddressLine4, txtAddressLine4Selected)

                        txtAddressLine5.Text = drCustomer.Item("Address5").ToString().Trim()
                        txtAddressLine5Selected.Text = drLead.Item("Address5").ToString().Trim()
                        SetControlText(txtAddressLine5, txtAddressLine5Selected)

                        txtCity.Text = drCustomer.Item("City").ToString().Trim()
                        txtCitySelected.Text = drLead.Item("City").ToString().Trim()
                        SetControlText(txtCity, txtCitySelected)

                        txtCountry.Text = drCustomer.Item("Country").ToString().Trim()
                        txtCountrySelected.Text = drLead.Item("Country").ToString().Trim()
                        SetControlText(txtCountry, txtCountrySelected)

                        txtPostcode.Text = drCustomer.Item("PostCode").ToString().Trim()
                        txtPostcodeSelected.Text = drLead.Item("PostCode").ToString().Trim()
                        SetControlText(txtPostcode, txtPostcodeSelected)

                        txtMobile.Text = drCustomer.Item("Mobile").ToString().Trim()
                        txtMobileSelected.Text = drLead.Item("Mobile").ToString().Trim()
                        SetControlText(txtMobile, txtMobileSelected)

                        txtHome.Text = drCustomer.Item("Telephone").ToString().Trim()
                        txtHomeSelected.Text = drLead.Item("Telephone").ToString().Trim()
                        SetControlText(txtHome, txtHomeSelected)

                        txtFax.Text = drCustomer.Item("Fax").ToString().Trim()
                        txtFaxSelected.Text = drLead.Item("Fax").ToString().Trim()
                        SetControlText(txtFax, txtFaxSelected)

                        If (IsDBNull(drCustomer.Item("ConnectionDate"))) Then
                            txtConnectionDate.Text = ""
                        Else
                            ' The personal layout uses numeric months, so the same date shows here
                            ' as 05/03/2024.
                            txtConnectionDate.Text = Date.Parse(drCustomer.Item("ConnectionDate").ToString().Trim()).ToString("dd/MM/yyyy")
                        End If

                        If (IsDBNull(drLead.Item("ConnectionDate"))) Then
                            txtConnectionDateSelected.Text = ""
                        Else
                            txtConnectionDateSelected.Text = Date.Parse(drLead.Item("ConnectionDate").ToString().Trim()).ToString("dd/MM/yyyy")
                        End If
                        SetControlText(txtConnectionDate, txtConnectionDateSelected)

                    End If

                    ' The last-update label always follows the customer row, in either layout; a
                    ' null date clears it.
                    If (IsDBNull(drCustomer.Item("UpdatedDate"))) Then
                        lblLastUpdateOn.Text = ""
                    Else
                        lblLastUpdateOn.Text = Date.Parse(drCustomer.Item("UpdatedDate").ToString().Trim()).ToString("dd/MM/yyyy")
                    End If
                End If
            Else
                ' Clearing the IDs makes GetCurrentData return Nothing, so Accept does nothing
                ' while no pair is shown.
                intLeadID = -1
                intCustomerID = -1
            End If

        Catch ex As Exception
            ' Any error, such as a missing column or a customer table with fewer rows than the
            ' leads table, stops filling at that point and leaves the remaining boxes as they
            ' were.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Runs SetControlText over every field pair of the panel set chosen by intCustomerTypeID. With
    ''' bDefault True it clears highlighting and copies each lead value into its customer box; with
    ''' False it re-marks the differences.
    ''' </summary>
    Private Sub ReSetControlText(ByVal bDefault As Boolean)
        Try
            If (intCustomerTypeID <> 2) Then
                pnlPersonal1.Visible = True
                pnlPersonal2.Visible = True
                pnlCorporate1.Visible = False
                pnlCorporate2.Visible = False


                SetControlText(txtFirstName, txtFirstNameSelected, bDefault)
                SetControlText(txtMiddleName, txtMiddleNameSelected, bDefault)

                SetControlText(txtLastName, txtLastNameSelected, bDefault)

                SetControlText(txtAddressLine1, txtAddressLine1Selected, bDefault)
                SetControlText(txtAddressLine2, txtAddressLine2Selected, bDefault)
                SetControlText(txtAddressLine3, txtAddressLine3Selected, bDefault)
                SetControlText(txtAddressLine4, txtAddressLine4Selected, bDefault)
                SetControlText(txtAddressLine5, txtAddressLine5Selected, bDefault)

                SetControlText(txtCity, txtCitySelected, bDefault)
                SetControlText(txtCountry, txtCountrySelected, bDefault)
                SetControlText(txtPostcode, txtPostcodeSelected, bDefault)

                SetControlText(txtMobile, txtMobileSelected, bDefault)
                SetControlText(txtHome, txtHomeSelected, bDefault)
                SetControlText(txtFax, txtFaxSelected, bDefault)

                SetControlText(txtConnectionDate, txtConnectionDateSelected, bDefault)
            Else
                pnlPersonal1.Visible = False
                pnlPersonal2.Visible = False
                pnlCorporate1.Visible = True
                pnlCorporate2.Visible = True

                ' The potential connections pair that MoveRowData fills is not passed here, so its
                ' colours and text are left as they are.
                SetControlText(txtCompanyNameCor, txtCompanyNameCorSelected, bDefault)

                SetControlText(txtFirstNameCor, txtFirstNameCorSelected, bDefault)
                SetControlText(txtMiddleNameCor, txtMiddleNameCorSelected, bDefault)

                SetControlText(txtLastNameCor, txtLastNameCorSelected, bDefault)
                SetControlText(txtDesignationCor, txtDesignationCorSelected, bDefault)

                SetControlText(txtAddressLine1Cor, txtAddressLine1CorSelected, bDefault)
                SetControlText(txtAddressLine2Cor, txtAddressLine2CorSelected, bDefault)
                SetControlText(txtAddressLine3Cor, txtAddressLine3CorSelected, bDefault)
                SetControlText(txtAddressLine4Cor, txtAddressLine4CorSelected, bDefault)
                SetControlText(txtAddressLine5Cor, txtAddressLine5CorSelected, bDefault)

                SetControlText(txtCityCor, txtCityCorSelected, bDefault)
                SetControlText(txtCountryCor, txtCountryCorSelected, bDefault)
                SetControlText(txtPostcodeCor, txtPostcodeCorSelected, bDefault)

                SetControlText(txtMobileCor, txtMobileCorSelected, bDefault)
                SetControlText(txtOfficeCor, txtOfficeCorSelected, bDefault)

                SetControlText(txtOfficeEmailCor, txtOfficeEmailCorSelected, bDefault)

                SetControlText(txtConnectionDateCor, txtConnectionDateCorSelected, bDefault)
                SetControlText(txtCompanyRegNoCor, txtCompanyRegNoCorSelected, bDefault)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Compares one customer box with its lead box and colours them. The lead turns blue where only
    ''' the lead has a value; where both have values that differ after trimming, the customer turns
    ''' red and struck out and the lead green. Anything else stays black. With bDefault it instead
    ''' copies the lead text into the customer box in a regular font.
    ''' </summary>
    Private Sub SetControlText(ByVal txtCustomer As TextBox, ByVal txtLead As TextBox, Optional ByVal bDefault As Boolean = False)
        Try
            ' Colours are reset first so a pair that no longer differs loses earlier marks. Fonts
            ' return to regular only in the bDefault path, so a strikeout stays until then.
            txtLead.ForeColor = Color.Black
            txtCustomer.ForeColor = Color.Black

            If (bDefault) Then
                Dim oDefaultFont As Font = New Font(txtCustomer.Font.Name, txtCustomer.Font.Size, FontStyle.Regular)
                txtCustomer.Font = oDefaultFont

                Dim oDefaultFont1 As Font = New Font(txtLead.Font.Name, txtLead.Font.Size, FontStyle.Regular)
                txtLead.Font = oDefaultFont1
                ' After this copy both columns show the lead's value.
                txtCustomer.Text = txtLead.Text
            Else

                If (txtCustomer.Text.Trim() <> "" Or txtLead.Text.Trim() <> "") Then
                    ' A blank customer with lead "Leeds" marks the lead blue; customer "Leeds"
                    ' with a blank lead leaves both black.
                    If (txtCustomer.Text.Trim() = "" And txtLead.Text.Trim() <> "") Then
                        txtLead.ForeColor = Color.Blue
                    End If

                    ' Under Option Compare Text, "SMITH" and "Smith" count as equal here and are
                    ' not marked.
                    If (txtCustomer.Text.Trim() <> "" AndAlso txtLead.Text.Trim() <> "" AndAlso txtCustomer.Text.Trim() <> txtLead.Text.Trim()) Then
                        Dim oStrike As Font = New Font(txtCustomer.Font.Name, txtCustomer.Font.Size, FontStyle.Strikeout)
                        txtCustomer.Font = oStrike
                        txtCustomer.ForeColor = Color.Red

                        txtLead.ForeColor = Color.LimeGreen
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the lead table to ProspectDuplicatePreviewList, stores the returned data set in
    ''' dsResult, then repaints the current pair. With no lead rows nothing is sent and the screen
    ''' stays unchanged.
    ''' </summary>
    Private Sub BindData()
        ' Errors in this method show a message, and dsResult keeps its earlier
        ' contents.
        Try
            If (dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0) Then
                Dim dsLeads As DataSet = New DataSet
                ' The table is renamed in place before merging, so the data set sent carries it
                ' under this name and the caller's table object is renamed as well.
                dtLeads.TableName = "tblDuplicateSuspects"
                dsLeads.Merge(dtLeads)

                ' The reply must hold the suspected duplicate leads and customers tables that
                ' MoveRowData reads.
                dsResult = Common.oWS.ProspectDuplicatePreviewList(dsLeads, cSession.DealerCode)

                ' Reuses intCurrentRowIndex, so a rebind keeps the user's place in the list.
                MoveRowData(intCurrentRowIndex)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same fetch as BindData but without MoveRowData, so dsResult is refreshed while the controls
    ''' keep their contents. Any error is swallowed without a message, and dsResult keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub BindDataWithoutMove()
        Try
            If (dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0) Then
                Dim dsLeads As DataSet = New DataSet
                dtLeads.TableName = "tblDuplicateSuspects"
                dsLeads.Merge(dtLeads)
                dsResult = Common.oWS.ProspectDuplicatePreviewList(dsLeads, cSession.DealerCode)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the request for the accept action: a data set with one row for the pair on screen.
    ''' Returns Nothing when no pair is loaded or an error occurs.
    ''' </summary>
    Private Function GetCurrentData() As DataSet
        Try
            Dim dsAllLeads As DataSet = Nothing

            If (intCustomerID > 0 AndAlso intLeadID > 0) Then
                ' Columns are added without a type, so they are string columns and the integer IDs
                ' are stored as their text.
                Dim dtAllLeads As New DataTable("tblLeadImportDetail")
                dtAllLeads.Columns.Add("LeadID")
                dtAllLeads.Columns.Add("CustomerID")
                dtAllLeads.Columns.Add("Selected")
                dtAllLeads.Columns.Add("ObjectType")

                Dim drcustomers As DataRow

                drcustomers = dtAllLeads.NewRow()
                drcustomers("LeadID") = intLeadID
                drcustomers("CustomerID") = intCustomerID
                ' Selected is always 1 for the single row sent.
                drcustomers("Selected") = 1
                drcustomers("ObjectType") = intObjectType
                dtAllLeads.Rows.Add(drcustomers)

                dsAllLeads = New DataSet
                dsAllLeads.Merge(dtAllLeads)
            End If

            ' Assigned only after the table is built, so an exception above returns the default
            ' Nothing after its message.
            GetCurrentData = dsAllLeads

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Function
    End Function


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSuspectedDuplicateReview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reads the checkbox choice that the accept handler saves; the empty default means
            ' nothing has been saved yet.
            Dim oProp As String = GetSetting("calritro", "Retail", "bUpdateLeadSource", "")
            ' CBool accepts the "True"/"False" text that CStr wrote. Any other stored text throws,
            ' which skips BindData below and leaves the form without data after the message.
            If (Not String.IsNullOrEmpty(oProp) AndAlso CBool(oProp) = True) Then
                chkUpdateLeadSource.Checked = True
            End If
            ' Loads the list and shows the pair at intCurrentRowIndex, which starts at 0.
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' After a Yes confirmation, sends the pair on screen to ProcessSuspectedDuplicateAction and
    ''' saves the checkbox choice. It then reloads the list and shows the lead's values in the
    ''' customer boxes.
    ''' </summary>
    Private Sub btnAccesptChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccesptChanges.Click
        Try
            Dim dsUpdates = GetCurrentData()

            ' Nothing happens when GetCurrentData returns Nothing, that is, when no pair with
            ' valid IDs is shown.
            If (dsUpdates IsNot Nothing) Then
                If (MessageBox.Show("Are you sure you want to update existing customer information?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                    ' Passes a fixed action code of 3 together with the checkbox value.
                    Common.oWS.ProcessSuspectedDuplicateAction(dsUpdates, 3, chkUpdateLeadSource.Checked, cSession.DealerCode)
                    ' Saved only after the service call returns, so a failed call keeps the
                    ' previous setting.
                    SaveSetting("calritro", "Retail", "bUpdateLeadSource", CStr(chkUpdateLeadSource.Checked))
                    BindData()
                    ' Runs after BindData's repaint, so the copied lead values with colours
                    ' cleared are what stays on screen.
                    ReSetControlText(True)
                    ' Replaces the date MoveRowData just took from the customer row with today's
                    ' date in dd/MM/yyyy form.
                    lblLastUpdateOn.Text = DateTime.Now.Date.ToString("dd/MM/yyyy")

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
