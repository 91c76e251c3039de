' Fills the sale connection wizard's lookup combos and reads company settings into form fields.
' LoadAllLookups binds product information, proof types and credit statuses, each with a
' placeholder entry. PopulateProofCategory reads the dsProofCategory cache that
' LoadProofCategoryAndProofFieldData fills, and calls the web service only when that cache is
' still Nothing. GetCompanyInfoforpostcode copies the postcode and bank lookup flags and
' credentials from the first company row. The remaining routines enable or disable the tab pages,
' start tariff or device loading, and mark mandatory customer fields on UcCustomerPanel2 according
' to the field validation level.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.Data.SqlClient
Imports Salestar.Reports
Imports System.Windows.Forms.Control
Imports Calritro.View
Imports bc = BarTender
Imports calritro.cardtransaction
Imports Calritro.View.Utility
Imports Spire.Pdf
Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    ''' <summary>
    ''' Any exception is shown in a message box and not passed on, so the caller goes on with
    ''' whatever combos were bound before the failure.
    ''' </summary>
    Private Sub LoadAllLookups()
        Try

            Dim dsChangeofcustomerNameAdditionalSettings As New DataSet
            dsChangeofcustomerNameAdditionalSettings = oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, EE_EBUSINESS_PROCESS_ID, 4)
            If dsChangeofcustomerNameAdditionalSettings.Tables.Contains("tblEBusinessProcessAdditionalSetting") Then
                If dsChangeofcustomerNameAdditionalSettings.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                    ' Unbinds the combo first so it is bound again to the newly fetched table
                    ' rather than keeping the previous source.
                    If cboProductInformation.DataSource IsNot Nothing Then
                        cboProductInformation.DataSource = Nothing
                    End If

                    Dim tblDatatobind As DataTable = dsChangeofcustomerNameAdditionalSettings.Tables("tblEBusinessProcessAdditionalSetting")
                    Dim drBlank As DataRow
                    drBlank = tblDatatobind.NewRow()
                    drBlank.Item("ProductID") = "0000"
                    drBlank.Item("ProductDescription") = TranslateText("<<Select>>", "")
                    tblDatatobind.Rows.Add(drBlank)
                    tblDatatobind.AcceptChanges()

                    cboProductInformation.DataSource = tblDatatobind
                    cboProductInformation.DisplayMember = "ProductDescription"
                    cboProductInformation.ValueMember = "ProductID"


                Else
                    ' Used both when the settings table is empty and, below, when it is absent.
                    LoadBlankProductInfor()
                End If
            Else
                LoadBlankProductInfor()
            End If

            ' Only NEW_ and MIGRATE connections show the panel; the combo is bound whatever the
            ' connection type.
            If tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE Then
                pnlProductInformation.Visible = True
            Else

                pnlProductInformation.Visible = False
            End If

            cboProductInformation.SelectedValue = "0000"
            ' Loads reference data types 23 and 29 into cSession.ReferenceData; TryGetValue leaves
            ' a list as Nothing when its key is missing.
            Dim ptArrReferenceData() As Calritro.View.Common.wsReference.ReferenceDataType = New wsReference.ReferenceDataType() {23, 29}
            Calritro.View.Common.Common.GetReferenceData(ptArrReferenceData)
            Dim ptlstProof As System.Collections.Generic.List(Of wsReference.ReferenceData) = Nothing
            Dim ptlstCreditStatus As System.Collections.Generic.List(Of wsReference.ReferenceData) = Nothing

            cSession.ReferenceData.TryGetValue(23, ptlstProof)
            cSession.ReferenceData.TryGetValue(29, ptlstCreditStatus)

            ' Dim with an upper bound gives one more element than the bound, and slot 0 is kept
            ' for the Not Set entry. The copy at offset 1 needs the bound to be at least the list
            ' count. For example, with 3 proof types and a bound of 3, indices 0..3 hold Not Set
            ' and then the three items.
            Dim ptArrValuesProofType(CheckNullAndReturnArraySize(ptlstProof)) As wsReference.ReferenceData
            Dim ptArrValuesCreditStatus(CheckNullAndReturnArraySize(ptlstCreditStatus)) As wsReference.ReferenceData

            Dim ptNotSetRef As New wsReference.ReferenceData
            Dim ptNotSetRefCreditStatus As New wsReference.ReferenceData

            ptNotSetRef.ID = 0
            ptNotSetRef.Name = TranslateText("<<Not Set>>", "")
            ptNotSetRef.DataType = 23

            'CSTATUS
            ptNotSetRefCreditStatus.ID = 0
            ptNotSetRefCreditStatus.Name = TranslateText("<<Not Set>>", "")
            ptNotSetRefCreditStatus.DataType = 29

            'COPY
            If ptlstProof IsNot Nothing Then ptlstProof.CopyTo(0, ptArrValuesProofType, 1, ptlstProof.Count)
            ptArrValuesProofType.SetValue(ptNotSetRef, 0)

            If ptlstCreditStatus IsNot Nothing Then ptlstCreditStatus.CopyTo(0, ptArrValuesCreditStatus, 1, ptlstCreditStatus.Count)
            ptArrValuesCreditStatus.SetValue(ptNotSetRefCreditStatus, 0)
            ' Arrays are reference types, so ptArrGlobal and cmbProofType share the same array
            ' instance.
            ptArrGlobal = ptArrValuesProofType

            cmbProofType.DataSource = ptArrValuesProofType
            cmbProofType.DisplayMember = "Name"
            cmbProofType.ValueMember = "ID"

            ' Credit status is bound only on the first call; later calls keep the existing
            ' binding, while proof type is bound again on every call.
            If cmbCreditStatus.DataSource Is Nothing Then
                cmbCreditStatus.DataSource = ptArrValuesCreditStatus
                cmbCreditStatus.DisplayMember = "Name"
                cmbCreditStatus.ValueMember = "ID"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches categories and field values in one call. dsProofCategory is replaced only when the
    ''' category table has rows, and dsProofFieldValue whenever its table exists, even if empty. If
    ''' a table is missing, the earlier cached value is kept. Exceptions go to the caller.
    ''' </summary>
    Private Sub LoadProofCategoryAndProofFieldData()
        Try
            Dim dsProofCategoryAndProofFieldValue As DataSet = oWS.ProofCategoryListAndProofFieldValues(0, -1, cSession.DealerCode)
            If dsProofCategoryAndProofFieldValue IsNot Nothing Then
                If dsProofCategoryAndProofFieldValue.Tables("tblProofCategory") Is Nothing = False AndAlso dsProofCategoryAndProofFieldValue.Tables("tblProofCategory").Rows.Count > 0 Then
                    dsProofCategory = New DataSet
                    ' Merge copies the table into a new DataSet, so the cache does not hold the
                    ' web service result set itself.
                    dsProofCategory.Merge(dsProofCategoryAndProofFieldValue.Tables("tblProofCategory"))

                End If
                If dsProofCategoryAndProofFieldValue.Tables("tblProofFieldValue") Is Nothing = False Then
                    dsProofFieldValue = New DataSet
                    dsProofFieldValue.Merge(dsProofCategoryAndProofFieldValue.Tables("tblProofFieldValue"))
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Binds cmbProofCategory to a list holding only Not Set, and cmbProofCategoryFilter to all
    ''' categories with Not Set at the top. Exceptions are shown in a message box.
    ''' </summary>
    Private Sub PopulateProofCategory()

        Const ProofCategoryCol As String = "ProofCategoryID"
        Dim TmpCopy2 As DataSet
        Dim TmpCopy As DataSet
        Dim TmpRow2 As DataRow
        Dim TmpRow As DataRow

        Try

            TmpCopy = New DataSet
            TmpCopy2 = New DataSet

            If TmpCopy.Tables("tblProofCategory") Is Nothing Then
                ' Falls back to the web service only when LoadProofCategoryAndProofFieldData has
                ' not already filled the cache.
                If dsProofCategory Is Nothing Then
                    dsProofCategory = oWS.ProofCategoryList(0, cSession.DealerCode)
                End If
            End If

            ' Each combo gets its own copy. Controls bound to the same source on one form share a
            ' CurrencyManager, so separate tables keep the two selections independent.
            TmpCopy = dsProofCategory.Copy()
            TmpCopy2 = dsProofCategory.Copy()
            ' Clear removes the rows but keeps the schema, so NewRow still works and this combo
            ' lists only the Not Set row.
            TmpCopy2.Clear()

            TmpRow2 = TmpCopy2.Tables("tblProofCategory").NewRow()
            TmpRow2.Item(ProofCategoryCol) = 0
            TmpRow2.Item("Name") = TranslateText("<<Not Set>>", "")
            TmpCopy2.Tables("tblProofCategory").Rows.InsertAt(TmpRow2, 0)

            With cmbProofCategory
                .DisplayMember = "Name"
                .ValueMember = ProofCategoryCol
                .DataSource = TmpCopy2.Tables("tblProofCategory")
                ' Index 0 is the Not Set row, because InsertAt placed it first.
                .SelectedIndex = 0
            End With

            TmpRow = TmpCopy.Tables("tblProofCategory").NewRow()
            TmpRow.Item(ProofCategoryCol) = 0
            TmpRow.Item("Name") = TranslateText("<<Not Set>>", "")
            TmpCopy.Tables("tblProofCategory").Rows.InsertAt(TmpRow, 0)

            With cmbProofCategoryFilter
                .DisplayMember = "Name"
                .ValueMember = ProofCategoryCol
                .DataSource = TmpCopy.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With

            TmpCopy = Nothing
            TmpCopy2 = Nothing
            TmpRow = Nothing
            TmpRow2 = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' With no company table or no rows, both automation flags become False and the service strings
    ''' keep their previous values. Errors are shown in a message box.
    ''' </summary>
    Private Sub GetCompanyInfoforpostcode()
        Try

            If Calritro.View.Common.cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
            ElseIf Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
            Else
                With Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows(0)
                    ' A DBNull flag falls back to 0, which converts to False.
                    mbUseBankInfoAutomation = IIf(IsDBNull(.Item("UseBankInfoAutomation")), 0, .Item("UseBankInfoAutomation"))
                    mbUsePostCodeAutomation = IIf(IsDBNull(.Item("UsePostCodeAutomation")), 0, .Item("UsePostCodeAutomation"))

                    ' Appending "" turns a DBNull column into an empty string.
                    msPostCodeServiceAddress = .Item("PostCodeServiceAddress") & ""
                    msPostCodeSystemIdentifier = .Item("PostCodeSystemIdentifier") & ""
                    msPostCodeAccountCode = .Item("PostCodeAccountCode") & ""
                    msPostCodeLicenceNumber = .Item("PostCodeLicenceNumber") & ""

                    msPostCodeInternationalServiceAddress = .Item("PostCodeInternationalServiceAddress") & ""
                    msPostCodeInternationalSystemIdentifier = .Item("PostCodeInternationalSystemIdentifier") & ""
                    msPostCodeInternationalAccountCode = .Item("PostCodeInternationalAccountCode") & ""
                    msPostCodeInternationalLicenceNumber = .Item("PostCodeInternationalLicenceNumber") & ""

                    msBankServiceAddress = .Item("BankInfoServiceAddress") & ""
                    msBankSystemIdentifier = .Item("BankInfoSystemIdentifier") & ""
                    msBankAccountCode = .Item("BankInfoAccountCode") & ""
                    msBankLicenceNumber = .Item("BankInfoLicenceNumber") & ""
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub


    ''' <summary>
    ''' Passing True enables and False disables the direct children of the five tab pages and the OK
    ''' button. Nested controls follow their parent's Enabled state.
    ''' </summary>
    Private Sub DisableAllControls(ByVal bEnable As Boolean)
        For Each ctl As Control In Me.tpgProduct.Controls
            ctl.Enabled = bEnable
        Next ctl
        For Each ctl As Control In tpgCustomer.Controls
            ctl.Enabled = bEnable
        Next ctl
        For Each ctl As Control In tpgCreditCheck.Controls
            ctl.Enabled = bEnable
        Next ctl
        For Each ctl As Control In tpgBoltons.Controls
            ctl.Enabled = bEnable
        Next ctl
        For Each ctl As Control In tpgProofs.Controls
            ctl.Enabled = bEnable
        Next ctl
        btnOK.Enabled = bEnable
    End Sub


    ''' <summary>
    ''' Tariffs and Devices each load one list, and Both loads tariffs before devices. Errors are
    ''' shown in a message box.
    ''' </summary>
    Private Sub FillOtherProductToProductSerach(ByVal Type As frmSaleConnectionWizardEE.ProductSearchTypes)
        Try
            Dim dsCheckForAdditionalproducts As New DataSet
            Dim dsChecksettings As New DataSet
            Select Case Type
                Case frmSaleConnectionWizardEE.ProductSearchTypes.Tariffs
                    LoadTariffList()
                Case frmSaleConnectionWizardEE.ProductSearchTypes.Devices
                    LoadDeviceList()
                Case frmSaleConnectionWizardEE.ProductSearchTypes.Both
                    LoadTariffList()
                    LoadDeviceList()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' The level from MandetoryFieldLevel is stored in tCustomerFieldValidationLevel. When
    ''' bCustomerMandetoryFieldValidation is set, each row's flag is read from the column named
    ''' after that level; otherwise it comes from the generic bIsMandatory column.
    ''' </summary>
    Private Sub DisplayCustomerMandetoryFields()

        Dim dsCustomerMandetoryFields As DataSet = Nothing
        If Calritro.View.Common.cSession.CustomerMandetoryFields Is Nothing = False Then
            dsCustomerMandetoryFields = Calritro.View.Common.cSession.CustomerMandetoryFields
        End If
        Dim bIsCompanyTypeBusiness As Boolean = False
        tCustomerFieldValidationLevel = Me.MandetoryFieldLevel()
        If bCustomerMandetoryFieldValidation Then
            ' The business flag is set only when the customer row exists, has a CustomerTypeID
            ' column, and its value (DBNull counted as 0) equals CustomerType.Business.
            If drSaleCustomer Is Nothing = False AndAlso drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing = False AndAlso IIf(IsDBNull(drSaleCustomer.Item("CustomerTypeID")), 0, drSaleCustomer.Item("CustomerTypeID")) = CustomerType.Business Then
                bIsCompanyTypeBusiness = True
            End If
            If dsCustomerMandetoryFields Is Nothing = False AndAlso dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing = False Then
                Dim strFiledtoCheck As String
                strFiledtoCheck = ""
                ' The level selects the column name; for example, the ConnectionPrePay level reads
                ' each row's ConnectionPrePay column.
                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                    strFiledtoCheck = "NonConnection"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                    strFiledtoCheck = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                    strFiledtoCheck = "ConnectionNewContact"
                End If
                For Each drRow As DataRow In dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Rows

                    Dim bIsMandetory As Boolean = False

                    bIsMandetory = IIf(IsDBNull(drRow.Item(strFiledtoCheck)), False, drRow.Item(strFiledtoCheck))
                    ' A DBNull ID falls back to False, which converts to 0 for the Integer.
                    Dim iCustomerMandatoryFieldID As Integer = IIf(IsDBNull(drRow.Item("CustomerMandatoryFieldID")), False, drRow.Item("CustomerMandatoryFieldID"))
                    UcCustomerPanel2.DispayMandetoryLabels(bIsMandetory, iCustomerMandatoryFieldID, bIsCompanyTypeBusiness)
                    ' For PORT_DUAL_FUEL_IN_, the hide is applied again after each row's label
                    ' update, so later rows cannot show the hidden fields again.
                    If ConnectionType = ConnectionTypes.PORT_DUAL_FUEL_IN_ Then
                        UcCustomerPanel2.HideSpecificMandoryFields()
                    End If
                Next
            End If
        Else
            If dsCustomerMandetoryFields Is Nothing = False AndAlso dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing = False Then
                For Each drRow As DataRow In dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Rows
                    Dim bIsMandetory As Boolean = CInt(IIf(IsDBNull(drRow.Item("bIsMandatory")), False, drRow.Item("bIsMandatory")))
                    Dim iCustomerMandatoryFieldID As Integer = IIf(IsDBNull(drRow.Item("CustomerMandatoryFieldID")), False, drRow.Item("CustomerMandatoryFieldID"))
                    ' This branch always passes False for the business flag, whatever the customer
                    ' type.
                    UcCustomerPanel2.DispayMandetoryLabels(bIsMandetory, iCustomerMandatoryFieldID, False)
                    If ConnectionType = ConnectionTypes.PORT_DUAL_FUEL_IN_ Then
                        UcCustomerPanel2.HideSpecificMandoryFields()
                    End If
                Next
            End If
        End If
        ' Runs after either branch, even when there is no mandatory field data.
        UcCustomerPanel2.SetCustomerMandatoryFieldsEE()
    End Sub

End Class
