' Loads the company's postcode and bank lookup settings, switches the wizard's tab pages on or
' off, marks mandatory customer fields, restores an earlier credit check into the credit controls,
' fills the tariff combo for the current connection type, and resolves which connection definition
' a product's sale should use. These methods share form state: cSession caches, dtConnection,
' dtCreditCheck, intTariffEbusinessProcessID and dtConnectionDefinitionComponentProductClass.
' ShowServiceProviderScreen clones dtConnectionDefinitionComponentProductClass before its Try
' block, so that table must be loaded before the method is called. Option Compare Text makes
' string comparisons here, such as the NetworkVendorTransactionID test against "",
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports callarel.mCommon
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports BelraTix

Partial Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

    ''Userdefine form variables
    'Declaring Class level variable to hold datatable that will hold the new connection product data
    Private dtConnectionDefinitionComponentProductClass As DataTable
    ''' <summary>
    ''' When True, CheckPreviousCreditCheckResult never re-enables btnCreditCheck.
    ''' </summary>
    Private bIsManualSale As Boolean
    ''' <summary>
    ''' Both automation flags are set by GetCompanyInfoforpostcode and are forced to False when
    ''' there is no company row to read.
    ''' </summary>
    Private mbUsePostCodeAutomation As Boolean
    Private mbUseBankInfoAutomation As Boolean
    ''' <summary>
    ''' The postcode and bank service settings are copied from the first tblCompany row, with DBNull
    ''' becoming "" through concatenation with "".
    ''' </summary>
    Private msPostCodeServiceAddress As String
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String
    Private msBankServiceAddress As String
    Private msBankSystemIdentifier As String
    Private msBankAccountCode As String
    Private msBankLicenceNumber As String
    ''' <summary>
    ''' Set by DisplayCustomerMandetoryFields from MandetoryFieldLevel; the level decides which
    ''' column of tblCustomerMandatoryField is read.
    ''' </summary>
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel
    ' True on successfull Credit status ,else false; used to decide to show bolton screen
    Private mboolCreditCheckSucsess As Boolean

    ''Store product for proof of address automation
    Private iProductID As Integer

    ''Public variables to store the return results from search screen
    Public strVendorTransactionID As String

    ''' <summary>
    ''' These credit controls are filled by CheckPreviousCreditCheckResult and made read-only or
    ''' editable by EnableDisableCreditControls.
    ''' </summary>
    Friend WithEvents txtCreditLimt As CurrencyTextBox
    Friend WithEvents txtCreditReference As System.Windows.Forms.TextBox
    Friend WithEvents txtDepAmt As CurrencyTextBox
    Friend WithEvents chkRomingAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtreason As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxhandset As System.Windows.Forms.TextBox
    Friend WithEvents DepRef As System.Windows.Forms.TextBox
    Friend WithEvents txtAgreementReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

#Region "Sales History Gap 0054"


    ''' <summary>
    ''' Reads the automation settings from the first row of the cached company table, turning both
    ''' flags off when that table or row is missing.
    ''' </summary>
    Private Sub GetCompanyInfoforpostcode()
        Try
            ' The table and row-count checks both come before Rows(0), which would throw on an
            ' empty table; on either early exit the string settings keep their earlier values.
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            Dim dr As DataRow
            dr = cSession.CompanyData.Tables("tblCompany").Rows(0)
            ' A DBNull flag becomes 0 and converts to False, while any non-zero stored value
            ' converts to True.
            mbUseBankInfoAutomation = IIf(IsDBNull(dr("UseBankInfoAutomation")), 0, dr("UseBankInfoAutomation"))
            mbUsePostCodeAutomation = IIf(IsDBNull(dr("UsePostCodeAutomation")), 0, dr("UsePostCodeAutomation"))
            msPostCodeServiceAddress = dr("PostCodeServiceAddress") & ""
            msPostCodeSystemIdentifier = dr("PostCodeSystemIdentifier") & ""
            msPostCodeAccountCode = dr("PostCodeAccountCode") & ""
            msPostCodeLicenceNumber = dr("PostCodeLicenceNumber") & ""
            msBankServiceAddress = dr("BankInfoServiceAddress") & ""
            msBankSystemIdentifier = dr("BankInfoSystemIdentifier") & ""
            msBankAccountCode = dr("BankInfoAccountCode") & ""
            msBankLicenceNumber = dr("BankInfoLicenceNumber") & ""
        Catch Ex As Exception
            ' A failure such as a missing column is shown in a message box, and the fields after
            ' the failing line keep their earlier values.
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Despite the name, each direct child of the five tab pages, plus btnOK, gets Enabled set to
    ''' bEnable, so passing True re-enables them.
    ''' </summary>
    Private Sub DisableAllControls(ByVal bEnable As Boolean)
        Dim Ctrl As Control
        For Each Ctrl In tpgProduct.Controls
            Ctrl.Enabled = bEnable
        Next
        For Each Ctrl In tpgCustomer.Controls
            Ctrl.Enabled = bEnable
        Next
        For Each Ctrl In tpgCreditCheck.Controls
            Ctrl.Enabled = bEnable
        Next
        For Each Ctrl In tpgBoltons.Controls
            Ctrl.Enabled = bEnable
        Next
        For Each Ctrl In tpgProofs.Controls
            Ctrl.Enabled = bEnable
        Next
        Me.btnOK.Enabled = bEnable
    End Sub

    Private Sub FillOtherProductToProductSerach(ByVal Type As ProductSearchTypes)
        Try
            Dim drs(), drs1() As DataRow
            Dim DsClasses, ds As New DataSet

            ' DevicesandTariffs loads the tariff list before the device list, and any other search
            ' type loads nothing.
            Select Case Type
                Case ProductSearchTypes.Tariffs
                    Me.LoadTariffList()
                Case ProductSearchTypes.Devices
                    Me.LoadDeviceList()
                Case ProductSearchTypes.DevicesandTariffs
                    Me.LoadTariffList()
                    Me.LoadDeviceList()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows mandatory-field labels on the customer panel in one of two ways: per validation level
    ''' when bCustomerMandetoryFieldValidation is on, or from the single bIsMandatory column when it
    ''' is off.
    ''' </summary>
    Private Sub DisplayCustomerMandetoryFields()
        ' this funtion is used to hadle the dispay od mandtory lables
        'varaible declaration
        Dim dsCustMand As DataSet
        Dim bContactFieldsMandetory As Boolean
        Dim strValidation As String
        Dim bIsMandetory As Boolean
        Dim drMandetory As DataRow
        Dim iMandetoryFieldID As Integer
        Dim bCustFieldMandatory As Boolean
        Dim drFields As DataRow
        Dim iFieldID As Integer

        'get datasets from cache
        If Not cSession.CustomerMandetoryFields Is Nothing Then
            dsCustMand = cSession.CustomerMandetoryFields
        End If
        bContactFieldsMandetory = False
        ' The level is stored in the field even when level-based validation is off.
        tCustomerFieldValidationLevel = Me.MandetoryFieldLevel()
        If Me.bCustomerMandetoryFieldValidation Then
            'check th c type and display the contact validation
            If Not Me.drSaleCustomer Is Nothing Then
                If Not Me.drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing Then
                    ' A DBNull CustomerTypeID counts as 0, so only a stored value of 2 makes the
                    ' contact fields mandatory.
                    If IIf(IsDBNull(Me.drSaleCustomer("CustomerTypeID")), 0, Me.drSaleCustomer("CustomerTypeID")) = 2 Then
                        bContactFieldsMandetory = True
                    End If
                End If
            End If
            'diplay according to CustomerFieldValidationLevel
            If Not dsCustMand Is Nothing Then
                If Not dsCustMand.Tables("tblCustomerMandatoryField") Is Nothing Then
                    ' The validation level is turned into the name of the matching column, so a
                    ' row's NonConnection, ConnectionPrePay or ConnectionNewContact value decides
                    ' its label.
                    strValidation = ""
                    If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                        strValidation = "NonConnection"
                    ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                        strValidation = "ConnectionPrePay"
                    ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                        strValidation = "ConnectionNewContact"
                    End If

                    For Each drMandetory In dsCustMand.Tables("tblCustomerMandatoryField").Rows
                        bIsMandetory = False
                        ' A DBNull in the chosen column means the field is not mandatory.
                        bIsMandetory = IIf(IsDBNull(drMandetory(strValidation)), False, drMandetory(strValidation))
                        iMandetoryFieldID = IIf(IsDBNull(drMandetory("CustomerMandatoryFieldID")), False, drMandetory("CustomerMandatoryFieldID"))
                        UcCustomerPanel2.DispayMandetoryLabels(bIsMandetory, iMandetoryFieldID, bContactFieldsMandetory)
                    Next
                End If
            End If
        ElseIf Not dsCustMand Is Nothing Then
            ' With level validation off, every row uses bIsMandatory, and contact fields are never
            ' flagged mandatory.
            For Each drFields In dsCustMand.Tables("tblCustomerMandatoryField").Rows
                ' The value passes through Integer before it is stored as Boolean, so 0 or DBNull
                ' gives False and any other number gives True.
                bCustFieldMandatory = CType(IIf(IsDBNull(drFields("bIsMandatory")), False, drFields("bIsMandatory")), Integer)
                iFieldID = CType(IIf(IsDBNull(drFields("CustomerMandatoryFieldID")), False, drFields("CustomerMandatoryFieldID")), Integer)
                UcCustomerPanel2.DispayMandetoryLabels(bCustFieldMandatory, iFieldID, False)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Restores an earlier credit check for the current tariff process into the credit controls and
    ''' decides whether another check may be run.
    ''' </summary>
    Private Sub CheckPreviousCreditCheckResult()
        Dim foundRows() As DataRow
        If Not dtConnection Is Nothing Then
            If dtConnection.Rows.Count > 0 Then
                ' Only dtConnection rows whose TariffEbusinessProcessID matches
                ' intTariffEbusinessProcessID are visited, using a quoted string filter.
                If dtConnection.Columns.Contains("TariffEbusinessProcessID") = True Then
                    ' A row exists, show it
                    For Each drRow As DataRow In dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                        ' A row counts as checked only if it has a non-empty
                        ' NetworkVendorTransactionID; rows without one re-enable the manual
                        ' checkbox and, for non-manual sales with that box unticked, the check
                        ' button.
                        If Not IsDBNull(drRow.Item("NetworkVendorTransactionID")) Then
                            If (drRow.Item("NetworkVendorTransactionID") <> "") Then
                                Me.txtCreditReference.Text = IIf(IsDBNull(drRow.Item("CreditCheckReference")), "", drRow.Item("CreditCheckReference"))
                                Me.txtAgreementReferenceNo.Text = IIf(IsDBNull(drRow.Item("Reference")), "", drRow.Item("Reference"))
                                If Not Me.dtCreditCheck Is Nothing Then
                                    If Me.dtCreditCheck.Rows.Count > 0 Then
                                        ' The saved credit check details are looked up in
                                        ' dtCreditCheck by the connection row's CreditCheckID, and
                                        ' only the first match is used.
                                        foundRows = dtCreditCheck.Select("CreditCheckID=" & drRow("CreditCheckID"))
                                        If foundRows.Length > 0 Then
                                            ' The stored CreditCheckStatusID is used directly as
                                            ' the combo index, with DBNull giving index 0.
                                            cmbCreditStatus.SelectedIndex = IIf(IsDBNull(foundRows(0)("CreditCheckStatusID")), 0, foundRows(0)("CreditCheckStatusID"))
                                            ' Amounts are shown with format "N", so a DepositAmt
                                            ' of 1500 appears as "1,500.00" under an English
                                            ' culture, and DBNull shows as 0.00.
                                            txtDepAmt.Text = CDec(IIf(IsDBNull(foundRows(0)("DepositAmt")), 0, foundRows(0)("DepositAmt"))).ToString("N")
                                            DepRef.Text = IIf(IsDBNull(foundRows(0)("DepositRef")), "", foundRows(0)("DepositRef"))
                                            txtCreditLimt.Text = CDec(IIf(IsDBNull(foundRows(0)("MounthlyCreditLimit")), 0, foundRows(0)("MounthlyCreditLimit"))).ToString("N")
                                            txtMaxhandset.Text = IIf(IsDBNull(foundRows(0)("MaxHandSets")), "", foundRows(0)("MaxHandSets"))
                                            chkRomingAuth.Checked = IIf(IsDBNull(foundRows(0)("RoamingAuthorised")), False, foundRows(0)("RoamingAuthorised"))
                                            txtreason.Text = IIf(IsDBNull(foundRows(0)("ReasonText")), "", foundRows(0)("ReasonText"))
                                            txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(foundRows(0)("NumberOfConnection")), "", foundRows(0)("NumberOfConnection"))
                                            txtNotes.Text = IIf(IsDBNull(foundRows(0)("Notes")), "", foundRows(0)("Notes"))
                                        End If
                                    End If
                                End If

                                ' Index 4 clears the success flag, and any other index sets it,
                                ' including the case where no dtCreditCheck row matched and the
                                ' index was left as it was.
                                If cmbCreditStatus.SelectedIndex = 4 Then
                                    mboolCreditCheckSucsess = False
                                Else
                                    mboolCreditCheckSucsess = True
                                End If
                                strVendorTransactionID = IIf(IsDBNull(drRow("NetworkVendorTransactionID")), "", drRow("NetworkVendorTransactionID"))
                                'Gap 132 - disable credit check button after getting sucessfull credit check
                                If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                                    btnCreditCheck.Enabled = False
                                    chkManualCreditCheckWithoutConnect.Enabled = False
                                Else
                                    If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                        btnCreditCheck.Enabled = True
                                    End If
                                    chkManualCreditCheckWithoutConnect.Enabled = True
                                End If
                                ' Only the first row with a transaction ID is restored, so any
                                ' later matching rows are ignored.
                                Exit For
                            Else
                                'Gap 132 - disable credit check button after getting sucessfull credit check
                                chkManualCreditCheckWithoutConnect.Enabled = True
                                If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                    btnCreditCheck.Enabled = True
                                End If
                            End If
                        Else
                            'Gap 132 - disable credit check button after getting sucessfull credit check
                            chkManualCreditCheckWithoutConnect.Enabled = True
                            If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                btnCreditCheck.Enabled = True
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Passing True makes every credit field editable, and False locks them, using ReadOnly for
    ''' text boxes and Enabled for the combo and checkbox.
    ''' </summary>
    Private Sub EnableDisableCreditControls(ByVal enable As Boolean)
        cmbCreditStatus.Enabled = enable
        txtMaxhandset.ReadOnly = Not enable
        txtCreditLimt.ReadOnly = Not enable
        chkRomingAuth.Enabled = enable
        txtreason.ReadOnly = Not enable
        txtDepAmt.ReadOnly = Not enable
        DepRef.ReadOnly = Not enable
        txtCreditReference.ReadOnly = Not enable
        txtAgreementReferenceNo.ReadOnly = Not enable
        txtNotes.ReadOnly = Not enable
    End Sub

    ''' <summary>
    ''' Filters cached products of type 2 or 3 by tConnectionType: NEW_, UPGRADE and MIGRATE use
    ''' connection type IDs 1, 2 and 3 with bprepay = 0, PREPAY uses ID 1 with bprepay = 1, and ALL
    ''' or any other value takes every tariff.
    ''' </summary>
    Private Function BindTariff()

        Dim dstariff As New DataSet
        Dim drtariff() As DataRow
        Dim Newrow As DataRow

        If tConnectionType = ConnectionTypes.ALL Then
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        ElseIf tConnectionType = ConnectionTypes.NEW_ Then
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 2 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 3 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.PREPAY Then
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 1")
        Else
            drtariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        End If
        ' When no tariff matches, the combo keeps whatever data source it had before.
        If Not drtariff Is Nothing AndAlso drtariff.Length > 0 Then
            ' Merge copies the selected rows into a new table inside dstariff, so the blank row
            ' added next does not touch the cached tblProduct.
            dstariff.Merge(drtariff)
            'add empty row for tariff
            Newrow = dstariff.Tables(0).NewRow
            ' A blank entry with ProductID -1 is added last so the combo can offer no tariff, and
            ' its value can be told apart from real product IDs.
            dstariff.Tables(0).Rows.Add(Newrow)
            Newrow("Name") = ""
            Newrow("ProductID") = -1
            'End of adding
            Me.cmbTariffSearch.DataSource = dstariff.Tables(0).DefaultView
            Me.cmbTariffSearch.DisplayMember = "Name"
            Me.cmbTariffSearch.ValueMember = "ProductID"
        End If
    End Function

    ''' <summary>
    ''' Returns the ConnectionDefinitionID for the product's class, preferring provider iSPID, then
    ''' a sole provider, then the user's choice in a dialog; it returns 0 when the product is
    ''' unknown, the dialog is cancelled or an error occurs.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        'Gap 148a
        Dim dtServiceprovider As DataTable = dtConnectionDefinitionComponentProductClass.Clone()

        ' A product missing from dtProduct skips everything and returns the Integer default of 0.
        If dtProduct.Select("ProductID=" & iProductID).Length = 0 Then
        Else
            Dim iProductClass As Integer
            iProductClass = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")

            '' get all connection definitions for the product class
            Dim foundRows() As DataRow
            foundRows = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClass)
            For Each drProductClassComponent As DataRow In foundRows
                ' Only the first component row for each ServiceProviderID is kept, so rows for
                ' providers 5, 5 and 7 leave two rows, one for 5 and one for 7.
                If dtServiceprovider.Select("ServiceProviderID=" & drProductClassComponent("ServiceProviderID")).Length = 0 Then
                    dtServiceprovider.ImportRow(drProductClassComponent)
                End If
            Next

            Try
                ' With those two rows, an iSPID of 7 returns provider 7's definition at once,
                ' while the default iSPID of 0 matches nothing unless a provider has ID 0, so the
                ' dialog opens.
                If dtServiceprovider.Select("ServiceProviderID=" & iSPID).Length = 1 Then
                    Return dtServiceprovider.Select("ServiceProviderID=" & iSPID)(0)("ConnectionDefinitionID")
                End If

                '' IF ONE CONNECTION IS THERE NO NEED TO OPPEN SCREEN

                'IF ONE SERVICE PROVIDER IS AVAILABLE => USE THE CONNECTION DEFINITION BY DEFAULT
                'NO NEED TO SHOW THE SCREEN 
                If dtServiceprovider.Rows.Count = 1 Then
                    ' A single remaining provider is returned without showing the dialog.
                    Return dtServiceprovider.Rows(0)("ConnectionDefinitionID")
                End If

                ' The Using block disposes of the dialog even when the method returns from inside
                ' it.
                Using frmServiceProvider As New frmSaleHandsetTariffServiceProviders(dtServiceprovider)

                frmServiceProvider.CalritroOwner = Me
                frmServiceProvider.StartPosition = FormStartPosition.CenterParent
                ' Any result other than OK falls through to the default return value of 0.
                If frmServiceProvider.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Return frmServiceProvider.ConnectionDefinitionID
                End If
                End Using
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try

        End If

    End Function
End Class
