' Checks the mandatory inputs on each page of a connection-sale wizard before the user can move
' on. ValidateTabMandetoryFields picks the page to check and finds the connection definition row
' for iConnectionDefinitionID. It then runs that page's checks, adds messages to a list passed
' ByRef and returns a pass flag. Product counts go through
' ValidateMultiplicityProductsForProductType, which tests them against each definition component's
' multiplicity rule. Some checks instead show a message box, switch the wizard tab or ask for a
' supervisor override. Option Compare Text makes every string = and <> in the file ignore case.
Option Compare Text

Imports System.Web.Services.Protocols
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Presenter.Customer
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Presenter.Sale
Imports Calritro.View.Presenter.Stock
Imports calritro.cardtransaction
Imports Calritro.Reports.Repair
Imports Calritro.Reports.Sale
Imports Calritro.View.Common.cFunc
Imports Calritro.View.Common.enumMain
Imports Calritro.View.Common.enumSale
Imports Spire.Pdf.HtmlConverter
Imports Spire.Pdf

Imports Calritro.View.Presenter
Imports Calritro.Reports.Common
Imports System.Runtime.Serialization.Formatters.Binary
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports calritro.localhost
Imports System.Web
Imports Calritro.View.UserControls.ctlBuddleData
Imports Epson
Imports System.Drawing.Printing
Imports callarel.frmExternalPos.BankStatus

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    Dim mdtCountry As DataTable
    ''' <summary>
    ''' Set while the Customer page is checked, from the chosen country's row, and then copied to
    ''' UcCustomerPanel2. If the country is not found in the panel's country table, it keeps the
    ''' value from the previous check.
    ''' </summary>
    Dim bPostcodeNotMandatory As Boolean


#Region "Function & Method"

    ''' <summary>
    ''' Returns True only if no check on the page cleared bValidationPassed. Most failures add a
    ''' line to sMandatoryMissingList so the caller can show them all at once. Some failures show
    ''' their own dialog instead. Any exception is shown in a message box, and the function then
    ''' ends without a Return, so it gives False, the Boolean default.
    ''' </summary>
    Private Function ValidateTabMandetoryFields(ByVal tpToValidate As TabPages, ByRef sMandatoryMissingList As String) As Boolean
        Try
            Dim bValidationPassed As Boolean = True

            ' The Select Case below works on the page returned by GetSelectedTab, not on the
            ' argument as passed.
            tpToValidate = GetSelectedTab(tpToValidate)

            Select Case tpToValidate
                Case TabPages.Starter
                    ' When the wizard is still on its first tab (index 0), the Starter checks are
                    ' skipped and the page passes.
                    If tcConectionWizard.SelectedIndex = 0 Then
                        Return True
                    End If

                    Dim drConnectionDefinition As DataRow
                    ' Select is run with a filter built from the ID, and the first match is taken.
                    ' With no match the row stays Nothing, which gives the missing-definition
                    ' message just below.
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    If drConnectionDefinition Is Nothing Then
                        sMandatoryMissingList = sMandatoryMissingList + GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate") + vbNewLine
                        bValidationPassed = False
                    End If

                    ' Tariff and handset counts are checked against the definition's components.
                    ' Each failure adds its own message.
                    If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.Tariff, sMandatoryMissingList) Then
                        bValidationPassed = False
                    End If

                    If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.Handset, sMandatoryMissingList) Then
                        bValidationPassed = False
                    End If

                    ' A handset is demanded only after a tariff has been picked (its Tag is set)
                    ' and the handset option is HandsetRequired.
                    If cmbTariffSearch.Tag IsNot Nothing Then
                        If (EnumHandsetOption = HandsetOption.HandsetRequired) AndAlso (cmbPhoneSearch.Tag Is Nothing) Then
                            sMandatoryMissingList = sMandatoryMissingList + "Please select a handset to continue with this connection." + vbNewLine
                            bValidationPassed = False
                        End If
                    End If

                    '// If connection definition is set to not assign phone number then no phone number validation is required
                    Dim bAssign As Boolean = False
                    ' bAssign comes from the definition's IsNetworkAssignsPhoneNumber flag. It
                    ' stays False when there is no definition, the ID is 0 or less, or no row
                    ' matched.
                    If dtConnectionDefinition IsNot Nothing Then
                        Dim drCon As DataRow
                        If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                            drCon = drConnectionDefinition
                            If (drCon IsNot Nothing) AndAlso (drCon.Table.Rows.Count > 0) Then
                                If drCon("IsNetworkAssignsPhoneNumber") = True Then
                                    bAssign = True
                                Else
                                    bAssign = False
                                End If
                            End If
                        End If
                    End If

                    '// Validate phone numbers
                    If bAssign = False Then
                        ' A phone number is required only for mobile connections where the network
                        ' does not assign one.
                        If bNonMobileConnection <> True Then
                            If txtPhoneNo.Text.Trim() = "" Then
                                sMandatoryMissingList = sMandatoryMissingList + GetResourceString("frmSaleConnectionWizard_PhoneNoValidate") + vbNewLine
                                txtPhoneNo.Focus()
                                bValidationPassed = False
                            End If
                        End If
                    End If

                    If Not bNonMobileConnection Then
                        ' Re-entering the number is required only when the chosen tariff's product
                        ' type is Phoneline.
                        If cmbTariffSearch.Tag IsNot Nothing AndAlso CType(cmbTariffSearch.Tag, Product).pProductTypeID = cCONST.ProductType.Phoneline _
                            AndAlso txtRePhoneNo.Text.Trim() = "" Then
                            sMandatoryMissingList = sMandatoryMissingList + "Please re-enter phone number." + vbNewLine
                            txtRePhoneNo.Focus()
                            bValidationPassed = False
                        End If

                        ' Runs for any mobile connection. The texts are not trimmed, so a trailing
                        ' space counts as a mismatch, but letter case is ignored under Option
                        ' Compare Text. Two empty boxes pass this test.
                        If txtPhoneNo.Text <> txtRePhoneNo.Text Then
                            sMandatoryMissingList = sMandatoryMissingList + GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch") + vbNewLine
                            txtRePhoneNo.Focus()
                            bValidationPassed = False
                        End If
                    End If
                    ' The SIM card count is checked last, so its messages follow the phone-number
                    ' ones in the list.
                    If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.SimCard, sMandatoryMissingList) Then
                        bValidationPassed = False
                    End If

                Case TabPages.ConnectionAddon
                    ' Coming back from the proofs tab skips the add-on count checks. The tab-name
                    ' comparison ignores case.
                    If tpPreviousTabPageNew = "tpgProofs" Then
                        bValidationPassed = True
                    Else
                        If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.Telco, sMandatoryMissingList) Then
                            bValidationPassed = False
                        End If

                        If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.PostPaidAddOn, sMandatoryMissingList) Then
                            bValidationPassed = False
                        End If
                    End If

                Case TabPages.Customer
                    Dim drConnectionDefinition As DataRow
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If

                    If UcCustomerPanel2.IsNewCustomer = False Then
                        ' For an existing customer whose definition requires a customer but none
                        ' is chosen (iCustomerID is 0), a dialog is shown and the method returns
                        ' at once. Later messages for this page are therefore not collected.
                        If (drConnectionDefinition IsNot Nothing) AndAlso (drConnectionDefinition("bCustomerMandatory")) AndAlso (iCustomerID = 0) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                            UcCustomerPanel2.btnCustomerSearch.Focus()
                            bValidationPassed = False
                            Return False
                        End If
                    End If

                    If UcCustomerPanel2.IsNewCustomer Then
                        ' The country row's bPostcodeNotMandatory is read, with DBNull treated as
                        ' False. It is passed to the panel before the field checks so the panel
                        ' can take it into account.
                        If UcCustomerPanel2.mdtCountry IsNot Nothing AndAlso UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country).Length > 0 Then
                            'Start Postcode Not Mandatory
                            bPostcodeNotMandatory = IIf(IsDBNull(UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory")), False, UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory"))
                        End If
                        UcCustomerPanel2.bPostcodeNotMandatory = bPostcodeNotMandatory
                        'End Postcode Not Mandatory

                        Dim DsCusMandetoryField As DataSet
                        If cSession.CustomerMandetoryFields IsNot Nothing Then
                            DsCusMandetoryField = cSession.CustomerMandetoryFields
                        End If

                        Dim bCustomerFieldValidation As Boolean = True
                        Dim bIsBusinessCustomer As Boolean = False
                        ' With bCustomerMandetoryFieldValidation set, the mandatory fields depend
                        ' on the sale's validation level and on whether the customer is corporate.
                        ' Otherwise, only the fixed bIsMandatory column is used.
                        If bCustomerMandetoryFieldValidation = True Then
                            ' A DBNull CustomerTypeID is treated as Personal, so only an explicit
                            ' Corporate value marks a business customer.
                            If Not (drSaleCustomer Is Nothing) AndAlso Not (drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing) AndAlso (IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), CustomerType.Personal, drSaleCustomer("CustomerTypeID")) = CustomerType.Corporate) Then
                                bIsBusinessCustomer = True
                            End If

                            tCustomerFieldValidationLevel = MandetoryFieldLevel()
                            If Not (DsCusMandetoryField Is Nothing) AndAlso Not (DsCusMandetoryField.Tables("tblCustomerMandatoryField") Is Nothing) Then

                                Dim sCustomerConnectionAddonType As String = ""
                                ' The level chooses which column of tblCustomerMandatoryField
                                ' marks a field as mandatory. The Select below keeps only rows
                                ' where that column equals 1.
                                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                                    sCustomerConnectionAddonType = "NonConnection"
                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                                    sCustomerConnectionAddonType = "ConnectionPrePay"
                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                                    sCustomerConnectionAddonType = "ConnectionNewContact"
                                End If
                                For Each drCustomerMandetoryField As DataRow In DsCusMandetoryField.Tables("tblCustomerMandatoryField").Select(sCustomerConnectionAddonType + "= 1")
                                    Dim bMandetory As Boolean = False
                                    bMandetory = IIf(IsDBNull(drCustomerMandetoryField(sCustomerConnectionAddonType)), False, drCustomerMandetoryField(sCustomerConnectionAddonType))
                                    Dim iCustomerMandatoryFieldID As Integer
                                    ' A DBNull ID becomes False, which converts to 0 when stored
                                    ' in the Integer.
                                    iCustomerMandatoryFieldID = IIf(IsDBNull(drCustomerMandetoryField("CustomerMandatoryFieldID")), False, drCustomerMandetoryField("CustomerMandatoryFieldID"))
                                    ' Every listed field is checked, and each failure adds its
                                    ' message through the ByRef list. bCustomerFieldValidation
                                    ' holds only the latest result, so the overall flag is cleared
                                    ' inside the loop.
                                    bCustomerFieldValidation = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, bMandetory, bIsBusinessCustomer, sMandatoryMissingList)
                                    If bCustomerFieldValidation = False Then
                                        bValidationPassed = False
                                    End If
                                Next
                            End If
                        Else
                            If Not (DsCusMandetoryField Is Nothing) AndAlso Not (DsCusMandetoryField.Tables("tblCustomerMandatoryField") Is Nothing) Then
                                ' In this branch the business flag is always False and every field
                                ' in the list is treated as mandatory.
                                For Each drCustomerMandetoryField As DataRow In DsCusMandetoryField.Tables("tblCustomerMandatoryField").Select("bIsMandatory= 1")
                                    Dim bMandetory As Boolean = True
                                    Dim iCustomerMandatoryFieldID As Integer
                                    iCustomerMandatoryFieldID = IIf(IsDBNull(drCustomerMandetoryField("CustomerMandatoryFieldID")), False, drCustomerMandetoryField("CustomerMandatoryFieldID"))
                                    bCustomerFieldValidation = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, bMandetory, False, sMandatoryMissingList)
                                    If bCustomerFieldValidation = False Then
                                        bValidationPassed = False
                                    End If
                                Next
                            End If
                        End If
                    End If


                Case TabPages.Proofs
                    Dim drConnectionDefinition As DataRow
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If

                    ' Proof counts are enforced only when the company setting in the first row of
                    ' CompanyData's first table is on and a definition row exists.
                    If (drConnectionDefinition IsNot Nothing) AndAlso (cSession.CompanyData.Tables(0).Rows(0)("bConnectionProofMandatory")) Then
                        Dim dtProof As DataTable
                        If dgvProof.DataSource IsNot Nothing Then
                            dtProof = CType(dgvProof.DataSource, DataView).Table

                            Dim sIDProof As String
                            Dim sBillProof As String
                            ' The display names of the identity and billing proof types are taken
                            ' from ptArrGlobal and used in the count messages.
                            For Each ref As wsReference.ReferenceData In ptArrGlobal
                                If ref.ID = cCONST.ProofType.Identity Then
                                    sIDProof = ref.Name
                                End If
                                If ref.ID = cCONST.ProofType.Billing Then
                                    sBillProof = ref.Name
                                End If
                            Next

                            ' Selected proof rows of type 1 are counted against the definition's
                            ' IdentityProof number. Example: if 2 are required and 1 row is
                            ' ticked, the dialog asks for 2 plus the identity proof name.
                            ' Answering Yes passes only if a supervisor grants
                            ' OverrideIDProofValidationCount. Answering No fails the page.
                            If CInt(drConnectionDefinition("IdentityProof")) > 0 Then
                                Dim drProofs As DataRow() = dtProof.Select("Select = 1 AND ProofTypeID = 1")
                                If drProofs.Length < CInt(drConnectionDefinition("IdentityProof")) Then
                                    If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(drConnectionDefinition("IdentityProof")).ToString + " " + sIDProof) + vbCr + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                        If frmUserRightsValidate.VerifyUserRight(UserRights.OverrideIDProofValidationCount, UserLevel.Supervisor, cSession.LogedInEmployeeID, True) = False Then
                                            bValidationPassed = False
                                        End If
                                    Else
                                        bValidationPassed = False
                                    End If
                                End If
                            End If
                            ' Same rule for billing proofs, using type 2 rows and the BillingProof
                            ' number. A refused or declined override here also switches the wizard
                            ' back to the proofs tab.
                            If CInt(drConnectionDefinition("BillingProof")) > 0 Then
                                Dim drBillProofs As DataRow() = dtProof.Select("Select = 1 AND ProofTypeID = 2")
                                If drBillProofs.Length < CInt(drConnectionDefinition("BillingProof")) Then
                                    If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(drConnectionDefinition("BillingProof")).ToString + " " + sBillProof) + vbCr + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                        If frmUserRightsValidate.VerifyUserRight(UserRights.OverrideIDProofValidationCount, UserLevel.Supervisor, cSession.LogedInEmployeeID, True) = False Then
                                            tcConectionWizard.SelectedTab = tpgProofs
                                            bValidationPassed = False
                                        End If
                                    Else
                                        tcConectionWizard.SelectedTab = tpgProofs
                                        bValidationPassed = False
                                    End If
                                End If
                            End If
                        End If
                    End If

                Case TabPages.Finish
                    ' Both checks always run, because the two If statements are independent, and
                    ' either one can fail the page.
                    If Not (Validate3SaleBeforeFinish()) Then bValidationPassed = False

                    If Not (SelectDepItem()) Then bValidationPassed = False

                Case TabPages.Insurance

                    ' Insurance product counts are checked first. Then any choice in cmbInsurance
                    ' other than index 0 needs a filled-in oInsurance.
                    If Not ValidateMultiplicityProductsForProductType(cCONST.ProductType.Insurance, sMandatoryMissingList) Then
                        bValidationPassed = False
                    End If
                    Dim InsuranceIsMandetory As String = "Please fill insurance application."
                    If Not cmbInsurance.SelectedIndex = 0 Then
                        If oInsurance Is Nothing Then
                            sMandatoryMissingList = sMandatoryMissingList + InsuranceIsMandetory + vbNewLine
                            bValidationPassed = False
                        ElseIf oInsurance IsNot Nothing Then
                            ' The application is read as cWCS. It fails if its postcode is empty
                            ' or its BankValidity text equals "False". A different object type
                            ' makes the cast throw, and the outer handler catches it.
                            Dim sStatus As cWCS = CType(oInsurance, cWCS)
                            If (sStatus.Postcode = "") Or (sStatus.BankValidity = "False") Then
                                sMandatoryMissingList = sMandatoryMissingList + InsuranceIsMandetory + vbNewLine
                                bValidationPassed = False
                            End If
                        Else
                            sMandatoryMissingList = sMandatoryMissingList + InsuranceIsMandetory + vbNewLine
                            bValidationPassed = False
                        End If
                    End If

                    Dim drConnectionDefinition As DataRow
                    ' Set when a supervisor overrides the missing agreement reference. That
                    ' override also skips the alternative-reference check further down.
                    Dim AltrefOverride As Boolean
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    ' A mandatory agreement reference that is blank asks for an override. Yes plus
                    ' supervisor approval passes the page and sets AltrefOverride. A refused
                    ' approval or No sends the user to the product tab and focuses the field, and
                    ' No also opens the connection-details footer tab.
                    If (drConnectionDefinition IsNot Nothing) AndAlso (drConnectionDefinition("bConnectionRefFormatMandatory")) AndAlso (txtAgreementReferenceNo.Text.Trim().Length = 0) Then
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If frmUserRightsValidate.VerifyUserRight(UserRights.OverrideAgreementReferenceMandatory, UserLevel.Supervisor, cSession.LogedInEmployeeID, True) = False Then
                                tcConectionWizard.SelectedTab = tpgProduct
                                txtAgreementReferenceNo.Focus()
                                bValidationPassed = False
                            Else
                                AltrefOverride = True
                            End If
                        Else
                            tcConectionWizard.SelectedTab = tpgProduct
                            tcFotter.SelectedTab = tpgConDetails
                            txtAgreementReferenceNo.Focus()
                            bValidationPassed = False
                        End If
                    End If

                    ' Example: if both references are mandatory and blank and a supervisor
                    ' overrode the first, this block is skipped. Without that override, a second
                    ' dialog asks about the alternative reference.
                    If (drConnectionDefinition IsNot Nothing) AndAlso (drConnectionDefinition("bAlternateRefFormatMandatory")) AndAlso (txtAlternativeAgreementReferenceNo.Text.Trim().Length = 0) AndAlso (AltrefOverride = False) Then
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If frmUserRightsValidate.VerifyUserRight(UserRights.OverrideAgreementReferenceMandatory, UserLevel.Supervisor, cSession.LogedInEmployeeID, True) = False Then
                                tcConectionWizard.SelectedTab = tpgProduct
                                txtAlternativeAgreementReferenceNo.Focus()
                                bValidationPassed = False
                            End If
                        Else
                            tcConectionWizard.SelectedTab = tpgProduct
                            tcFotter.SelectedTab = tpgConDetails
                            txtAlternativeAgreementReferenceNo.Focus()
                            bValidationPassed = False
                        End If
                    End If

            End Select
            ' Pages not named in the Select Case pass unchanged.
            Return bValidationPassed
        Catch ex As Exception
            MsgBox(ex.Message(), MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Gets the definition's components for iConnectionDefinitionID and applies each component's
    ''' multiplicity rule only where its ProductTypeID equals iProductTypeID.
    ''' IsProductInConnection's result is compared as a count: rule 1 needs 0, rule 2 allows at most
    ''' 1, rule 3 has no check, rule 4 needs exactly 1, and rule 5 needs at least 1. A definition
    ''' with no components passes.
    ''' </summary>
    Private Function ValidateMultiplicityProductsForProductType(ByVal iProductTypeID As Integer, ByRef sMandatoryMissingList As String) As Boolean
        Try
            Dim bValidationPassed As Boolean = True
            Dim drConnectionDefinition As DataRow
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If

            Dim drConnCompnent() As DataRow
            drConnCompnent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            For Each drComponent As DataRow In drConnCompnent
                Select Case drComponent("MultiplicityID")
                    Case 1
                        ' The non-short-circuit And calls IsProductInConnection for every
                        ' component, even ones whose type does not match. Each matching component
                        ' that breaks its rule adds a message made of the type's error text and
                        ' the rule's resource text.
                        If (IsProductInConnection(drComponent("ProductTypeID")) <> 0) And (drComponent("ProductTypeID") = iProductTypeID) Then
                            sMandatoryMissingList = sMandatoryMissingList + GetErrorMessageByProductType(drComponent("ProductTypeID")) + GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate") + vbNewLine
                            bValidationPassed = False
                        End If
                    Case 2 'optional
                        If (IsProductInConnection(drComponent("ProductTypeID")) > 1) And (drComponent("ProductTypeID") = iProductTypeID) Then
                            sMandatoryMissingList = sMandatoryMissingList + GetErrorMessageByProductType(drComponent("ProductTypeID")) + GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate") + vbNewLine
                            bValidationPassed = False
                        End If
                    Case 3 'unselectable

                    Case 4 ' Optional with 1 Mandetory
                        ' Example: under rule 4, a connection with 2 products of this type gives a
                        ' count other than 1, so the exactly-one message is added.
                        If (IsProductInConnection(drComponent("ProductTypeID")) <> 1) And (drComponent("ProductTypeID") = iProductTypeID) Then
                            sMandatoryMissingList = sMandatoryMissingList + GetErrorMessageByProductType(drComponent("ProductTypeID")) + GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate") + vbNewLine
                            bValidationPassed = False
                        End If
                    Case 5 '1 or more Mandetory
                        If (IsProductInConnection(drComponent("ProductTypeID")) < 1) And (drComponent("ProductTypeID") = iProductTypeID) Then
                            sMandatoryMissingList = sMandatoryMissingList + GetErrorMessageByProductType(drComponent("ProductTypeID")) + GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate") + vbNewLine
                            bValidationPassed = False
                        End If
                End Select
            Next

            Return bValidationPassed
        Catch ex As Exception
            ' Errors are rethrown to the caller. Inside ValidateTabMandetoryFields they are shown
            ' by its own exception handler.
            Throw ex
        End Try
    End Function
#End Region


End Class
