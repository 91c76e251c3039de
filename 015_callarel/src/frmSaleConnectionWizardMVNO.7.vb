' Helpers for the MVNO sale connection wizard form, all working on form-level state and the shared
' cSession caches. GetCompanyInfoforpostcode reads the company's postcode and bank automation
' settings. DisplayCustomerMandetoryFields marks the required customer fields on the customer
' panel. CheckPreviousCreditCheckResult restores an earlier credit check for the current tariff
' process into the credit tab from dtConnection and dtCreditCheck. BindTariff and
' ShowServiceProviderScreen turn cached product rows into a tariff list and a connection
' definition ID, and the rest toggle control state across the wizard tabs.
Option Compare Text

Imports Calritro.View.UserControls
Imports Calritro.View
Imports Jacksonsoft.CustomTabControl.CustomTab
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports System.Windows.Forms
Imports calritro.cardtransaction
Imports Calritro.View.[Interface]


Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase
#Region "Variables"

#End Region
#Region "CompanySettingsForAutomation"

#End Region

    ''' <summary>
    ''' Reads only the first row of tblCompany; if the table is missing or has no rows, both
    ''' automation flags are switched off and the address, identifier, code and licence strings are
    ''' left unchanged.
    ''' </summary>
    Private Sub GetCompanyInfoforpostcode()
        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
            ElseIf cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
            Else
                Dim row As DataRow = cSession.CompanyData.Tables("tblCompany").Rows(0)
                ' A DBNull setting falls back to 0 instead of failing the conversion, so an unset
                ' flag counts as off.
                mbUseBankInfoAutomation = IIf(IsDBNull(row("UseBankInfoAutomation")) = True, 0, row("UseBankInfoAutomation"))
                mbUsePostCodeAutomation = IIf(IsDBNull(row("UsePostCodeAutomation")) = True, 0, row("UsePostCodeAutomation"))

                ' Concatenating with an empty string turns a DBNull column into an empty string
                ' rather than raising an error.
                msPostCodeServiceAddress = row("PostCodeServiceAddress") & ""
                msPostCodeSystemIdentifier = row("PostCodeSystemIdentifier") & ""
                msPostCodeAccountCode = row("PostCodeAccountCode") & ""
                msPostCodeLicenceNumber = row("PostCodeLicenceNumber") & ""

                msBankServiceAddress = row("BankInfoServiceAddress") & ""
                msBankSystemIdentifier = row("BankInfoSystemIdentifier") & ""
                msBankAccountCode = row("BankInfoAccountCode") & ""
                msBankLicenceNumber = row("BankInfoLicenceNumber") & ""

            End If
        Catch ex As Exception
            ' Errors are only shown, not rethrown, so values assigned before the failing line keep
            ' their new values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the direct children of the five wizard tab pages, plus btnOK, to the given state, so
    ''' passing True enables them again; nested controls are not set one by one, but WinForms shows
    ''' them disabled while their container is.
    ''' </summary>
    Private Sub DisableAllControls(ByVal bEnable As Boolean)
        Dim ctrl As Control
        'tab product
        For Each ctrl In tpgProduct.Controls
            ctrl.Enabled = bEnable
        Next
        'tab customer
        For Each ctrl In tpgCustomer.Controls
            ctrl.Enabled = bEnable
        Next
        'tab credit
        For Each ctrl In tpgCreditCheck.Controls
            ctrl.Enabled = bEnable
        Next
        'tab addons
        For Each ctrl In tpgBoltons.Controls
            ctrl.Enabled = bEnable
        Next
        'tab proof
        For Each ctrl In tpgProofs.Controls
            ctrl.Enabled = bEnable
        Next
        ' btnOK sits outside the tab pages, so it is handled separately.
        btnOK.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Loads the lists that match the search type, with tariffs loaded before devices when both are
    ''' needed; a type not listed here loads nothing.
    ''' </summary>
    Private Sub FillOtherProductToProductSerach(ByVal Type As ProductSearchTypes)
        Try

            Dim dsTariff As New DataSet
            Dim dsHandsets As New DataSet
            Select Case Type
                Case ProductSearchTypes.TariffOnly
                    LoadTariffList()
                Case ProductSearchTypes.BothTariffAndHandset
                    LoadTariffList()
                    LoadDeviceList()
                Case ProductSearchTypes.HandsetOnly
                    LoadDeviceList()

            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Marks each mandatory customer field on UcCustomerPanel2. When field validation is on, each
    ''' field's flag comes from the column named after the current validation level; otherwise it
    ''' comes from the single bIsMandatory column. Both paths finish by calling
    ''' SetCustomerMandatoryFieldsMVNO.
    ''' </summary>
    Private Sub DisplayCustomerMandetoryFields()
        Dim dsMandatoryFields As DataSet

        Dim strFieldValidationLevelName As String
        If Not cSession.CustomerMandetoryFields Is Nothing Then
            dsMandatoryFields = cSession.CustomerMandetoryFields
        End If

        Dim bIsBusinessCustomerType As Boolean = False

        ' The level is recomputed on every call, because it decides which column of
        ' tblCustomerMandatoryField is read below.
        tCustomerFieldValidationLevel = MandetoryFieldLevel()

        If bCustomerMandetoryFieldValidation = True Then


            ' A customer counts as business only when CustomerTypeID is 2; a DBNull type is read
            ' as 0, and the column check avoids an error for tables without that column.
            If drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("CustomerTypeID") IsNot Nothing AndAlso IIf(IsDBNull(drSaleCustomer("CustomerTypeID")) = True, 0, drSaleCustomer("CustomerTypeID")) = 2 Then
                bIsBusinessCustomerType = True
            End If

            ' load mandetory field defined in session variables

            If Not dsMandatoryFields Is Nothing AndAlso Not dsMandatoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then

                ' Maps the level to its column name, e.g. ConnectionPrePay reads each row's
                ' ConnectionPrePay column.
                strFieldValidationLevelName = ""
                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                    strFieldValidationLevelName = "NonConnection"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                    strFieldValidationLevelName = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                    strFieldValidationLevelName = "ConnectionNewContact"
                End If


                Dim bIsMandatory As Boolean
                Dim iCustomerMandeoryFieldID As Integer
                For Each dr As DataRow In dsMandatoryFields.Tables("tblCustomerMandatoryField").Rows

                    bIsMandatory = False
                    ' A DBNull flag for this level means the field is not mandatory.
                    bIsMandatory = IIf(IsDBNull(dr.Item(strFieldValidationLevelName)) = True, False, dr.Item(strFieldValidationLevelName))
                    iCustomerMandeoryFieldID = IIf(IsDBNull(dr.Item("CustomerMandatoryFieldID")) = True, False, dr.Item("CustomerMandatoryFieldID"))

                    ' Called once per field row, identified by CustomerMandatoryFieldID, so the
                    ' panel updates its labels one field at a time.
                    Me.UcCustomerPanel2.DispayMandetoryLabels(bIsMandatory, iCustomerMandeoryFieldID, bIsBusinessCustomerType)


                Next


            End If
        Else


            ' With validation off, the business customer type is never applied and the general
            ' bIsMandatory column decides.
            Dim bIsMandatory As Boolean
            Dim iCustomerMandeoryFieldID As Integer
            If Not dsMandatoryFields Is Nothing AndAlso Not dsMandatoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
            For Each dr As DataRow In dsMandatoryFields.Tables("tblCustomerMandatoryField").Rows

                bIsMandatory = CInt(IIf(IsDBNull(dr.Item("bIsMandatory")) = True, False, dr.Item("bIsMandatory")))
                iCustomerMandeoryFieldID = IIf(IsDBNull(dr.Item("CustomerMandatoryFieldID")) = True, False, dr.Item("CustomerMandatoryFieldID"))

                Me.UcCustomerPanel2.DispayMandetoryLabels(bIsMandatory, iCustomerMandeoryFieldID, False)


            Next
            End If

        End If

        ' Runs in both branches, after every label has been set.
        Me.UcCustomerPanel2.SetCustomerMandatoryFieldsMVNO()

    End Sub
    ''' <summary>
    ''' Finds the connection rows for the current tariff process. The first row with a non-empty
    ''' NetworkVendorTransactionID restores its stored credit check into the credit tab, sets the
    ''' success flag and the vendor transaction ID, and ends the search. Rows without one re-enable
    ''' the manual check option, and also the credit check button unless the sale is manual or the
    ''' manual option is ticked.
    ''' </summary>
    Private Sub CheckPreviousCreditCheckResult()
        If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
            If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                ' The process ID is quoted, so the filter compares it as a string literal.
                Dim rowOrderConnection() As DataRow = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")

                For Each dr As DataRow In rowOrderConnection
                    If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                        If dr("NetworkVendorTransactionID") <> "" Then 'if credit check has been run and sucessful\ /unsuc 
                            txtCreditReference.Text = IIf(IsDBNull(dr("CreditCheckReference")) = True, "", dr("CreditCheckReference"))
                            txtAgreementReferenceNo.Text = IIf(IsDBNull(dr("Reference")) = True, "", dr("Reference"))
                            If Not dtCreditCheck Is Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                ' CreditCheckID is added without quotes, so it is matched as a
                                ' number against dtCreditCheck.
                                Dim rowsCreditCheck As DataRow() = dtCreditCheck.Select("CreditCheckID=" & dr("CreditCheckID"))
                                If rowsCreditCheck.Length > 0 Then
                                    ' The stored status ID is used directly as the combo index,
                                    ' and a DBNull status selects index 0.
                                    cmbCreditStatus.SelectedIndex = IIf(IsDBNull(rowsCreditCheck(0).Item("CreditCheckStatusID")) = True, 0, rowsCreditCheck(0).Item("CreditCheckStatusID"))
                                    ' The "N" format adds group separators and two decimals in the
                                    ' current culture, e.g. 1500 becomes "1,500.00".
                                    txtDepAmt.Text = CDec(IIf(IsDBNull(rowsCreditCheck(0).Item("DepositAmt")) = True, 0, rowsCreditCheck(0).Item("DepositAmt"))).ToString("N")
                                    DepRef.Text = IIf(IsDBNull(rowsCreditCheck(0).Item("DepositRef")) = True, "", rowsCreditCheck(0).Item("DepositRef"))
                                    txtCreditLimt.Text = CDec(IIf(IsDBNull(rowsCreditCheck(0).Item("MounthlyCreditLimit")) = True, 0, rowsCreditCheck(0).Item("MounthlyCreditLimit"))).ToString("N")
                                    txtMaxhandset.Text = IIf(IsDBNull(rowsCreditCheck(0).Item("MaxHandSets")) = True, "", rowsCreditCheck(0).Item("MaxHandSets"))
                                    chkRomingAuth.Checked = IIf(IsDBNull(rowsCreditCheck(0).Item("RoamingAuthorised")) = True, False, rowsCreditCheck(0).Item("RoamingAuthorised"))
                                    txtreason.Text = IIf(IsDBNull(rowsCreditCheck(0).Item("ReasonText")) = True, "", rowsCreditCheck(0).Item("ReasonText"))
                                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(rowsCreditCheck(0).Item("NumberOfConnection")) = True, "", rowsCreditCheck(0).Item("NumberOfConnection"))
                                    txtNotes.Text = IIf(IsDBNull(rowsCreditCheck(0).Item("Notes")) = True, "", rowsCreditCheck(0).Item("Notes"))
                                End If
                            End If
                            ' Only combo index 4 counts as a failed check; every other index,
                            ' including 0 for a missing status, counts as success.
                            If cmbCreditStatus.SelectedIndex = 4 Then
                                mboolCreditCheckSucsess = False
                            Else
                                mboolCreditCheckSucsess = True
                            End If
                            strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")) = True, "", dr("NetworkVendorTransactionID"))
                            ' Status values 1 and 4 lock both the credit check button and the
                            ' manual option, so that check cannot be run again from here; any
                            ' other status leaves a rerun possible.
                            If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                                btnCreditCheck.Enabled = False
                                chkManualCreditCheckWithoutConnect.Enabled = False
                            Else
                                If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                    btnCreditCheck.Enabled = True
                                End If
                                chkManualCreditCheckWithoutConnect.Enabled = True
                            End If
                            ' Only the first connection row with a vendor transaction is used;
                            ' later rows are ignored.
                            Exit For
                        Else ' if credit check has not been run 
                            ' An empty transaction ID means no check has run yet for this row, so
                            ' the user may still run one.
                            chkManualCreditCheckWithoutConnect.Enabled = True
                            If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                btnCreditCheck.Enabled = True
                            End If
                        End If
                    Else 'already contain connection but credit check has not yet been run

                        ' Same as the empty-ID case: a connection exists but has no vendor
                        ' transaction.
                        chkManualCreditCheckWithoutConnect.Enabled = True
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        End If

                    End If

                Next

            End If


        End If




    End Sub

    ''' <summary>
    ''' True makes the credit fields editable and False locks them; text boxes use ReadOnly, while
    ''' the combo and checkbox, which have no such property, use Enabled.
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
    ''' Selects tariff rows (ProductTypeID 2 or 3) from the cached product table. NEW_, UPGRADE and
    ''' MIGRATE narrow them to ConnectionTypeID 1, 2 and 3 with bprepay 0. PREPAY takes
    ''' ConnectionTypeID 1 with bprepay 1, and ALL or any other type takes every tariff.
    ''' </summary>
    Private Function BindTariff()

        Dim rowsTariff As DataRow()
        Dim dsTariff As New DataSet
        Dim rowNew As DataRow
        If tConnectionType = ConnectionTypes.ALL Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        ElseIf tConnectionType = ConnectionTypes.NEW_ Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 2 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 3 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.PREPAY Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 1")
        Else
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        End If


        ' If nothing matches, the combo keeps whatever data source it had before.
        If Not rowsTariff Is Nothing AndAlso rowsTariff.Length > 0 Then
            ' Merging copies the rows into a table of dsTariff, so adding the blank row below does
            ' not change the cached product table.
            dsTariff.Merge(rowsTariff)

            'Add blank to select row
            rowNew = dsTariff.Tables(0).NewRow()
            ' The blank entry has ProductID -1 and is added after the tariffs, giving the combo a
            ' no-selection choice.
            rowNew("Name") = ""
            rowNew("ProductID") = -1
            dsTariff.Tables(0).Rows.Add(rowNew)

            Me.cmbTariffSearch.DataSource = dsTariff.Tables(0).DefaultView
            Me.cmbTariffSearch.DisplayMember = "Name"
            Me.cmbTariffSearch.ValueMember = "ProductID"
        End If
    End Function


    ''' <summary>
    ''' Returns the ConnectionDefinitionID to use for a product. The product's class is looked up,
    ''' and that class's definition rows are collected, keeping one row per service provider. A row
    ''' for iSPID is returned when found; otherwise the only provider is returned, or the user picks
    ''' one in a dialog. An unknown product returns 0, and so do a cancelled dialog or an error,
    ''' since the function then ends without returning a value.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        ' Clone copies only the schema, so the table starts empty.
        Dim dtProductTariffSP As DataTable = dtConnectionDefinitionComponentProductClass.Clone
        Dim frmServiceProviders As frmSaleHandsetTariffServiceProviders
        Dim iProductClassID As Integer
        Dim rowsTariffSP() As DataRow
        Dim drproductClass As DataRow()
        If dtProduct.Select("ProductID=" & iProductID).Length = 0 Then
            Return 0
        Else
            iProductClassID = dtProduct.Select("ProductID=" & iProductID)(0).Item("ProductClassID")
        End If
        drproductClass = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClassID)

        For Each dr As DataRow In drproductClass
            ' Keeps the first row per provider, e.g. class rows for providers 5, 5 and 7 leave one
            ' row for 5 and one for 7.
            If dtProductTariffSP.Select("ServiceProviderID=" & dr("ServiceProviderID")).Length = 0 Then
                dtProductTariffSP.ImportRow(dr)
            End If


        Next

        Try

            ' With the default iSPID of 0, this branch is taken only if a provider row has
            ' ServiceProviderID 0.
            If dtProductTariffSP.Select("ServiceProviderID=" & iSPID).Length = 1 Then
                Return dtProductTariffSP.Select("ServiceProviderID=" & iSPID)(0).Item("ConnectionDefinitionID")
            ElseIf dtProductTariffSP.Rows.Count = 1 Then
                Return dtProductTariffSP.Rows(0).Item("ConnectionDefinitionID")
            Else
                frmServiceProviders = New frmSaleHandsetTariffServiceProviders(dtProductTariffSP)

                ' Owned by this form and centred on it, so the dialog opens over the wizard.
                frmServiceProviders.CalritroOwner = Me
                frmServiceProviders.StartPosition = FormStartPosition.CenterParent
                If frmServiceProviders.ShowDialog = DialogResult.OK Then

                    Return frmServiceProviders.ConnectionDefinitionID

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Finally disposes the dialog whether it returned, was cancelled or failed; the
            ' variable is Nothing when no dialog was created.
            If frmServiceProviders IsNot Nothing Then
                frmServiceProviders.Dispose()
            End If
        End Try
    End Function


End Class
