' Part of the customer panel user control that switches the shared address editor between address
' slots, decides which customer fields are mandatory and enforces them, saves the customer and
' looks up bank details. The flags mboolCurrentAddress, mboolPreviousAddress and
' mboolPreviousPreviousAddress record which slot UcAddressPanel1 is showing, and each switch
' passes the old flags to SetValues before loading the new slot and flipping them.
' MandetoryFieldLevel turns the connection or connection definition into a validation level.
' ValidateCustomerBeforeSave and DisplayCustomerMandetoryFields map that level to a column of
' tblCustomerMandatoryField to read each field's flag. The Load handler reads system settings 103
' and 111 and the cached connection definitions, so the validation mode, the level and upper-case
' entry depend on it having run first.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Text.RegularExpressions
Imports Calritro.View.Common.wsi


Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Makes the previous-address slot the one shown in UcAddressPanel1; its link turns grey while
    ''' the other two links go blue.
    ''' </summary>
    Public Sub PreviousClicked()
        lnkPreviousAdd.LinkColor = Color.DarkGray
        lnkOlder.LinkColor = Color.Blue
        lnkCurrent.LinkColor = Color.Blue
        ' SetValues gets the flags as they were before the switch, so it acts on the slot being
        ' left; setting the flags first would hand it the new slot instead.
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        Call SetPreviousAddress()
        mboolPreviousAddress = True
        mboolCurrentAddress = False
        mboolPreviousPreviousAddress = False
        ' Records whether the address now loaded passes the panel's AddrsValidCheck; the IIf and
        ' CBool only turn that into True or False.
        PreviousAddressValidated = CBool(IIf(UcAddressPanel1.AddrsValidCheck, True, False))
    End Sub

    Public Sub lnkOlder_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOlder.LinkClicked
        OlderClicked()
    End Sub

    ''' <summary>
    ''' Same steps as PreviousClicked, applied to the slot before the previous address.
    ''' </summary>
    Public Sub OlderClicked()
        lnkOlder.LinkColor = Color.DarkGray
        lnkPreviousAdd.LinkColor = Color.Blue
        lnkCurrent.LinkColor = Color.Blue
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        Call SetPreviousPreviousAddress()
        mboolPreviousAddress = False
        mboolCurrentAddress = False
        mboolPreviousPreviousAddress = True
        ' Stores the check result for this slot only, so each slot keeps its own validated state.
        PreviousPreviousAddressValidated = CBool(IIf(UcAddressPanel1.AddrsValidCheck, True, False))
    End Sub

#Region "Validate Mandetory Field Validation"

    ''' <summary>
    ''' Function for validating mandetory fields in sale connectionwizard. Manadatoryness will  be taken based on the selected Connection Definition
    ''' </summary>
    Public Function ValidateCustomerBeforeSave(Optional ByVal excludeFileds As ArrayList = Nothing) As Boolean
        ' Stays Nothing when the session holds no mandatory-field data, in which case no field is
        ' checked and the function returns True.
        Dim dsMandetoryFields As DataSet = Nothing
        Dim iCountrycheck As Integer

        ' The country check is 0 when there is no country table, no selected country, or no row
        ' for the selected CountryID.
        If mdtCountry Is Nothing OrElse UcAddressPanel1.cboCountry.SelectedValue Is Nothing OrElse mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue).Length <= 0 Then
            iCountrycheck = 0
        Else
            iCountrycheck = 1
        End If

        ' The Integer is used as a condition, so 1 reads as True.
        If iCountrycheck Then
            ' A DBNull bPostcodeNotMandatory counts as False, keeping the postcode mandatory; when
            ' the country check is 0 the field keeps its earlier value.
            bPostcodeNotMandatory = CBool(IIf(IsDBNull(mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue)(0)("bPostcodeNotMandatory")), False, mdtCountry.Select("CountryID = " & UcAddressPanel1.cboCountry.SelectedValue)(0)("bPostcodeNotMandatory")))
        End If

        If Not cSession.CustomerMandetoryFields Is Nothing Then
            dsMandetoryFields = cSession.CustomerMandetoryFields
        End If

        Dim isValied As Boolean = True
        Dim bIsConnectionNew As Boolean = False
        ' With setting 103 on, the level column decides each field's flag; otherwise only rows
        ' with bIsMandatory = 1 are checked.
        If bCustomerMandetoryFieldValidation Then
            ' A CustomerTypeID of 2 on the sale customer row marks the connection as new; DBNull
            ' is read as 0, so it does not.
            If Not drSaleCustomer Is Nothing AndAlso Not drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing AndAlso _
               IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID")) = 2 Then
                bIsConnectionNew = True
            End If

            tCustomerFieldValidationLevel = MandetoryFieldLevel()

            If Not dsMandetoryFields Is Nothing AndAlso Not dsMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
                Dim strMandatoryLevel As String = ""
                ' The chosen enum value is turned into the column name of
                ' tblCustomerMandatoryField that holds the flag for that level.
                If tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.NonConnection Then
                    strMandatoryLevel = "NonConnection"
                ElseIf tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.ConnectionPrePay Then
                    strMandatoryLevel = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.ConnectionNewContact Then
                    strMandatoryLevel = "ConnectionNewContact"
                End If
                ' The filter keeps only rows whose level column is 1, so each row read here yields
                ' True for bIsManadatory.
                For Each drMandetory As DataRow In dsMandetoryFields.Tables("tblCustomerMandatoryField").Select(strMandatoryLevel & "= 1")
                    Dim bIsManadatory As Boolean = False
                    bIsManadatory = CBool(IIf(IsDBNull(drMandetory(strMandatoryLevel)), False, drMandetory(strMandatoryLevel)))
                    ' A DBNull ID becomes CInt(False), which is 0.
                    Dim iMandetoryFieldID As Integer = CInt(IIf(IsDBNull(drMandetory("CustomerMandatoryFieldID")), False, drMandetory("CustomerMandatoryFieldID")))
                    ' IDs in excludeFileds are skipped; ArrayList.Contains compares with Equals,
                    ' so the list must hold Integer values for a match.
                    If excludeFileds Is Nothing OrElse Not excludeFileds.Contains(iMandetoryFieldID) Then
                        ' The first field that fails stops the loop and returns False; fields
                        ' after it are not checked.
                        isValied = ValidateMandetoryField(iMandetoryFieldID, bIsManadatory, bIsConnectionNew)
                        If Not isValied Then
                            Return False
                        End If
                    End If
                Next
            End If
        ElseIf Not dsMandetoryFields Is Nothing AndAlso Not dsMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
            ' Without level-based validation every listed field is checked as mandatory and never
            ' as a new connection.
            For Each drMandetory As DataRow In dsMandetoryFields.Tables("tblCustomerMandatoryField").Select("bIsMandatory= 1")
                Dim bIsManadatory As Boolean = True
                Dim iMandetoryFieldID As Integer = CInt(IIf(IsDBNull(drMandetory("CustomerMandatoryFieldID")), False, drMandetory("CustomerMandatoryFieldID")))
                If excludeFileds Is Nothing OrElse Not excludeFileds.Contains(iMandetoryFieldID) Then
                    isValied = ValidateMandetoryField(iMandetoryFieldID, bIsManadatory, False)
                    If Not isValied Then
                        Return False
                    End If
                End If
            Next
        End If
        ' Reached when every checked field passed, or when there was nothing to check.
        Return True
    End Function


    ''' <summary>
    ''' function for getting the validation level based on connection.
    ''' </summary>
    Public Function MandetoryFieldLevel() As mCommon.CustomerFieldValidationLevel

        ' The level is always NonConnection while setting 103 is off.
        If bCustomerMandetoryFieldValidation Then
            ' An existing connection takes precedence over the connection definition: its row's
            ' bPrepay picks PrePay or NewContact, and no matching row gives NonConnection.
            If iConnectionID <> 0 AndAlso Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim dr() As DataRow
                ' Only current rows are searched, so deleted connection rows are ignored.
                dr = dtConnection.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                If dr.Length > 0 Then
                    If CBool(dr(0)("bPrepay")) Then
                        Return mCommon.CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return mCommon.CustomerFieldValidationLevel.ConnectionNewContact
                    End If
                Else
                    Return mCommon.CustomerFieldValidationLevel.NonConnection
                End If
            Else
                ' With no connection, the cached connection definition decides instead; for
                ' example a definition row whose bPrepay is True gives ConnectionPrePay.
                If Not dtConnectionDefinition Is Nothing AndAlso dtConnectionDefinition.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    Dim dr() As DataRow
                    dr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                    If dr.Length > 0 Then
                        If CBool(dr(0)("bPrepay")) Then
                            Return mCommon.CustomerFieldValidationLevel.ConnectionPrePay
                        Else
                            Return mCommon.CustomerFieldValidationLevel.ConnectionNewContact
                        End If
                    Else
                        Return mCommon.CustomerFieldValidationLevel.NonConnection
                    End If
                Else
                    Return mCommon.CustomerFieldValidationLevel.NonConnection
                End If
            End If
        Else
            Return mCommon.CustomerFieldValidationLevel.NonConnection

        End If
    End Function
#End Region


    Public Function UpdateCustomer(ByVal bwithReload As Boolean) As Boolean
        Try
            ' Nothing needs saving when no customer is loaded and none is being created, so this
            ' counts as success.
            If iCustomerID = 0 And mboolNewCustomer = False Then Return True

            ' Exit Function returns the default False when the customer information does not pass.
            If ValidateCustomerInformation() = False Then
                Exit Function
            End If

            ' The returned row becomes drSaleCustomer, which the mandatory-field code later reads
            ' for CustomerTypeID.
            drSaleCustomer = SaveNewCustomerAndGetDataRowforSale()

            If Not drSaleCustomer Is Nothing Then
                ' Once saved, the customer is no longer treated as new, so later calls take the
                ' update path.
                iCustomerID = drSaleCustomer.Item("CustomerID")
                mboolNewCustomer = False
            Else
                MsgBox("Customer Updation fails.", MsgBoxStyle.Information, sApplicationName)
                Return False
            End If

            ' Reload order is data first, then bindings, lookups and default address settings,
            ' each building on the data just loaded.
            If bwithReload Then
                LoadCustomerDataOnce()
                BindCustomerDetails()
                BindCustomerLookupsDetails()
                SetCustomerDefaultAddressSettings()
                Return True
            End If

            Return True
        Catch ex As Exception
            ' Any exception is swallowed and reported only through the False result, with no
            ' message shown.
            Return False
        End Try
    End Function

    Public Function SaveNewCustomerAndGetDataRowforSale() As DataRow
        Try
            Dim dsCustomer As DataSet
            Dim dsCustomerReturn As DataSet = Nothing
            Dim drToAddress As DataRow
            Dim drFromCustomer As DataRow

            ' The saved data is read back below from the field mdsCustomerReturn's first table and
            ' row.
            dsCustomer = SaveCustomerData(dsCustomerReturn, False)

            Dim custid As Integer
            If Not dsCustomerReturn Is Nothing Then
                drFromCustomer = mdsCustomerReturn.Tables(0).Rows(0)
                custid = CInt(drFromCustomer("CustomerID"))
            Else
                ' In this branch, the one taken when dsCustomerReturn comes back Nothing,
                ' iCustomerID is also set from the saved row.
                drFromCustomer = mdsCustomerReturn.Tables(0).Rows(0)
                custid = CInt(drFromCustomer("CustomerID"))
                iCustomerID = custid
            End If

            ' Returns the tblCustomerSearch row for the saved ID; if there is none, indexing
            ' raises an error that is caught and turned into Nothing.
            drToAddress = dsCustomer.Tables("tblCustomerSearch").Select("CustomerID = " & custid)(0)


            Return drToAddress
        Catch ex As Exception
            Return Nothing
        End Try
    End Function



    ''' <summary>
    ''' Marks the mandatory labels using the same level and mode rules as
    ''' ValidateCustomerBeforeSave, but visits every row so each label gets its True or False flag.
    ''' </summary>
    Public Sub DisplayCustomerMandetoryFields()
        Dim dsMandetoryFields As New DataSet

        If Not cSession.CustomerMandetoryFields Is Nothing Then
            dsMandetoryFields = cSession.CustomerMandetoryFields
        End If

        Dim bIsConnectionNew As Boolean = False

        ' The level is worked out before the mode check; while setting 103 is off it is
        ' NonConnection and is not used below.
        tCustomerFieldValidationLevel = MandetoryFieldLevel()
        If bCustomerMandetoryFieldValidation Then
            If Not drSaleCustomer Is Nothing AndAlso Not drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing AndAlso _
            IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID")) = 2 Then
                bIsConnectionNew = True
            End If
            If Not dsMandetoryFields Is Nothing AndAlso Not dsMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
                Dim strMandatoryLevel As String = ""
                If tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.NonConnection Then
                    strMandatoryLevel = "NonConnection"
                ElseIf tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.ConnectionPrePay Then
                    strMandatoryLevel = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.ConnectionNewContact Then
                    strMandatoryLevel = "ConnectionNewContact"
                End If
                ' All rows are visited, unlike validation, so fields that are not mandatory are
                ' also passed with False.
                For Each drMandetory As DataRow In dsMandetoryFields.Tables("tblCustomerMandatoryField").Rows
                    Dim bIsManadatory As Boolean = False
                    bIsManadatory = CBool(IIf(IsDBNull(drMandetory(strMandatoryLevel)), False, drMandetory(strMandatoryLevel)))
                    Dim iMandetoryFieldID As Integer = CInt(IIf(IsDBNull(drMandetory("CustomerMandatoryFieldID")), False, drMandetory("CustomerMandatoryFieldID")))
                    DispayMandetoryLabels(bIsManadatory, iMandetoryFieldID, bIsConnectionNew)
                Next
            End If
        ElseIf Not dsMandetoryFields Is Nothing AndAlso Not dsMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
            For Each drMandetory As DataRow In dsMandetoryFields.Tables("tblCustomerMandatoryField").Rows
                Dim bIsManadatory As Boolean
                ' The flag goes through CInt and is then assigned to a Boolean: DBNull counts as
                ' False and any nonzero value as True.
                bIsManadatory = CInt(IIf(IsDBNull(drMandetory("bIsMandatory")), False, drMandetory("bIsMandatory")))
                Dim iMandetoryFieldID As Integer = CInt(IIf(IsDBNull(drMandetory("CustomerMandatoryFieldID")), False, drMandetory("CustomerMandatoryFieldID")))
                DispayMandetoryLabels(bIsManadatory, iMandetoryFieldID, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' selectedValue is a zero-based index into the list, not an ID; an index outside the list
    ''' raises an error.
    ''' </summary>
    Public Sub SetMultipleAddress(ByVal lstMultipleAdd As List(Of wsNetworkIntegration.Address), ByVal selectedValue As Integer)
        With Me
            ' Each address field is copied from the chosen entry into the panel's own property of
            ' the same name.
            .PostCode = lstMultipleAdd(selectedValue).PostCode
            .AddressLine1 = lstMultipleAdd(selectedValue).AddressLine1
            .AddressLine2 = lstMultipleAdd(selectedValue).AddressLine2
            .AddressLine3 = lstMultipleAdd(selectedValue).AddressLine3
            .AddressLine4 = lstMultipleAdd(selectedValue).AddressLine4
            .HouseName = lstMultipleAdd(selectedValue).HouseName
            .City = lstMultipleAdd(selectedValue).City
            .State = lstMultipleAdd(selectedValue).State
        End With
    End Sub

    Private Sub ucCustomerPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not cSession.SystemSettings Is Nothing Then
            ' Setting 103 switches on level-based mandatory fields; if its row is missing the flag
            ' keeps its current value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value"))
            End If
        End If

        If Not cSession.dsCache Is Nothing Then
            ' MandetoryFieldLevel falls back to this cached table when no connection is set.
            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        End If

        Call IniSettings()

        ' Setting 111 turns on upper-case entry for the name and address boxes.
        If Not cSession.SystemSettings Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
            bDisplayNameAndAddressDetailsFullCAPS = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0)("Value"))
        End If

        If bDisplayNameAndAddressDetailsFullCAPS Then
            ' CharacterCasing.Upper converts text as it is typed, so stored values come out in
            ' capitals.
            txtFirstName.CharacterCasing = CharacterCasing.Upper
            txtLastName.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtPostCode.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtAddressLine1.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtHouseName.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtAddressLine2.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtAddressLine3.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtAddressLine4.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtCity.CharacterCasing = CharacterCasing.Upper
            UcAddressPanel1.txtState.CharacterCasing = CharacterCasing.Upper
        End If

        ' Called before the automation flags are read so the postcode and validation buttons
        ' reflect them.
        Call GetCompanyInfoforpostcode()
        If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then
            UcAddressPanel1.btnPostCode.Visible = True
            UcAddressPanel1.btnAddressValidation.Visible = True
        Else
            UcAddressPanel1.btnPostCode.Visible = False
            UcAddressPanel1.btnAddressValidation.Visible = False
        End If

        ' ParentForm is read only at run time, not while the control is shown in the designer.
        If Not Me.DesignMode Then
            ' The wizard's controls are looked up only under this parent form name; elsewhere they
            ' keep the empty arrays set in the constructor.
            If Me.ParentForm.Name = "frmSaleConnectionWizardEE" Then
                OwnsCreditCardCombo = Me.ParentForm.Controls.Find("cmbOwnsCreditCardf", True)
            End If
            If Me.ParentForm.Name = "frmSaleConnectionWizardEE" Then
                ExistingCustomerchk = Me.ParentForm.Controls.Find("chkExistingCustomerf", True)
            End If
            If Me.ParentForm.Name = "frmSaleConnectionWizardEE" Then
                ExistingPhonetxt = Me.ParentForm.Controls.Find("txtExistingPhonef", True)
            End If
        End If

        btnCustomerSearch.Focus()

        Refresh()
    End Sub


    Private Sub btnCustomerSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerSearch.Click
        RaiseEvent CustomerSearch(Me, e)
    End Sub
    Private Sub btnCustomerEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerEdit2.Click
        RaiseEvent NewCustomer(Me, e)
    End Sub
    Public Sub New()
        InitializeComponent()
        ' The three Show properties start True.
        Me.ShowExistingCustomertoTheNetwork = True
        Me.ShowExistingMobileNumber = True
        Me.ShowOwnsCreditCard = True
        ' Empty arrays rather than Nothing mean code reading these controls finds zero elements
        ' when the parent is not the wizard.
        Me.ExistingPhonetxt = New System.Windows.Forms.Control() {}
        Me.ExistingCustomerchk = New System.Windows.Forms.Control() {}
        Me.OwnsCreditCardCombo = New System.Windows.Forms.Control() {}
        PnlMarketingPreferences.Visible = False
    End Sub

    Private Sub btnBank_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBank.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' For this business process a missing sort code or account number stops with a
            ' critical message; other processes get the plainer messages below.
            If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                If txtbankSortCode.Text.Trim = "" Then
                    MsgBox("Bank Details are not provided. Please enter 'Sort Code' and 'Account Number' to validate bank details.", MsgBoxStyle.Critical, sApplicationName)
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If

                If txtBankAccountNumber.Text.Trim = "" Then
                    MsgBox("Bank Details are not provided. Please enter 'Sort Code' and 'Account Number' to validate bank details.", MsgBoxStyle.Critical, sApplicationName)
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If
            ' Both fields are also required outside that process before any lookup is made.
            If txtbankSortCode.Text.Trim = "" Then
                MsgBox("Please enter sort code.", MsgBoxStyle.Information, sApplicationName)
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
            If txtBankAccountNumber.Text.Trim = "" Then
                MsgBox("Please enter account number.", MsgBoxStyle.Information, sApplicationName)
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
            ' The lookup only runs when bank automation is on; otherwise the button only checks
            ' that both fields are filled.
            If mbUseBankInfoAutomation Then setBankDetails()
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            ' The cursor is restored before the message so an error does not leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    Private Sub setBankDetails()
        Try
            ' Appending an empty string turns Nothing into "", so a missing address is caught here
            ' too.
            If msBankServiceAddress & "" = "" Then
                MsgBox("Bank service URL is missing.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            End If
            Dim ws As wsIntegration = New wsIntegration
            ' The integration service URL is the server path with wsMain replaced by
            ' wsIntegration, ignoring case; for example a path ending in WSMAIN.asmx becomes one
            ' ending in wsIntegration.asmx.
            ws.Url = Regex.Replace(cSession.ServerPath, "wsMain", "wsIntegration", RegexOptions.IgnoreCase)
            Dim oDs As DataSet = ws.FindBankDetail(txtbankSortCode.Text, txtBankAccountNumber.Text, msBankServiceAddress, msBankAccountCode, msBankLicenceNumber)
            If oDs.Tables("tblBank") Is Nothing Then
                MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            End If
            ' With no bank row, the first row of tblError is shown when there is one; otherwise a
            ' no-records message is shown.
            If oDs.Tables("tblBank").Rows.Count = 0 Then
                'check the error.
                If oDs.Tables("tblError") Is Nothing Then
                    MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                    Exit Sub
                End If
                If oDs.Tables("tblError").Rows.Count = 0 Then
                    MsgBox("No records available for the selected sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                    Exit Sub
                End If
                MsgBox(oDs.Tables("tblError").Rows(0)("Error").ToString(), MsgBoxStyle.Information, sApplicationName)
            Else
                ' Only the first bank row is used, and its values overwrite what was typed;
                ' appending "" turns DBNull into empty text.
                Dim oRow As DataRow = oDs.Tables("tblBank").Rows(0)
                txtbankSortCode.Text = oRow("SortCode") & ""
                txtBankAccountNumber.Text = oRow("AccountNumber") & ""
                txtBankName.Text = oRow("Name") & ""
                txtBranchName.Text = oRow("Branch") & ""
                ' Both bank flags are set only on a successful lookup and are not cleared by a
                ' failed one.
                mbBankValided = True
                mbBankValid = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

End Class
