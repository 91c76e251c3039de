' A WinForms dialog that edits one address. The address is either a row of the "tblAddress" table
' in a DataSet handed to the constructor, or a NameValueCollection when DirectAddress is True. On
' Load it fills the country list, reads the company's postcode lookup settings, copies the stored
' values into the text boxes and adjusts labels and size by the owning form's type. Both lookup
' buttons open frmAddressSearch with the configured service settings and copy the first returned
' address into the fields. OK validates the fields, writes them back through SetAddress and closes
' with DialogResult.OK. Callers must set DirectAddress, AddressDetails or the DataSet, and the
' IDs, before showing the form, because Load reads them.
Option Compare Text
Option Explicit On

Imports callarel.frmBase
Imports callarel.LanguageText
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common
Imports callarel.RetailObjects

Public Class frmAddressNew
    Inherits frmBase


#Region "Variable Declarations"

    ''' <summary>
    ''' Chooses the storage path: True makes BindAddress and SetAddress use nvAddressDetails, and
    ''' False makes them use the tblAddress table of mdsAddress. It must be set before Load, since
    ''' BindAddress runs there.
    ''' </summary>
    Public WriteOnly Property DirectAddress() As Boolean
        Set(ByVal value As Boolean)
            mbDirectAddress = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the DataSet constructor. The table rows are edited in place, so whoever holds
    ''' the same DataSet sees the changes. It stays Nothing with the parameterless constructor, and
    ''' the table path then fails into the catch block's message box.
    ''' </summary>
    Private mdsAddress As DataSet
    ''' <summary>
    ''' Key into tblAddress; when no row has this AddressID, SetAddress adds a new row carrying it.
    ''' </summary>
    Private iAddressID As Integer
    Private iContactID As Integer
    Private iObjectTypeID As Integer
    Private iPOAddressID As Integer
    ''' <summary>
    ''' Filled by GetCompanyInfo from the company row; when both postcode flags are False, the two
    ''' lookup buttons are hidden.
    ''' </summary>
    Private mbUsePostCodeAutomation As Boolean
    Private mbUseBankInfoAutomation As Boolean
    Private mbUsePostCodeInternationalAutomation As Boolean
    ''' <summary>
    ''' The domestic and international service settings below are only passed through to
    ''' frmAddressSearch when their matching automation flag is on.
    ''' </summary>
    Private msPostCodeServiceAddress As String
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String
    Private msPostCodeInternationalServiceAddress As String
    Private msPostCodeInternationalSystemIdentifier As String
    Private msPostCodeInternationalAccountCode As String
    Private msPostCodeInternationalLicenceNumber As String
    Private mbDirectAddress As Boolean = False
    ''' <summary>
    ''' Holds the direct-path values under the keys HouseName, AddressLine1-5, Town, County,
    ''' Country, PostCode, CountryID, CustomerName and CustomerPhoneNumber.
    ''' </summary>
    Private nvAddressDetails As Collections.Specialized.NameValueCollection
    ''' <summary>
    ''' Set in ValidateAddress from the selected country's row and read only on the direct path. It
    ''' is not reset when the selection has no matching row, so it keeps its last value.
    ''' </summary>
    Private bPostcodeNotMandatory As Boolean = False
    ''' <summary>
    ''' The copied country table that is also the combo's data source, including the CountryID 0
    ''' "&lt;&lt;Not Set&gt;&gt;" row.
    ''' </summary>
    Private mdtCountry As DataTable
#End Region


#Region "Get Set Properties"

    ''' <summary>
    ''' Setting the collection also shows the name panel and the city-mandatory label, which matches
    ''' the direct path where ValidateAddress requires a city.
    ''' </summary>
    Public Property AddressDetails() As Collections.Specialized.NameValueCollection
        Get
            Return nvAddressDetails
        End Get
        Set(ByVal value As Collections.Specialized.NameValueCollection)
            nvAddressDetails = value
            pnlName.Visible = True
            lblCityMandotory.Visible = True
        End Set
    End Property

    Public Property ObjectTypeID() As Integer
        Get
            Return iObjectTypeID
        End Get
        Set(ByVal value As Integer)
            iObjectTypeID = value
        End Set
    End Property

    Public Property ContactID() As Integer
        Get
            Return iContactID
        End Get
        Set(ByVal value As Integer)
            iContactID = value
        End Set
    End Property

    Public Property AddressID() As Integer
        Get
            Return iAddressID
        End Get
        Set(ByVal value As Integer)
            iAddressID = value
        End Set
    End Property

    Public Property POAddressID() As Integer
        Get
            Return iPOAddressID
        End Get
        Set(ByVal value As Integer)
            iPOAddressID = value
        End Set
    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Order matters: ListCountry must bind the combo before BindAddress assigns SelectedValue.
    ''' GetCompanyInfo must load the automation flags before either lookup button can be clicked.
    ''' </summary>
    Private Sub frmAddressNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'sets the text for each object on the form
            Me.Text = Calritro.View.Common.mCommon.TranslateText("address")

            'Loading the country in the country combo box.
            ListCountry()

            'Sets the Post Code automation variables based on the value stored in company table
            GetCompanyInfo()

            BindAddress()

            ' When owned by the call-centre sale form, the house-name and first-line labels are
            ' retitled, but the fields they save to stay the same.
            If TypeOf (CalritroOwner) Is frmSaleCallCentre Then
                lblHouseName.Text = Calritro.View.Common.mCommon.TranslateText("House Name") & ":"
                lblAddress.Text = Calritro.View.Common.mCommon.TranslateText("House Number") & ":"
            End If
            SetUpperCaseSetting()
            ' The building, flat and sub-street labels appear only when the owner is a
            ' frmSaleBase.
            If TypeOf (CalritroOwner) Is frmSaleBase Then
                lblBuildingNo.Visible = True
                lblFlatSubPremise.Visible = True
                lblSubStreetName.Visible = True
            Else
                lblBuildingNo.Visible = False
                lblFlatSubPremise.Visible = False
                lblSubStreetName.Visible = False
            End If
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                ' The supplier setup owner gets a fixed 346 by 339 dialog.
                Me.Size = New System.Drawing.Size(346, 339)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The dialog closes only when validation passes. SetAddress catches its own exceptions, so a
    ''' failure while writing shows a message and the dialog still returns OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If ValidateAddress() Then
                SetAddress()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without calling SetAddress, so neither mdsAddress nor nvAddressDetails is changed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up an address by postcode. It checks the postcode, the country (international only)
    ''' and the service URLs, then runs the search dialog and copies the first result into the
    ''' fields.
    ''' </summary>
    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Try
            Dim countryIso As String = String.Empty
            If txtPostCode.Text.Trim = "" Then
                mCommon.MsgBox("Please enter post code.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If mbUsePostCodeInternationalAutomation Then
                ' A SelectedValue of "0" is the "<<Not Set>>" row that ListCountry adds, so it
                ' counts as no country chosen.
                If cboCountry.SelectedValue.ToString = "" Or cboCountry.SelectedValue.ToString = "0" Then
                    mCommon.MsgBox("Please select a country.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                If msPostCodeInternationalServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code international service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                ' The ISO code comes from the session's country list, not the local copy.
                ' Select(...)(0) takes the first match, so the selected ID must exist there.
                countryIso = Calritro.View.Common.cSession.CountryList.Tables(0).Select("CountryID=" + cboCountry.SelectedValue.ToString)(0).Item("CountryISOCode").ToString
            End If

            If mbUsePostCodeAutomation Then
                If msPostCodeServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            ' With neither flag on, nothing happens; GetCompanyInfo already hides the button in
            ' that case.
            If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then

                ' When both flags are on, both sets of credentials and the country code are sent
                ' to the same search dialog.
                Dim _address As New frmAddressSearch
                With _address
                    .Postcode = txtPostCode.Text
                    If mbUsePostCodeAutomation Then
                        .PostCodeAccountCode = msPostCodeAccountCode
                        .PostCodeLicenceNumber = msPostCodeLicenceNumber
                        .PostCodeServiceAddress = msPostCodeServiceAddress
                        .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    End If


                    If mbUsePostCodeInternationalAutomation Then
                        .Countrycode = countryIso
                        .PostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                        .PostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                        .PostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                        .PostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier
                    End If

                    ' The search dialog is owned by this form's parent form, not by this dialog.
                    .Owner = Me.ParentForm
                    .ShowDialog()

                    ' Result contract: Tables(0) holds the found addresses and only its first row
                    ' is used. When it is empty, Tables(1) row 0, column 1 holds a message to
                    ' show.
                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim dr As DataRow = .AddressDataSet.Tables(0).Rows(0)
                                txtPostCode.Text = UCase(dr("PostCode") & "")
                                txtHouseName.Text = "" & dr("BuildingName")
                                txtAddressLine1.Text = "" & dr("BuildingNumber") 'building number line 
                                txtAddressLine2.Text = "" & dr("BuildingFlat") 'flat no 

                                ' Name and descriptor are joined with a space: "High" and "Street"
                                ' give "High Street", and two empty values give a single space.
                                txtAddressLine3.Text = "" & dr("DependentThoroughfareName") & " " & dr("DependentThoroughfareDescriptor") & ""
                                txtAddressLine4.Text = "" & dr("ThoroughfareName") & " " & dr("ThoroughfareDescriptor") & ""
                                txtAddressLine5.Text = "" & dr("Line5")
                                txtCity.Text = "" & dr("PostTown")
                                txtState.Text = "" & dr("County")
                                ' When opened from either customer form, the returned organisation
                                ' name is pushed into the parent's txtOrganisationName, but only
                                ' if it is not blank. Controls.Find with True also searches nested
                                ' containers.
                                If Not Me.ParentForm Is Nothing AndAlso _
                                    (Me.ParentForm.Name = "frmCustomer" Or Me.ParentForm.Name = "frmCustomerB2B") Then
                                    Dim ctrl() As Control = Me.ParentForm.Controls.Find("txtOrganisationName", True)
                                    If Not ctrl Is Nothing Then
                                        If TypeOf ctrl(0) Is TextBox Then
                                            If Not ("" & dr("OrganisationName")).Trim = "" Then
                                                ctrl(0).Text = "" & dr("OrganisationName")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                        mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "calritro connect")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
                ' A form shown with ShowDialog is not disposed on close, so it is disposed here
                ' once its AddressDataSet has been read.
                _address.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds the country combo from a copy of the session list, so adding or relabelling the
    ''' "&lt;&lt;Not Set&gt;&gt;" row leaves the shared list untouched.
    ''' </summary>
    Private Sub ListCountry()
        Try
            'Defining the country listing
            Dim dsLocalCountryList As DataSet = cSession.CountryList.Copy
            mdtCountry = dsLocalCountryList.Tables(0)
            ' Ensures exactly one CountryID 0 entry with the translated "<<Not Set>>" label: it is
            ' added if missing and relabelled if present.
            If dsLocalCountryList.Tables(0).Select("CountryID=0").Length = 0 Then
                Dim drNewCountry As DataRow = dsLocalCountryList.Tables(0).NewRow()
                drNewCountry.Item("CountryID") = 0
                drNewCountry.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
                dsLocalCountryList.Tables(0).Rows.Add(drNewCountry)
            Else
                dsLocalCountryList.Tables(0).Select("CountryID=0")(0).Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            End If
            With cboCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = dsLocalCountryList.Tables(0)
                ' The default selection is the unset row; the session's own country replaces it
                ' when that ID exists in the table.
                .SelectedValue = 0
            End With

            'Selecting the country id whoose row is found from table
            Dim dr As DataRow = dsLocalCountryList.Tables(0).Rows.Find(cSession.CountryID)

            If Not IsNothing(dr) Then
                cboCountry.SelectedValue = cSession.CountryID
            End If

            ' Only the local references are cleared; the table lives on through mdtCountry and the
            ' combo's DataSource.
            dsLocalCountryList = Nothing
            dr = Nothing

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fields back. On the table path it updates the row matching iAddressID or appends
    ''' a new one. On the direct path it fills nvAddressDetails, which must already be set.
    ''' </summary>
    Private Sub SetAddress()
        Try
            If mbDirectAddress = False Then
                'Creates the rows in dataset and copies data to there.
                Dim dr As DataRow
                If mdsAddress.Tables("tblAddress").Select("AddressID =" & iAddressID).Length > 0 Then
                    dr = mdsAddress.Tables("tblAddress").Select("AddressID =" & iAddressID)(0)
                    dr("HouseName") = txtHouseName.Text
                    dr("AddressLine1") = txtAddressLine1.Text
                    dr("AddressLine2") = txtAddressLine2.Text

                    dr("AddressLine3") = txtAddressLine3.Text
                    dr("AddressLine4") = txtAddressLine4.Text
                    dr("AddressLine5") = txtAddressLine5.Text

                    dr("City") = txtCity.Text
                    dr("State") = txtState.Text
                    dr("PostCode") = txtPostCode.Text
                    ' A country selection of 0 or less ("<<Not Set>>") is stored as DBNull rather
                    ' than 0.
                    dr("CountryID") = IIf(cboCountry.SelectedValue <= 0, DBNull.Value, cboCountry.SelectedValue)
                    dr("PremisesTypeID") = DBNull.Value
                    dr("FullAddress") = BuildFullAddress()
                    dr("ObjectTypeID") = iObjectTypeID
                    dr("ContactID") = iContactID
                    ' Every saved row gets PremisesTypeID cleared and AddressTypeID fixed at 2,
                    ' whatever the row held before.
                    dr("AddressTypeID") = 2
                Else
                    'Creates the rows in dataset and copies data to there.
                    dr = mdsAddress.Tables("tblAddress").NewRow
                    mdsAddress.Tables("tblAddress").Rows.Add(dr)
                    dr("AddressID") = iAddressID
                    dr("HouseName") = txtHouseName.Text
                    dr("AddressLine1") = txtAddressLine1.Text
                    dr("AddressLine2") = txtAddressLine2.Text

                    dr("AddressLine3") = txtAddressLine3.Text
                    dr("AddressLine4") = txtAddressLine4.Text
                    dr("AddressLine5") = txtAddressLine5.Text

                    dr("City") = txtCity.Text
                    dr("State") = txtState.Text
                    dr("PostCode") = txtPostCode.Text
                    dr("CountryID") = IIf(cboCountry.SelectedValue <= 0, DBNull.Value, cboCountry.SelectedValue)
                    dr("PremisesTypeID") = DBNull.Value
                    dr("FullAddress") = BuildFullAddress()
                    dr("ObjectTypeID") = iObjectTypeID
                    dr("ContactID") = iContactID
                    dr("AddressTypeID") = 2
                End If
            Else
                ' The direct path uses Town and County where the table uses City and State. It
                ' stores both the country's display text and its ID, plus customer name and phone,
                ' which the table path ignores.
                nvAddressDetails("HouseName") = txtHouseName.Text
                nvAddressDetails("AddressLine1") = txtAddressLine1.Text
                nvAddressDetails("AddressLine2") = txtAddressLine2.Text

                nvAddressDetails("AddressLine3") = txtAddressLine3.Text
                nvAddressDetails("AddressLine4") = txtAddressLine4.Text
                nvAddressDetails("AddressLine5") = txtAddressLine5.Text

                nvAddressDetails("Town") = txtCity.Text
                nvAddressDetails("County") = txtState.Text
                nvAddressDetails("Country") = cboCountry.Text
                nvAddressDetails("PostCode") = txtPostCode.Text
                nvAddressDetails("CountryID") = cboCountry.SelectedValue
                nvAddressDetails("CustomerName") = txtCustName.Text
                nvAddressDetails("CustomerPhoneNumber") = txtPhoneNo.Text
            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function BuildFullAddress() As String
        Try
            Dim sFullAddress As String = ""
            sFullAddress = Trim(txtHouseName.Text)
            If Trim(txtAddressLine1.Text & "") <> "" Then sFullAddress += ", " & Trim(txtAddressLine1.Text)
            If Trim(txtAddressLine2.Text & "") <> "" Then sFullAddress += ", " & Trim(txtAddressLine2.Text)
            If Trim(txtAddressLine3.Text & "") <> "" Then sFullAddress += ", " & Trim(txtAddressLine3.Text)
            If Trim(txtAddressLine4.Text & "") <> "" Then sFullAddress += ", " & Trim(txtAddressLine4.Text)
            If Trim(txtAddressLine5.Text & "") <> "" Then sFullAddress += ", " & Trim(txtAddressLine5.Text)
            If Trim(txtCity.Text & "") <> "" Then sFullAddress += ", " & Trim(txtCity.Text)
            If Trim(txtState.Text & "") <> "" Then sFullAddress += ", " & Trim(txtState.Text)
            If Trim(txtPostCode.Text & "") <> "" Then sFullAddress += ", " & Trim(txtPostCode.Text)
            ' The country name is appended only when the selection is not the 0 row.
            If cboCountry.SelectedValue <> 0 Then sFullAddress += ", " & Trim(cboCountry.Text)
            Return sFullAddress
        Catch ex As Exception
            ' After showing the message the function returns Nothing, so FullAddress would receive
            ' Nothing.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Fills the text boxes from the stored address. On the table path DBNull columns are skipped
    ''' and a missing row leaves the form blank, as for a new address. On the direct path every key
    ''' is copied.
    ''' </summary>
    Private Sub BindAddress()
        Try
            If mbDirectAddress = False Then

                'Creates the rows in dataset and copies data to there.
                If mdsAddress.Tables("tblAddress").Select("AddressID =" & iAddressID).Length > 0 Then
                    Dim dr As DataRow
                    dr = mdsAddress.Tables("tblAddress").Select("AddressID =" & iAddressID)(0)

                    If Not IsDBNull(dr("AddressLine1")) Then txtAddressLine1.Text = CType(dr("AddressLine1"), String)

                    If Not IsDBNull(dr("AddressLine2")) Then txtAddressLine2.Text = CType(dr("AddressLine2"), String)

                    If Not IsDBNull(dr("AddressLine3")) Then txtAddressLine3.Text = dr("AddressLine3") & ""

                    If Not IsDBNull(dr("AddressLine4")) Then txtAddressLine4.Text = dr("AddressLine4") & ""

                    If Not IsDBNull(dr("AddressLine5")) Then txtAddressLine5.Text = dr("AddressLine5") & ""

                    If Not IsDBNull(dr("City")) Then txtCity.Text = CType(dr("City"), String)

                    If Not IsDBNull(dr("State")) Then txtState.Text = CType(dr("State"), String)

                    If Not IsDBNull(dr("PostCode")) Then txtPostCode.Text = CType(dr("PostCode"), String)

                    If Not IsDBNull(dr("HouseName")) Then txtHouseName.Text = CType(dr("HouseName"), String)

                    ' A null or 0 CountryID leaves the combo at the session default chosen by
                    ' ListCountry.
                    If IIf(IsDBNull(dr("CountryID")), 0, dr("CountryID")) <> 0 Then
                        Dim iCountryID As Integer = CInt(dr("CountryID"))
                        cboCountry.SelectedValue = iCountryID
                    End If
                End If
            Else

                ' A key missing from the collection yields Nothing, which the text boxes show as
                ' empty.
                txtHouseName.Text = nvAddressDetails("HouseName")
                txtAddressLine1.Text = nvAddressDetails("AddressLine1")
                txtAddressLine2.Text = nvAddressDetails("AddressLine2")
                txtAddressLine3.Text = nvAddressDetails("AddressLine3")
                txtAddressLine4.Text = nvAddressDetails("AddressLine4")
                txtAddressLine5.Text = nvAddressDetails("AddressLine5")
                txtCity.Text = nvAddressDetails("Town")
                txtState.Text = nvAddressDetails("County")
                txtPostCode.Text = nvAddressDetails("PostCode")
                txtCustName.Text = nvAddressDetails("CustomerName")
                txtPhoneNo.Text = nvAddressDetails("CustomerPhoneNumber")

                ' CountryID must be present in the collection. An empty string keeps the session
                ' default; otherwise it must parse as an integer.
                If nvAddressDetails("CountryID").ToString <> "" Then
                    Dim iCountryID As Integer = Integer.Parse(nvAddressDetails("CountryID"))
                    cboCountry.SelectedValue = iCountryID
                End If
            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the automation flags and service settings from the first tblCompany row. A missing
    ''' table or an empty table turns all three flags off. DBNull flags become 0, so they read as
    ''' False, and DBNull strings become "".
    ''' </summary>
    Private Sub GetCompanyInfo()
        'Set Post Code retrieval automation variables based on the settings stored in company table
        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                mbUsePostCodeInternationalAutomation = False
            ElseIf cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                mbUsePostCodeInternationalAutomation = False
            Else
                With cSession.CompanyData.Tables("tblCompany").Rows(0)
                    mbUseBankInfoAutomation = IIf(IsDBNull(.Item("UseBankInfoAutomation")), 0, .Item("UseBankInfoAutomation"))
                    mbUsePostCodeAutomation = IIf(IsDBNull(.Item("UsePostCodeAutomation")), 0, .Item("UsePostCodeAutomation"))
                    mbUsePostCodeInternationalAutomation = IIf(IsDBNull(.Item("UsePostCodeInternationalAutomation")), 0, .Item("UsePostCodeInternationalAutomation"))
                    msPostCodeServiceAddress = .Item("PostCodeServiceAddress") & ""
                    msPostCodeSystemIdentifier = .Item("PostCodeSystemIdentifier") & ""
                    msPostCodeAccountCode = .Item("PostCodeAccountCode") & ""
                    msPostCodeLicenceNumber = .Item("PostCodeLicenceNumber") & ""
                    msPostCodeInternationalServiceAddress = .Item("PostCodeInternationalServiceAddress") & ""
                    msPostCodeInternationalSystemIdentifier = .Item("PostCodeInternationalSystemIdentifier") & ""
                    msPostCodeInternationalAccountCode = .Item("PostCodeInternationalAccountCode") & ""
                    msPostCodeInternationalLicenceNumber = .Item("PostCodeInternationalLicenceNumber") & ""
                End With
            End If
            If Not mbUsePostCodeAutomation AndAlso Not mbUsePostCodeInternationalAutomation Then
                btnPostCode.Visible = False
                btnAddressValidation.Visible = False
                Label4.Location = btnPostCode.Location
                txtAddressLine5.Size = txtAddressLine4.Size
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ValidateAddress() As Boolean
        Try
            ' The same Select is repeated to read the flag, and a DBNull flag counts as False.
            If Not mdtCountry Is Nothing AndAlso mdtCountry.Select("CountryID = " & cboCountry.SelectedValue).Length > 0 Then
                bPostcodeNotMandatory = IIf(IsDBNull(mdtCountry.Select("CountryID = " & cboCountry.SelectedValue)(0).Item("bPostcodeNotMandatory")), False, mdtCountry.Select("CountryID = " & cboCountry.SelectedValue)(0).Item("bPostcodeNotMandatory"))
            End If
            If (Trim(txtPostCode.Text) = "" And Not mbDirectAddress) Or _
            (Trim(txtPostCode.Text) = "" And mbDirectAddress And Not bPostcodeNotMandatory) Then
                MessageBox.Show("Please enter post code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If Trim(txtAddressLine4.Text) = "" Then
                MessageBox.Show("Please enter address.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If (mbDirectAddress AndAlso Trim(txtCity.Text) = "") Then
                MessageBox.Show("Please enter city.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads system setting 111 and, when its Value converts to True, forces upper case on the
    ''' postcode, address lines, city and state. House name, customer name and phone keep their
    ''' casing.
    ''' </summary>
    Private Sub SetUpperCaseSetting()
        Try
            Dim bUpperCase As Boolean = False
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                bUpperCase = Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0).Item("Value")
            End If
            If bUpperCase Then
                txtPostCode.CharacterCasing = CharacterCasing.Upper
                txtAddressLine1.CharacterCasing = CharacterCasing.Upper
                txtAddressLine2.CharacterCasing = CharacterCasing.Upper
                txtAddressLine3.CharacterCasing = CharacterCasing.Upper
                txtAddressLine4.CharacterCasing = CharacterCasing.Upper
                txtAddressLine5.CharacterCasing = CharacterCasing.Upper
                txtCity.CharacterCasing = CharacterCasing.Upper
                txtState.CharacterCasing = CharacterCasing.Upper
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Leaves mdsAddress as Nothing, so this constructor suits only DirectAddress = True.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Keeps a reference to the caller's DataSet; its tblAddress table is read by BindAddress and
    ''' changed by SetAddress.
    ''' </summary>
    Public Sub New(ByRef dsAddress As DataSet)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent call.
        mdsAddress = dsAddress
    End Sub

    Private Sub btnAddressValidation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressValidation.Click
        Try
            Dim countryIso As String = String.Empty
            If txtAddressLine4.Text.Trim = "" Then
                mCommon.MsgBox("Please enter address.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If mbUsePostCodeInternationalAutomation Then
                If cboCountry.SelectedValue.ToString = "" Or cboCountry.SelectedValue.ToString = "0" Then
                    mCommon.MsgBox("Please select a country.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                If msPostCodeInternationalServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code international service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                countryIso = Calritro.View.Common.cSession.CountryList.Tables(0).Select("CountryID=" + cboCountry.SelectedValue.ToString)(0).Item("CountryISOCode").ToString
            End If

            If mbUsePostCodeAutomation Then
                If msPostCodeServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then

                Dim _address As New frmAddressSearch
                With _address
                    ' The street text is sent through the Postcode property; PostCodeVisible =
                    ' False hides the postcode field in the search dialog.
                    .Postcode = txtAddressLine4.Text
                    .PostCodeVisible = False
                    If mbUsePostCodeAutomation Then
                        .PostCodeAccountCode = msPostCodeAccountCode
                        .PostCodeLicenceNumber = msPostCodeLicenceNumber
                        .PostCodeServiceAddress = msPostCodeServiceAddress
                        .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    End If


                    If mbUsePostCodeInternationalAutomation Then
                        .Countrycode = countryIso
                        .PostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                        .PostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                        .PostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                        .PostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier
                    End If

                    .Owner = Me.ParentForm
                    .ShowDialog()

                    ' The same result contract as the postcode lookup: use the first row of
                    ' Tables(0), or show the message in Tables(1) when nothing was found.
                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim dr As DataRow = .AddressDataSet.Tables(0).Rows(0)
                                txtPostCode.Text = UCase(dr("PostCode") & "")
                                txtHouseName.Text = "" & dr("BuildingName")
                                txtAddressLine1.Text = "" & dr("BuildingNumber") 'building number line 
                                txtAddressLine2.Text = "" & dr("BuildingFlat") 'flat no 

                                txtAddressLine3.Text = "" & dr("DependentThoroughfareName") & " " & dr("DependentThoroughfareDescriptor") & ""
                                txtAddressLine4.Text = "" & dr("ThoroughfareName") & " " & dr("ThoroughfareDescriptor") & ""
                                txtAddressLine5.Text = "" & dr("Line5")
                                txtCity.Text = "" & dr("PostTown")
                                txtState.Text = "" & dr("County")
                            Else
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                        mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "calritro connect")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
                ' Disposed here because a form shown with ShowDialog is not disposed when it
                ' closes.
                _address.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
