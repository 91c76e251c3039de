' Collects an address in a set of text boxes, can fill those boxes from a lookup dialog, and shows
' whether the current contents came from such a lookup. The host form sets public fields that
' switch the domestic and international lookups on, supply their credentials and service
' addresses, and turn title-casing on for each field. Both lookup buttons check their inputs, copy
' the enabled settings onto a frmAddressSearch dialog, show it modally, then copy the first
' returned row into the boxes and mark the address validated. A key press in the postcode box
' clears that mark again. The visibility properties show or hide whole field panels, and the
' country combo decides whether the postcode-mandatory label is shown.
Imports System.Globalization
Imports System.Windows.Forms.Form
Imports System.ComponentModel
Imports System.Drawing
Imports Calritro.View.Common
Imports System.Data

Public Class ucAddressPanel
    ''' <summary>
    ''' Settings for the domestic lookup. They are copied onto the search dialog only when
    ''' mbUsePostCodeAutomation is True, and in that case a blank service address stops either
    ''' button with a message before any dialog opens.
    ''' </summary>
    Public msPostCodeAccountCode As String
    Public msPostCodeLicenceNumber As String
    Public msPostCodeServiceAddress As String
    Public msPostCodeSystemIdentifier As String
    ''' <summary>
    ''' International lookup settings. They are copied only when
    ''' mbUsePostCodeAutomationInternational is True, together with the ISO code of the selected
    ''' country, and a blank service address or no country selection stops the search.
    ''' </summary>
    Public msPostCodeInternationalAccountCode As String
    Public msPostCodeInternationalLicenceNumber As String
    Public msPostCodeInternationalServiceAddress As String
    Public msPostCodeInternationalSystemIdentifier As String
    ''' <summary>
    ''' Lookup switches. When both are False, the two search buttons pass their first check and then
    ''' return without opening a dialog. When both are True, both groups of settings go to the same
    ''' dialog.
    ''' </summary>
    Public mbUsePostCodeAutomation As Boolean
    Public mbUsePostCodeAutomationInternational As Boolean
    Public bPostCodeValidation As Boolean = True
    ''' <summary>
    ''' Per-field switches read by the matching Leave handlers. They only matter while
    ''' mbCustomerFormatting is True, and setting one False stops title-casing for that field alone.
    ''' </summary>
    Public bAddressLine1Validation As Boolean = True
    Public bAddressLine2Validation As Boolean = True
    Public bAddressLine3Validation As Boolean = True
    Public bAddressLine4Validation As Boolean = True
    Public bAddressLine5Validation As Boolean = True
    Public bCityValidation As Boolean = True
    Public bStateValidation As Boolean = True
    ''' <summary>
    ''' Each flag is set True by its TextChanged handler when the box becomes empty, and set False
    ''' by its Leave handler after casing a non-empty value. Casing happens only while the flag is
    ''' True, so typing "mill lane" and leaving gives "Mill Lane" and a False flag. A later edit to
    ''' "Mill laneX" is left as typed, until the box is cleared and refilled.
    ''' </summary>
    Public bAddressline1FeildIsEmpty As Boolean = True
    Public bAddressline2FeildIsEmpty As Boolean = True
    Public bAddressline3FeildIsEmpty As Boolean = True
    Public bAddressline4FeildIsEmpty As Boolean = True
    Public bAddressline5FeildIsEmpty As Boolean = True
    Public bCityFeildIsEmpty As Boolean = True
    Public bStateFeildIsEmpty As Boolean = True
    ''' <summary>
    ''' Master switch for the title-casing done in the Leave handlers. It is off by default, so no
    ''' field is re-cased unless the host turns it on.
    ''' </summary>
    Public mbCustomerFormatting As Boolean = False
    Public mdsCountry As DataTable
    Public isFormFullyLoaded As Boolean = False
    ''' <summary>
    ''' Both flags are set together by cusAddresValidated (True) and cusAddressNotValidationIndicate
    ''' (False). Only key presses in the postcode box, a new search or a failed search reset them;
    ''' edits typed into the other boxes leave them True.
    ''' </summary>
    Public mbAddressValidated As Boolean
    Public AddrsValidCheck As Boolean
    ''' <summary>
    ''' Runs after InitializeComponent and makes every top-level control and its direct children
    ''' visible, so panels hidden in the designer start out shown. Controls nested deeper keep their
    ''' designer setting, and the host can hide panels afterwards through the properties below.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        For Each ctrl As Control In Me.Controls
            For Each ctrlChild As Control In ctrl.Controls
                ctrlChild.Visible = True
            Next
            ctrl.Visible = True
        Next
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Each *Visible property reads and writes the Visible flag of one field panel. In WinForms the
    ''' getter also reflects the parents' visibility, so it can read False before the control is on
    ''' screen even after being set True.
    ''' </summary>
    Public Property AddressTypeVisible() As Boolean
        Get
            Return pnlAddressType.Visible
        End Get
        Set(value As Boolean)
            pnlAddressType.Visible = value
        End Set

    End Property
    Public Property PostCodeVisible() As Boolean
        Get
            Return pnlPostCode.Visible
        End Get
        Set(value As Boolean)
            pnlPostCode.Visible = value
        End Set

    End Property
    Public Property HouseNameVisible() As Boolean
        Get
            Return pnlHouseName.Visible
        End Get
        Set(value As Boolean)
            pnlHouseName.Visible = value
        End Set

    End Property
    Public Property AddressLine1Visible() As Boolean
        Get
            Return pnlAddressLine1.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAddressLine1.Visible = value
        End Set
    End Property
    Public Property AddressLine2Visible() As Boolean
        Get
            Return pnlAddressLine2.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAddressLine2.Visible = value
        End Set
    End Property
    Public Property AddressLine3Visible() As Boolean
        Get
            Return pnlAddressLine3.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAddressLine3.Visible = value
        End Set
    End Property
    Public Property AddressLine4Visible() As Boolean
        Get
            Return pnlAddressLine4.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAddressLine4.Visible = value
        End Set
    End Property
    Public Property AddressLine5Visible() As Boolean
        Get
            Return pnlAddressLine5.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAddressLine5.Visible = value
        End Set
    End Property
    Public Property CityVisible() As Boolean
        Get
            Return pnlCity.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlCity.Visible = value
        End Set
    End Property
    Public Property CountyStateVisible() As Boolean
        Get
            Return pnlCountyState.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlCountyState.Visible = value
        End Set
    End Property
    Public Property CountryVisible() As Boolean
        Get
            Return pnlCountry.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlCountry.Visible = value
        End Set
    End Property
    Public Property TimeWithAddressVisible() As Boolean
        Get
            Return pnlTimePeriod.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlTimePeriod.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes the caption of Label177 beside the house name box, so a host can relabel
    ''' that field.
    ''' </summary>
    Public Property SetHouseNameLabel As String
        Get
            Return Label177.Text
        End Get
        Set(ByVal value As String)
            Label177.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Reads or writes the caption of lblAddress, the label the host relabels as the house number.
    ''' </summary>
    Public Property SetHouseNumberLabel As String
        Get
            Return lblAddress.Text
        End Get
        Set(ByVal value As String)
            lblAddress.Text = value
        End Set
    End Property

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPostCode.Paint

    End Sub

    ''' <summary>
    ''' Upper-cases the postcode with the current culture when focus leaves the box, so "ab1 2cd"
    ''' becomes "AB1 2CD" before it is stored or searched.
    ''' </summary>
    Private Sub txtPostCode_Leave(sender As Object, e As EventArgs) Handles txtPostCode.Leave
        Try
            txtPostCode.Text = CultureInfo.CurrentCulture.TextInfo.ToUpper(txtPostCode.Text)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Sub cusAddressNotValidationIndicate()
        lblValidationStatus.Text = "✘ Not Validated"
        lblValidationStatus.ForeColor = Color.Red
        lblValidationStatus.Visible = (txtPostCode.Text <> "" OrElse txtAddressLine1.Text <> "" OrElse txtAddressLine2.Text <> "" OrElse txtAddressLine3.Text <> "" OrElse txtAddressLine4.Text <> "" OrElse txtHouseName.Text <> "" OrElse txtCity.Text <> "" OrElse txtState.Text <> "")
        AddrsValidCheck = False
        mbAddressValidated = False
    End Sub
    ''' <summary>
    ''' Shows the green status and sets both validated flags, whatever the boxes contain; callers
    ''' use it only after copying a lookup result in.
    ''' </summary>
    Sub cusAddresValidated()
        lblValidationStatus.Visible = True
        lblValidationStatus.Text = "✔ Validated"
        AddrsValidCheck = True
        mbAddressValidated = True
        lblValidationStatus.ForeColor = Color.Green
    End Sub

    ''' <summary>
    ''' Postcode search. The checks run in a fixed order: a blank postcode, then for the
    ''' international lookup a country and service address, then for the domestic lookup a service
    ''' address. The first failed check shows a message and returns with the fields unchanged.
    ''' </summary>
    Private Sub btnPostCode_Click(sender As Object, e As EventArgs) Handles btnPostCode.Click
        Dim lsCountryISOCode As String
        Try
            lsCountryISOCode = String.Empty
            If (txtPostCode.Text.Trim = "") Then
                MsgBox("Please enter post code.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If (mbUsePostCodeAutomationInternational = True) Then

                ' A SelectedValue of "" or "0" counts as no country chosen. If SelectedValue is
                ' Nothing, ToString throws and the outer Catch shows the error.
                If (cboCountry.SelectedValue.ToString = "" Or cboCountry.SelectedValue.ToString = "0") Then
                    MsgBox("Please select a country.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                ' Appending "" turns an unset (Nothing) field into an empty string, so a missing
                ' setting and a blank one are both reported.
                If CStr(msPostCodeInternationalServiceAddress & "") = "" Then
                    MsgBox("Post code international service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                ' Finds the selected country's row in the first table of cSession.CountryList by
                ' CountryID and takes its CountryISOCode. If no row matches, Select returns an
                ' empty array, indexing it throws, and the Catch marks the address not validated.
                lsCountryISOCode = cSession.CountryList.Tables(0).Select("CountryID=" + cboCountry.SelectedValue.ToString)(0)("CountryISOCode").ToString
            End If
            If (mbUsePostCodeAutomation = True) Then
                If CStr(msPostCodeServiceAddress & "") = "" Then
                    MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            ' The dialog is created only when at least one lookup is enabled, and Using disposes
            ' it once its results have been read.
            If (mbUsePostCodeAutomation = True Or mbUsePostCodeAutomationInternational = True) Then
                Using frmAddre As New frmAddressSearch
                With frmAddre
                    ' The postcode text is passed as it stands in the box.
                    .Postcode = txtPostCode.Text

                    If (mbUsePostCodeAutomation = True) Then
                        .PostCodeAccountCode = msPostCodeAccountCode
                        .PostCodeLicenceNumber = msPostCodeLicenceNumber
                        .PostCodeServiceAddress = msPostCodeServiceAddress
                        .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    End If
                    If (mbUsePostCodeAutomationInternational) Then
                        .Countrycode = lsCountryISOCode
                        .PostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                        .PostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                        .PostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                        .PostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier
                    End If

                    ' Making the parent form the owner keeps the dialog above it. ShowDialog
                    ' blocks until the dialog closes, and only then is AddressDataSet read.
                    .Owner = Me.ParentForm
                    .ShowDialog()

                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim dr As DataRow = .AddressDataSet.Tables(0).Rows(0)
                                txtPostCode.Text = UCase(dr.Item("PostCode") & "")
                                txtHouseName.Text = dr.Item("BuildingName") & ""
                                txtAddressLine1.Text = dr.Item("BuildingNumber") & ""
                                txtAddressLine2.Text = dr.Item("BuildingFlat") & ""
                                txtAddressLine3.Text = dr.Item("DependentThoroughfareName") & " " & dr.Item("DependentThoroughfareDescriptor") & ""
                                txtAddressLine4.Text = dr.Item("ThoroughfareName") & " " & dr.Item("ThoroughfareDescriptor") & ""
                                txtAddressLine5.Text = dr.Item("Line5") & ""
                                txtCity.Text = dr.Item("PostTown") & ""
                                txtState.Text = dr.Item("County") & ""
                                ' The fields are written before the status is set, so the
                                ' TextChanged handlers fire for the new values first and the label
                                ' ends up green.
                                mbAddressValidated = True
                                cusAddresValidated()
                                cusAddresValidated()
                                ' For the two customer forms, txtOrganisationName is searched for
                                ' anywhere in the parent's control tree. It is overwritten only
                                ' when the lookup returns a non-blank organisation name, so an
                                ' existing entry is kept otherwise.
                                If Me.ParentForm.Name = "frmCustomer" Or Me.ParentForm.Name = "frmCustomerB2B" Then
                                    Dim ctrls() As System.Windows.Forms.Control = Me.ParentForm.Controls.Find("txtOrganisationName", True)
                                    If ctrls IsNot Nothing Then
                                        If TypeOf ctrls(0) Is TextBox Then
                                            If CStr(dr.Item("OrganisationName") & "").Trim <> "" Then
                                                ctrls(0).Text = dr.Item("OrganisationName") & ""
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' When the first table has no rows, the second column of the first
                                ' row of the second table is shown as a message, and the address
                                ' boxes are left as they were.
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then _
                                        MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "calritro connect")
                                End If
                            End If

                        End If
                    End If
                End With
                End Using
            End If
        Catch ex As Exception
            ' Any exception ends in the not-validated state with the error shown. Values already
            ' copied into the boxes before the failure stay there.
            mbAddressValidated = False
            cusAddressNotValidationIndicate()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnAddressValidation_Click(sender As Object, e As EventArgs) Handles btnAddressValidation.Click
        Dim lsCountryISOCode As String
        Try
            lsCountryISOCode = String.Empty
            mbAddressValidated = False
            cusAddressNotValidationIndicate()
            If (txtAddressLine4.Text.Trim = "") Then
                MsgBox("Please enter address.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If (mbUsePostCodeAutomationInternational = True) Then
                If (cboCountry.SelectedValue.ToString = "" Or cboCountry.SelectedValue.ToString = "0") Then
                    MsgBox("Please select a country.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                If CStr(msPostCodeInternationalServiceAddress & "") = "" Then
                    MsgBox("Post code international service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                lsCountryISOCode = cSession.CountryList.Tables(0).Select("CountryID=" + cboCountry.SelectedValue.ToString)(0)("CountryISOCode").ToString
            End If
            If (mbUsePostCodeAutomation = True) Then
                If CStr(msPostCodeServiceAddress & "") = "" Then
                    MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            If (mbUsePostCodeAutomation = True Or mbUsePostCodeAutomationInternational = True) Then
                Using frmAddre As New frmAddressSearch
                With frmAddre
                    ' The dialog's Postcode property carries the address text, and its postcode
                    ' input is hidden for this kind of search.
                    .Postcode = txtAddressLine4.Text
                    .PostCodeVisible = False
                    If (mbUsePostCodeAutomation = True) Then
                        .PostCodeAccountCode = msPostCodeAccountCode
                        .PostCodeLicenceNumber = msPostCodeLicenceNumber
                        .PostCodeServiceAddress = msPostCodeServiceAddress
                        .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    End If
                    If (mbUsePostCodeAutomationInternational) Then
                        .Countrycode = lsCountryISOCode
                        .PostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                        .PostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                        .PostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                        .PostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier
                    End If

                    .Owner = Me.ParentForm
                    .ShowDialog()

                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim dr As DataRow = .AddressDataSet.Tables(0).Rows(0)
                                ' Here the flag is set before the fields are filled;
                                ' cusAddresValidated below sets it again along with the label.
                                mbAddressValidated = True
                                txtPostCode.Text = UCase(dr.Item("PostCode") & "")
                                txtHouseName.Text = dr.Item("BuildingName") & ""
                                txtAddressLine1.Text = dr.Item("BuildingNumber") & ""
                                txtAddressLine2.Text = dr.Item("BuildingFlat") & ""
                                txtAddressLine3.Text = dr.Item("DependentThoroughfareName") & " " & dr.Item("DependentThoroughfareDescriptor") & ""
                                txtAddressLine4.Text = dr.Item("ThoroughfareName") & " " & dr.Item("ThoroughfareDescriptor") & ""
                                txtAddressLine5.Text = dr.Item("Line5") & ""
                                txtCity.Text = dr.Item("PostTown") & ""
                                txtState.Text = dr.Item("County") & ""
                                cusAddresValidated()
                            Else
                                ' Same fallback as the postcode search: with no address row, the
                                ' text from the second table is shown and the boxes stay
                                ' unchanged.
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then _
                                        MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "calritro connect")
                                End If
                            End If

                        End If
                    End If
                End With
                End Using
            End If
        Catch ex As Exception
            mbAddressValidated = False
            cusAddressNotValidationIndicate()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the hover text that tells the two search buttons apart; a failure here only shows a
    ''' message box.
    ''' </summary>
    Private Sub ucAddressPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ToolTip1.SetToolTip(btnAddressValidation, "Search By Address")
            ToolTip2.SetToolTip(btnPostCode, "Search By Postcode")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the empty case changes state. The flag goes back to False solely in the Leave handler,
    ''' and text filled in by a lookup does not reset it.
    ''' </summary>
    Private Sub txtAddressLine1_TextChanged(sender As Object, e As EventArgs) Handles txtAddressLine1.TextChanged
        Try
            If (txtAddressLine1.Text.Length > 0) Then
            Else
                bAddressline1FeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' ToTitleCase capitalises each word and leaves all-capital words alone, so "high STREET"
    ''' becomes "High STREET". The flag is then False unless the box is empty, which blocks further
    ''' re-casing until the box is cleared.
    ''' </summary>
    Private Sub txtAddressLine1_Leave(sender As Object, e As EventArgs) Handles txtAddressLine1.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bAddressLine1Validation = True) Then
                    If (bAddressline1FeildIsEmpty = True) Then
                        txtAddressLine1.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine1.Text)

                        bAddressline1FeildIsEmpty = True
                        If (txtAddressLine1.Text.Length > 0) Then
                            bAddressline1FeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine2_Leave(sender As Object, e As EventArgs) Handles txtAddressLine2.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bAddressLine2Validation = True) Then
                    If (bAddressline2FeildIsEmpty = True) Then
                        txtAddressLine2.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine2.Text)

                        bAddressline2FeildIsEmpty = True
                        If (txtAddressLine2.Text.Length > 0) Then
                            bAddressline2FeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine2_TextChanged(sender As Object, e As EventArgs) Handles txtAddressLine2.TextChanged
        Try
            If (txtAddressLine2.Text.Length > 0) Then
            Else
                bAddressline2FeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine3_TextChanged(sender As Object, e As EventArgs) Handles txtAddressLine3.TextChanged
        Try
            If (txtAddressLine3.Text.Length > 0) Then
            Else
                bAddressline3FeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine3_Leave(sender As Object, e As EventArgs) Handles txtAddressLine3.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bAddressLine3Validation = True) Then
                    If (bAddressline3FeildIsEmpty = True) Then
                        txtAddressLine3.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine3.Text)

                        bAddressline3FeildIsEmpty = True
                        If (txtAddressLine3.Text.Length > 0) Then
                            bAddressline3FeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine4_TextChanged(sender As Object, e As EventArgs) Handles txtAddressLine4.TextChanged
        Try
            If (txtAddressLine4.Text.Length > 0) Then
            Else
                bAddressline4FeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine4_Leave(sender As Object, e As EventArgs) Handles txtAddressLine4.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bAddressLine4Validation = True) Then
                    If (bAddressline4FeildIsEmpty = True) Then
                        txtAddressLine4.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine4.Text)

                        bAddressline4FeildIsEmpty = True
                        If (txtAddressLine4.Text.Length > 0) Then
                            bAddressline4FeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine5_TextChanged(sender As Object, e As EventArgs) Handles txtAddressLine5.TextChanged
        Try
            If (txtAddressLine5.Text.Length > 0) Then
            Else
                bAddressline5FeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtAddressLine5_Leave(sender As Object, e As EventArgs) Handles txtAddressLine5.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bAddressLine5Validation = True) Then
                    If (bAddressline5FeildIsEmpty = True) Then
                        txtAddressLine5.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine5.Text)

                        bAddressline5FeildIsEmpty = True
                        If (txtAddressLine5.Text.Length > 0) Then
                            bAddressline5FeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the city empty flag when the box is cleared.
    ''' </summary>
    Private Sub txtCity_TextChanged(sender As Object, e As EventArgs) Handles txtCity.TextChanged
        Try
            If (txtCity.Text.Length > 0) Then
            Else
                bCityFeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Title-cases the city once per fill, so "new town" becomes "New Town", gated by
    ''' bCityValidation.
    ''' </summary>
    Private Sub txtCity_Leave(sender As Object, e As EventArgs) Handles txtCity.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bCityValidation = True) Then
                    If (bCityFeildIsEmpty = True) Then
                        txtCity.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtCity.Text)

                        bCityFeildIsEmpty = True
                        If (txtCity.Text.Length > 0) Then
                            bCityFeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the state empty flag when the box is cleared.
    ''' </summary>
    Private Sub txtState_TextChanged(sender As Object, e As EventArgs) Handles txtState.TextChanged
        Try
            If (txtState.Text.Length > 0) Then
            Else
                bStateFeildIsEmpty = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Title-cases the county or state once per fill, gated by bStateValidation.
    ''' </summary>
    Private Sub txtState_Leave(sender As Object, e As EventArgs) Handles txtState.Leave
        Try
            If (mbCustomerFormatting = True) Then
                If (bStateValidation = True) Then
                    If (bStateFeildIsEmpty = True) Then
                        txtState.Text = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtState.Text)

                        bStateFeildIsEmpty = True
                        If (txtState.Text.Length > 0) Then
                            bStateFeildIsEmpty = False
                        Else

                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub txtyearsAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtyearsAddress.KeyPress
        ' Only typed digit characters and Backspace reach the box. With MaxLength 2 the years value is limited
        ' to 0–99.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub
    ''' <summary>
    ''' Same key filter as the years box: only digits and Backspace are accepted when typed.
    ''' </summary>
    Private Sub txtMonthsAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthsAddress.KeyPress
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub
    ''' <summary>
    ''' Caps months at 12 when focus leaves: "15" becomes "12", "12" stays, and an empty box counts
    ''' as 0. Text that isn't a number, such as pasted text, makes CInt throw; the empty Catch
    ''' leaves it as it is and lets focus move on.
    ''' </summary>
    Private Sub txtMonthsAddress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMonthsAddress.Validating
        Try
            If CInt(IIf(txtMonthsAddress.Text = "", 0, txtMonthsAddress.Text)) > 12 Then
                txtMonthsAddress.Text = 12
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the postcode-mandatory label unless the selected country's bPostcodeNotMandatory is
    ''' True, and a DBNull value counts as False, so the label shows. It works on a copy of
    ''' cSession.CountryList. When no row matches the selected ID, the label keeps its previous
    ''' state.
    ''' </summary>
    Sub OnCountryChanged()
        Dim ds As DataSet
        Try
            If Not cboCountry.SelectedValue Is Nothing Then
                ds = New DataSet
                ds = cSession.CountryList.Copy
                If Not ds.Tables(0) Is Nothing And ds.Tables(0).Select("CountryID = " & cboCountry.SelectedValue).Length > 0 Then
                    lblPostCodeMandatory.Visible = Not (IIf(IsDBNull(ds.Tables(0).Select("CountryID = " & cboCountry.SelectedValue)(0)("bPostcodeNotMandatory")), False, ds.Tables(0).Select("CountryID = " & cboCountry.SelectedValue)(0)("bPostcodeNotMandatory")))
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

   
    ''' <summary>
    ''' Refreshes the mandatory label whenever the country selection changes. Errors are already
    ''' caught inside OnCountryChanged, so this Catch rarely runs.
    ''' </summary>
    Private Sub cboCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedIndexChanged
        Try
            OnCountryChanged()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Any key press in the postcode box, including keys that don't change the text such as arrow
    ''' keys, withdraws the validated status.
    ''' </summary>
    Private Sub txtPostCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPostCode.KeyDown
        cusAddressNotValidationIndicate()
    End Sub
    ''' <summary>
    ''' Key presses in the other boxes are wired to handlers that do nothing, so editing them leaves
    ''' the validated status unchanged.
    ''' </summary>
    Private Sub txtHouseName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
       txtHouseName.KeyDown

    End Sub

    Private Sub txtAddressLine1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
       txtAddressLine1.KeyDown

    End Sub

    Private Sub txtAddressLine2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtAddressLine2.KeyDown

    End Sub

    Private Sub txtAddressLine3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtAddressLine3.KeyDown

    End Sub

    Private Sub txtAddressLine4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtAddressLine4.KeyDown

    End Sub

    Private Sub txtAddressLine5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtAddressLine5.KeyDown

    End Sub

    Private Sub txtCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtCity.KeyDown

    End Sub

    Private Sub txtState_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtState.KeyDown

    End Sub

    Private Sub cboCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        cboCountry.KeyDown

    End Sub
End Class
