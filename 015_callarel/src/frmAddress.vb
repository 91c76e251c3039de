' Lets the user edit one address held in a DataRow that the opening form passes in through
' AddressRow before showing this form, and then hands that row back. On Load the country and
' premises-type combos are bound first. BindAddress then copies the row's columns into the panel
' and text boxes, which needs those combos already bound so that saved IDs can be selected. OK
' validates the input, writes every field back into the same row, and assigns the row to the
' owner's AddressRow by the owner's type; Cancel assigns Nothing instead. Delete removes the
' address through the web service and reports it through IsAddressDeleted.
Option Compare Text

Imports System.Configuration
Imports System.Data.SqlClient
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon

Public Class frmAddress

    ''' <summary>
    ''' Prefix for each line of the validation message, giving lines such as "Please enter city.".
    ''' </summary>
    Private Const MISSINGFILEDMSG As String = "Please enter "

    ''' <summary>
    ''' Exposed through AddressID; LoadAddress passes it to the web service to fill mdsAddress.
    ''' </summary>
    Private miAddressID As Integer
    ''' <summary>
    ''' The row being edited. The owner must set it through AddressRow before Load, because
    ''' BindAddress reads its columns directly. btnOK_Click writes into it and then drops this
    ''' reference.
    ''' </summary>
    Private mDRAddress As DataRow
    Private mdsAddress As DataSet
    Private mbUsePostCodeAutomation As Boolean
    Private mbUseBankInfoAutomation As Boolean
    ''' <summary>
    ''' Becomes True only after the web service reports a successful delete, so the caller can tell
    ''' a delete apart from an OK or Cancel close.
    ''' </summary>
    Private bIsAddressDeleted As Boolean = False
    'Postcode setting
    Private msPostCodeServiceAddress As String
    ''' <summary>
    ''' Read by btnPostCode_Click to configure the search form.
    ''' </summary>
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String
    ''' <summary>
    ''' Recomputed by InputValidation from the selected country's row; it keeps its previous value
    ''' when that country is not in mdtCountry.
    ''' </summary>
    Private bPostcodeNotMandatory As Boolean = False
    ''' <summary>
    ''' The bound copy of the session country table, including the "&lt;&lt; None &gt;&gt;" row,
    ''' kept so InputValidation can read the per-country postcode flag.
    ''' </summary>
    Private mdtCountry As DataTable
 
    Public Property AddressID() As Integer
        Get
            Return miAddressID
        End Get

        Set(ByVal value As Integer)
            miAddressID = value
        End Set
    End Property
    ''' <summary>
    ''' Passes the caller's DataRow object itself, so changes made here are visible to any owner
    ''' that keeps the same reference.
    ''' </summary>
    Public Property AddressRow() As DataRow
        Get
            Return mDRAddress
        End Get
        Set(ByVal value As DataRow)
            mDRAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the owner after the form closes; btnDelete_Click sets it.
    ''' </summary>
    Public Property IsAddressDeleted() As Boolean
        Get
            Return bIsAddressDeleted
        End Get

        Set(ByVal value As Boolean)
            bIsAddressDeleted = value
        End Set
    End Property

    Private Sub frmAddress_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmAddress_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Combos are bound before BindAddress so the row's CountryID and PremisesTypeID can be
    ''' selected; BindAddress's selections override the defaults chosen by the list methods.
    ''' </summary>
    Private Sub frmAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetUpperCaseSetting()
        ListCountry()
        ListPremisesType()
        BindAddress()
        GetCompanyInfo()
        UcAddressPanel1.lblAddressTypeMandatory.Visible = False
        UcAddressPanel1.lblAddressLine2Mandatory.Visible = False
        UcAddressPanel1.lblAddressLine3Mandatory.Visible = False
        UcAddressPanel1.lblAddressLine5Mandatory.Visible = False
        UcAddressPanel1.lblCountryMandatory.Visible = False
        UcAddressPanel1.lblCountyStateMandatory.Visible = False

        ' Dealer owners get a taller form showing the address code and dealer-only panels; every
        ' other owner gets the short layout.
        If TypeOf (SalestarOwner) Is frmDealer Then
            Me.ClientSize = New Point(382, 563)
            pnlAddressCode.Visible = True
            pnlOnlyForDealer.Visible = True


            ' Delete is offered only for a row with a non-null, positive AddressID, meaning a
            ' stored record that AddressDelete can remove.
            If Not mDRAddress Is Nothing AndAlso Not mDRAddress("AddressID") Is Nothing AndAlso Not mDRAddress("AddressID") Is DBNull.Value AndAlso mDRAddress("AddressID") > 0 Then
                btnDelete.Visible = True
            Else
                btnDelete.Visible = False
            End If

        Else
            Me.ClientSize = New Point(382, 428)
            pnlAddressCode.Visible = False
            pnlOnlyForDealer.Visible = False
            btnDelete.Visible = False
        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            Dim sMissingInfoList As String
            ' InputValidation fills sMissingInfoList through its ByRef parameter; that list is
            ' shown only when validation fails.
            Dim bOK As Boolean = InputValidation(sMissingInfoList)
            If bOK Then

                Dim sAddress As String = ""

                If Not Trim((UcAddressPanel1.txtHouseName.Text) & "") = "" Then
                    sAddress = Trim(UcAddressPanel1.txtHouseName.Text)
                End If

                If Not Trim((UcAddressPanel1.txtAddressLine1.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtAddressLine1.Text)
                End If

                If Not Trim((UcAddressPanel1.txtAddressLine3.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtAddressLine3.Text)
                End If

                If Not Trim((UcAddressPanel1.txtAddressLine4.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtAddressLine4.Text)
                End If

                If Not Trim((UcAddressPanel1.txtAddressLine5.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtAddressLine5.Text)
                End If

                If Not Trim((UcAddressPanel1.txtCity.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtCity.Text)
                End If

                If Not Trim((UcAddressPanel1.txtState.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtState.Text)
                End If

                If Not Trim((UcAddressPanel1.txtPostCode.Text) & "") = "" Then
                    sAddress &= ", " & Trim(UcAddressPanel1.txtPostCode.Text)
                End If

                ' Value 0 is the "<< None >>" row added by ListCountry, so the country name is
                ' appended only for a real selection.
                If UcAddressPanel1.cboCountry.SelectedValue <> 0 Then
                    If Not Trim((UcAddressPanel1.cboCountry.Text) & "") = "" Then
                        sAddress &= ", " & Trim(UcAddressPanel1.cboCountry.Text)
                    End If
                End If

                ' Without a house name the summary starts with ", ", so ", 12 High St, Leeds"
                ' becomes "12 High St, Leeds".
                If sAddress.Trim.StartsWith(",") = True Then
                    sAddress = sAddress.Trim.Substring(1).Trim
                End If

                ' BeginEdit holds the row's change events and constraint checks until EndEdit, so
                ' the owner sees one completed change.
                mDRAddress.BeginEdit()

                mDRAddress("AddressLine1") = UcAddressPanel1.txtAddressLine1.Text
                mDRAddress("AddressLine2") = UcAddressPanel1.txtAddressLine2.Text
                mDRAddress("AddressLine3") = UcAddressPanel1.txtAddressLine3.Text
                mDRAddress("AddressLine4") = UcAddressPanel1.txtAddressLine4.Text
                mDRAddress("AddressLine5") = UcAddressPanel1.txtAddressLine5.Text

                mDRAddress("City") = UcAddressPanel1.txtCity.Text
                mDRAddress("State") = UcAddressPanel1.txtState.Text
                mDRAddress("PostCode") = UcAddressPanel1.txtPostCode.Text
                ' A selection of zero or less (the none row) is stored as DBNull rather than 0.
                mDRAddress("CountryID") = IIf(UcAddressPanel1.cboCountry.SelectedValue <= 0, DBNull.Value, UcAddressPanel1.cboCountry.SelectedValue)

                ' The consignee goes first with its own separator, e.g. "J Smith, 12 High St,
                ' Leeds"; an empty consignee adds nothing.
                mDRAddress("LineAddress") = IIf(txtConsignee.Text & "" = "", "", txtConsignee.Text & ", ") & sAddress
                mDRAddress("PremisesTypeID") = IIf(UcAddressPanel1.cboAddressType.SelectedValue <= 0, DBNull.Value, UcAddressPanel1.cboAddressType.SelectedValue)
                ' Stores the premises type's display text, and DBNull only when the combo text is
                ' empty.
                mDRAddress("Name") = IIf(UcAddressPanel1.cboAddressType.Text = "", DBNull.Value, UcAddressPanel1.cboAddressType.Text)
                mDRAddress("ConsigneeName") = txtConsignee.Text
                mDRAddress("HouseName") = UcAddressPanel1.txtHouseName.Text
                mDRAddress("AddressCode") = txtAddressCode.Text
                mDRAddress("ExtendedAddressData1") = txtExtendedData1.Text
                mDRAddress("ExtendedAddressData2") = txtExtendedData2.Text
                mDRAddress("ExtendedAddressData3") = txtExtendedData3.Text
                mDRAddress("Notes") = txtNotes.Text
                ' The status text mirrors the active flag.
                mDRAddress("bactive") = chkbActive.Checked
                If chkbActive.Checked Then
                    mDRAddress("status") = "Active"
                Else
                    mDRAddress("status") = "Inactive"
                End If
                mDRAddress.EndEdit()

                ' Hands the edited row back to whichever supported owner opened the form; any
                ' other owner type receives nothing.
                If TypeOf (SalestarOwner) Is frmDealer Then
                    CType(SalestarOwner, frmDealer).AddressRow = mDRAddress
                ElseIf TypeOf (SalestarOwner) Is frmCustomerB2B Then
                    CType(SalestarOwner, frmCustomerB2B).AddressRow = mDRAddress
                ElseIf TypeOf (SalestarOwner) Is frmCustomer Then
                    CType(SalestarOwner, frmCustomer).AddressRow = mDRAddress
                ElseIf TypeOf (SalestarOwner) Is frmSiteSetup Then
                    CType(SalestarOwner, frmSiteSetup).AddressRow = mDRAddress
                End If
                ' Drops the form's reference once the owner holds the row.
                mDRAddress = Nothing
                Me.Close()

            Else
                ' The message lists each missing field on its own line.
                mCommon.MsgBox(sMissingInfoList, MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Setting the owner's AddressRow to Nothing tells it that no edited row is being
            ' returned.
            If TypeOf (SalestarOwner) Is frmDealer Then
                CType(SalestarOwner, frmDealer).AddressRow = Nothing
            ElseIf TypeOf (SalestarOwner) Is frmCustomerB2B Then
                CType(SalestarOwner, frmCustomerB2B).AddressRow = Nothing
            ElseIf TypeOf (SalestarOwner) Is frmCustomer Then
                CType(SalestarOwner, frmCustomer).AddressRow = Nothing
            ElseIf TypeOf (SalestarOwner) Is frmSiteSetup Then
                CType(SalestarOwner, frmSiteSetup).AddressRow = Nothing
            End If
            Me.Close()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up an address for the typed postcode. It needs both a postcode and a service address,
    ''' then opens frmAddressSearch modally with the stored credentials and fills the fields from
    ''' the first result row. When the first table has no rows, it shows column 1 of the second
    ''' table's first row as a message.
    ''' </summary>
    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If UcAddressPanel1.txtPostCode.Text.Trim = "" Then
                mCommon.MsgBox("Please enter post code.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If msPostCodeServiceAddress & "" = "" Then
                mCommon.MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The search runs only when mbUsePostCodeAutomation is set; otherwise the click does
            ' nothing more.
            If mbUsePostCodeAutomation Then
                Dim oForm As frmAddressSearch = New frmAddressSearch
                With oForm
                    .Postcode = UcAddressPanel1.txtPostCode.Text
                    .PostCodeAccountCode = msPostCodeAccountCode
                    .PostCodeLicenceNumber = msPostCodeLicenceNumber
                    .PostCodeServiceAddress = msPostCodeServiceAddress
                    .PostCodeSystemIdentifier = msPostCodeSystemIdentifier

                    .SalestarOwner = Me
                    .ShowDialog()
                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim oDataRow As DataRow = .AddressDataSet.Tables(0).Rows(0)
                                ' Appending "" turns DBNull result columns into empty strings
                                ' before they are assigned to Text.
                                UcAddressPanel1.txtPostCode.Text = oDataRow.Item("PostCode") & ""
                                UcAddressPanel1.txtAddressLine1.Text = oDataRow.Item("Line1") & ""
                                UcAddressPanel1.txtAddressLine2.Text = oDataRow.Item("Line2") & ""
                                UcAddressPanel1.txtAddressLine3.Text = oDataRow.Item("Line3") & ""
                                UcAddressPanel1.txtAddressLine4.Text = oDataRow.Item("Line4") & ""
                                UcAddressPanel1.txtAddressLine5.Text = oDataRow.Item("Line5") & ""
                                UcAddressPanel1.txtCity.Text = oDataRow.Item("PostTown") & ""
                                UcAddressPanel1.txtState.Text = oDataRow.Item("County") & ""
                            ElseIf Not .AddressDataSet.Tables(1) Is Nothing Then
                                If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                    mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "salestar connect")
                                End If
                            End If
                        End If

                    End If

                End With
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here after its result has been read.
                oForm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads premises types from the web service for the current dealer and adds a PremisesTypeID 0
    ''' "&lt;&lt; None &gt;&gt;" row, so the combo can show no selection and btnOK_Click can map 0
    ''' to DBNull.
    ''' </summary>
    Private Sub ListPremisesType()
        Try
            Dim oPremisesTypeDS As DataSet = Calritro.View.Common.Common.oWS.ListPremisesType(0, cSession.DealerCode)
            Dim oPremisesTypeDR As DataRow = oPremisesTypeDS.Tables(0).NewRow
            oPremisesTypeDR("PremisesTypeID") = 0
            oPremisesTypeDR("Name") = mCommon.TranslateText("<< None >>", "")
            oPremisesTypeDS.Tables(0).Rows.Add(oPremisesTypeDR)
            With UcAddressPanel1.cboAddressType
                .DisplayMember = "Name"
                .ValueMember = "PremisesTypeID"
                .DataSource = oPremisesTypeDS.Tables(0)
                .SelectedValue = 0
            End With
            ' Only the local variable is cleared; the table stays alive as the combo's DataSource.
            oPremisesTypeDS = Nothing


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Works on a copy so that adding or renaming the none row leaves cSession.CountryList
    ''' unchanged.
    ''' </summary>
    Private Sub ListCountry()
        Try
            Dim oCountryDS As DataSet = cSession.CountryList.Copy
            mdtCountry = oCountryDS.Tables(0)
            Dim oCountryDR As DataRow
            Dim oCountyCR As DataRow
            ' Adds a CountryID 0 row when the list has none, and otherwise renames the existing
            ' one, so the combo never shows two zero entries.
            If oCountryDS.Tables(0).Select("CountryID=0").Length = 0 Then
                oCountryDR = oCountryDS.Tables(0).NewRow
                oCountryDR("CountryID") = 0
                oCountryDR("Name") = mCommon.TranslateText("<< None >>", "")
                oCountryDS.Tables(0).Rows.Add(oCountryDR)
            Else
                oCountryDS.Tables(0).Select("CountryID=0")(0).Item("Name") = mCommon.TranslateText("<< None >>", "")

            End If
            With UcAddressPanel1.cboCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = oCountryDS.Tables(0)
                .SelectedValue = 0
            End With
            ' Rows.Find needs a primary key on the table. The session country is preselected only
            ' when it exists in the list, and BindAddress may replace it.
            oCountyCR = oCountryDS.Tables(0).Rows.Find(cSession.CountryID)
            If Not IsNothing(oCountyCR) Then
                UcAddressPanel1.cboCountry.SelectedValue = cSession.CountryID
            End If

            oCountryDS = Nothing
            oCountryDR = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadAddress()
        Try
            ' Fetches the address list for miAddressID and the current dealer into mdsAddress;
            ' errors are shown as a message.
            mdsAddress = Calritro.View.Common.Common.oWS.AddressList(miAddressID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the row into the controls. DBNull text columns leave the controls as they are, and
    ''' zero or DBNull IDs keep the combo defaults set by the list methods. If AddressRow was never
    ''' set, the first column read throws and the catch shows the message.
    ''' </summary>
    Private Sub BindAddress()
        Try
            If Not IsDBNull(mDRAddress("AddressLine1")) Then
                UcAddressPanel1.txtAddressLine1.Text = mDRAddress("AddressLine1")
            End If

            If Not IsDBNull(mDRAddress("AddressLine2")) Then
                UcAddressPanel1.txtAddressLine2.Text = mDRAddress("AddressLine2")
            End If

            If Not IsDBNull(mDRAddress("AddressLine3")) Then
                UcAddressPanel1.txtAddressLine3.Text = mDRAddress("AddressLine3") & ""
            End If

            If Not IsDBNull(mDRAddress("AddressLine4")) Then
                UcAddressPanel1.txtAddressLine4.Text = mDRAddress("AddressLine4") & ""
            End If

            If Not IsDBNull(mDRAddress("AddressLine5")) Then
                UcAddressPanel1.txtAddressLine5.Text = mDRAddress("AddressLine5") & ""
            End If

            If Not IsDBNull(mDRAddress("City")) Then
                UcAddressPanel1.txtCity.Text = mDRAddress("City")
            End If
            If Not IsDBNull(mDRAddress("State")) Then
                UcAddressPanel1.txtState.Text = mDRAddress("State")
            End If
            If Not IsDBNull(mDRAddress("PostCode")) Then
                UcAddressPanel1.txtPostCode.Text = mDRAddress("PostCode")
            End If

            ' A DBNull or zero CountryID keeps the session default chosen in ListCountry; any
            ' other value selects that country.
            If IIf(IsDBNull(mDRAddress("CountryID")), 0, mDRAddress("CountryID")) <> 0 Then
                Dim iCountryID As Integer = mDRAddress("CountryID")
                UcAddressPanel1.cboCountry.SelectedValue = iCountryID
            End If

            'Combobox premis type
            If IIf(IsDBNull(mDRAddress("PremisesTypeID")), 0, mDRAddress("PremisesTypeID")) <> 0 Then
                Dim iPremisesTypeID As Integer = mDRAddress("PremisesTypeID")
                UcAddressPanel1.cboAddressType.SelectedValue = iPremisesTypeID
            End If

            'Consignee Name
            txtConsignee.Text = IIf(IsDBNull(mDRAddress("ConsigneeName")), "", mDRAddress("ConsigneeName"))

            'House name
            UcAddressPanel1.txtHouseName.Text = IIf(IsDBNull(mDRAddress("HouseName")), "", mDRAddress("HouseName"))

            'Address Code
            txtAddressCode.Text = IIf(IsDBNull(mDRAddress("AddressCode")), "", mDRAddress("AddressCode"))

            'Extended Data
            txtExtendedData1.Text = IIf(IsDBNull(mDRAddress("ExtendedAddressData1")), "", mDRAddress("ExtendedAddressData1"))
            txtExtendedData2.Text = IIf(IsDBNull(mDRAddress("ExtendedAddressData2")), "", mDRAddress("ExtendedAddressData2"))
            txtExtendedData3.Text = IIf(IsDBNull(mDRAddress("ExtendedAddressData3")), "", mDRAddress("ExtendedAddressData3"))

            'Notes
            txtNotes.Text = IIf(IsDBNull(mDRAddress("Notes")), "", mDRAddress("Notes"))

            ' A default address (bDefault true) cannot be deleted or deactivated here; DBNull
            ' counts as not default.
            btnDelete.Enabled = True
            If IIf(IsDBNull(mDRAddress("bDefault")), False, mDRAddress("bDefault")) Then
                btnDelete.Enabled = False
                chkbActive.Enabled = False
            End If
            ' A DBNull active flag counts as active, so the box starts checked.
            chkbActive.Checked = IIf(IsDBNull(mDRAddress("bactive")), True, mDRAddress("bactive"))


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function InputValidation(ByRef MissingInfoList As String) As Boolean
        Dim bIsOK As Boolean
        Try
            bIsOK = True
            MissingInfoList = ""
            'Post Code
            If Not mdtCountry Is Nothing AndAlso mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue).Length > 0 Then
                bPostcodeNotMandatory = IIf(IsDBNull(mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue)(0).Item("bPostcodeNotMandatory")), False, mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue)(0).Item("bPostcodeNotMandatory"))
            End If
            If Trim(UcAddressPanel1.txtPostCode.Text) = "" And bPostcodeNotMandatory = False Then
                bIsOK = False
                MissingInfoList = Trim(MissingInfoList)
                MissingInfoList &= vbNewLine & MISSINGFILEDMSG & LCase(Trim("post code")) & "."
            End If

            'Address Line 1
            If Trim(UcAddressPanel1.txtAddressLine1.Text) = "" AndAlso UcAddressPanel1.bAddressLine1Validation = True Then
                bIsOK = False
                MissingInfoList = Trim(MissingInfoList)
                MissingInfoList &= vbNewLine & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.SetHouseNumberLabel)) & "."
            End If

            'City
            If Trim(UcAddressPanel1.txtCity.Text) = "" Or Trim(UcAddressPanel1.txtCity.Text) = "" Then
                bIsOK = False
                MissingInfoList = Trim(MissingInfoList)
                MissingInfoList &= vbNewLine & MISSINGFILEDMSG & LCase(Trim("city")) & "."
            End If

        Catch ex As Exception
            ' Any exception counts as a failure, so btnOK_Click writes nothing back.
            bIsOK = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return bIsOK
    End Function

    ''' <summary>
    ''' Copies the postcode automation settings, both domestic and international, from the first
    ''' tblCompany row into the address panel. When that table or row is missing, both automation
    ''' flags are switched off. DBNull flags become 0, which reads as False.
    ''' </summary>
    Private Sub GetCompanyInfo()
        Try
            Dim oDR As DataRow
            If cSession.CompanyData.Tables("tblCompany") Is Nothing OrElse cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                UcAddressPanel1.mbUsePostCodeAutomation = False
                UcAddressPanel1.mbUsePostCodeAutomationInternational = False
            Else
                oDR = cSession.CompanyData.Tables("tblCompany").Rows(0)
                UcAddressPanel1.mbUsePostCodeAutomation = IIf(IsDBNull(oDR("UsePostCodeAutomation")), 0, oDR("UsePostCodeAutomation"))
                UcAddressPanel1.mbUsePostCodeAutomationInternational = IIf(IsDBNull(oDR("UsePostCodeInternationalAutomation")), 0, oDR("UsePostCodeInternationalAutomation"))
                UcAddressPanel1.msPostCodeServiceAddress = oDR("PostCodeServiceAddress") & ""
                UcAddressPanel1.msPostCodeSystemIdentifier = oDR("PostCodeSystemIdentifier") & ""
                UcAddressPanel1.msPostCodeAccountCode = oDR("PostCodeAccountCode") & ""
                UcAddressPanel1.msPostCodeLicenceNumber = oDR("PostCodeLicenceNumber") & ""
                UcAddressPanel1.msPostCodeInternationalServiceAddress = oDR("PostCodeInternationalServiceAddress") & ""
                UcAddressPanel1.msPostCodeInternationalSystemIdentifier = oDR("PostCodeInternationalSystemIdentifier") & ""
                UcAddressPanel1.msPostCodeInternationalAccountCode = oDR("PostCodeInternationalAccountCode") & ""
                UcAddressPanel1.msPostCodeInternationalLicenceNumber = oDR("PostCodeInternationalLicenceNumber") & ""
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Value of the system setting row with SystemSettingID 111 as a Boolean. Only when
    ''' it is true do the consignee and address text boxes force upper-case input; a missing row
    ''' leaves normal casing.
    ''' </summary>
    Private Sub SetUpperCaseSetting()
        Try
            Dim bIsAllCapsReceipt As Boolean = False
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                bIsAllCapsReceipt = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0).Item("Value")
            End If

            If bIsAllCapsReceipt Then
                txtConsignee.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtPostCode.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtAddressLine1.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtAddressLine2.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtAddressLine3.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtAddressLine4.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtAddressLine5.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtCity.CharacterCasing = CharacterCasing.Upper
                UcAddressPanel1.txtState.CharacterCasing = CharacterCasing.Upper
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the house-name and time-with-address parts of the shared panel when the menu
    ''' completes.
    ''' </summary>
    Private Sub frmAddress_MenuComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MenuComplete
        UcAddressPanel1.HouseNameVisible = False
        UcAddressPanel1.TimeWithAddressVisible = False
    End Sub

    Private Sub frmAddress_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown


    End Sub

    Private Sub frmAddress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            UcAddressPanel1.TimeWithAddressVisible = False
            If TypeOf (SalestarOwner) Is frmDealer Then
                UcAddressPanel1.SetHouseNameLabel = TranslateText("Building Name:", "")
                UcAddressPanel1.SetHouseNumberLabel = TranslateText("Building Number:", "")
                UcAddressPanel1.lblAddressLine1Mandatory.Visible = False
                UcAddressPanel1.bAddressLine1Validation = False
            ElseIf TypeOf (SalestarOwner) Is frmCustomerB2B Then
                UcAddressPanel1.SetHouseNameLabel = TranslateText("Building Name:", "")
                UcAddressPanel1.SetHouseNumberLabel = TranslateText("Building Number:", "")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then repeats the positive-AddressID check made when the button was
    ''' shown before calling AddressDelete with the current employee and dealer.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If MessageBox.Show("Are you sure want to delete this address?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If Not mDRAddress Is Nothing AndAlso Not mDRAddress("AddressID") Is Nothing AndAlso Not mDRAddress("AddressID") Is DBNull.Value AndAlso mDRAddress("AddressID") > 0 Then
                Try
                    Dim result As Boolean = Calritro.View.Common.Common.oWS.AddressDelete(mDRAddress("AddressID"), cSession.LogedInEmployeeID, cSession.DealerCode)
                    If result Then
                        MessageBox.Show("Successfully Deleted!", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The row object shared with the owner is marked dead and inactive, and
                        ' IsAddressDeleted is set so the owner can tell this close apart from OK
                        ' or Cancel.
                        mDRAddress("bAddressDead") = 1
                        mDRAddress("bActive") = 0
                        bIsAddressDeleted = True
                        Me.Close()
                    Else
                        MessageBox.Show("Error in deleting.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception

                    ' A service error whose text contains "Cannot delete address" is shown as a
                    ' message saying the address has been used in a transaction; any other error
                    ' is shown as it is.
                    If InStr(ex.Message, "Cannot delete address", CompareMethod.Text) > 0 Then
                        mCommon.MsgBox("The address has been used in a transaction and deletion is not allowed", MsgBoxStyle.Critical, "salestar connect")
                    Else
                        mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                    End If
                End Try
            End If
        End If
    End Sub
End Class
