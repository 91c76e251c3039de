' Checks whether the current page of the sale connection wizard is complete before the user moves
' on, adding problem messages to a ByRef string and returning False when any check fails.
' ValidateTabMandetoryFields picks the checks by tab page and calls
' ValidateMultiplicityProductsForProductType for the product types that page owns, along with
' customer panel, bank, insurance and agreement reference checks. Both methods read the form's
' shared dtConnectionDefinition and dtConnectionDefinitionComponent tables by
' iConnectionDefinitionID, so a connection definition must be chosen before validation runs.
' Multiplicity checks add a message only while the list is still empty, so the order of the calls
' decides which product-count message the user sees. Option Compare Text makes string comparisons
' here, such as the phone number match and the BankValidity test, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region "Variables"

#End Region

    ''' <summary>
    ''' Every check on a page runs even after an earlier one has failed, so the caller gets the
    ''' whole list of messages at once rather than only the first. Some branches also move focus or
    ''' switch tabs, and some show message boxes.
    ''' </summary>
    Private Function ValidateTabMandetoryFields(ByVal tpToValidate As TabPages, ByRef sMandatoryMissingList As String) As Boolean
        Try
            Dim bOK As Boolean = True

            Select Case tpToValidate
                Case TabPages.tpgConDetails

                    Dim drConnectionDefinition As DataRow
                    ' The row is looked up again on each tab, so a definition change made between
                    ' pages is picked up. A Nothing row here adds the definition message.
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    If drConnectionDefinition Is Nothing Then
                        sMandatoryMissingList &= GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate") & vbCrLf
                        bOK = False
                    End If

                    ' Product types 1 and 2 are checked on this tab. If the definition message has
                    ' already been added, these calls add nothing and return True, because the
                    ' multiplicity rules only act while the list is empty.
                    If Not ValidateMultiplicityProductsForProductType(1, sMandatoryMissingList) Then
                        bOK = False
                    End If
                    If Not ValidateMultiplicityProductsForProductType(2, sMandatoryMissingList) Then
                        bOK = False
                    End If

                    ' A handset is required only once a tariff has been chosen, and only when the
                    ' handset option says one is required.
                    If cmbTariffSearch.Tag IsNot Nothing Then

                        If EnumHandsetOption = HandsetOption.HandsetRequired Then
                            If cmbPhoneSearch.Tag Is Nothing Then
                                sMandatoryMissingList &= "Please select a handset to continue with this connection." & vbCrLf
                                bOK = False
                            End If
                        End If

                    End If

                    ' Starts as False, so the phone number stays mandatory unless the definition
                    ' row sets IsNetworkAssignsPhoneNumber to True.
                    Dim bIsNetworkAssignsPhoneNumber As Boolean = False
                    If dtConnectionDefinition IsNot Nothing Then
                        If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                            Dim drconDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

                            If Not (drconDef Is Nothing) AndAlso drconDef.Table.Rows.Count > 0 Then
                                ' A True here means the network supplies the number, so the phone
                                ' number checks below are skipped for this definition.
                                If drconDef("IsNetworkAssignsPhoneNumber") = True Then
                                    bIsNetworkAssignsPhoneNumber = True
                                Else
                                    bIsNetworkAssignsPhoneNumber = False
                                End If
                            End If

                        End If
                    End If

                    If Not bIsNetworkAssignsPhoneNumber Then
                        'For non mobile connection(ie:pure telecom) phone number is not required
                        If Not bNonMobileConnection Then
                            ' Text made only of spaces counts as empty because of the Trim. Focus
                            ' moves to the phone box so that the user lands on the missing field.
                            If txtPhoneNo.Text.Trim() = "" Then
                                sMandatoryMissingList &= GetResourceString("frmSaleConnectionWizard_PhoneNoValidate") & vbCrLf
                                txtPhoneNo.Focus()
                                bOK = False
                            End If

                        End If
                    End If

                    'for non connection no need this validation

                    If bNonMobileConnection = False Then
                        ' Reading pProductTypeID needs cmbTariffSearch.Tag to hold a Product. With
                        ' Nothing the re-entry check is skipped.
                        Dim tpProduct As New Product
                        Dim tpSelectedTariff = cmbTariffSearch.Tag
                        tpProduct = CType(tpSelectedTariff, Product)

                        ' Only a tariff whose product type is 3 requires the confirmation box to
                        ' be filled in. For other tariffs an empty confirmation still has to match
                        ' the number through the next check.
                        If tpProduct.pProductTypeID = 3 Then
                            If txtRePhoneNo.Text.Trim() = "" Then
                                sMandatoryMissingList &= "Please re-enter phone number." & vbCrLf
                                txtRePhoneNo.Focus()
                                bOK = False
                            End If
                        End If

                        'check entered phone numbers are match or not( phone number and confirm phone number)
                        If txtPhoneNo.Text <> txtRePhoneNo.Text Then
                            sMandatoryMissingList &= GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch") & vbCrLf
                            txtRePhoneNo.Focus()
                            bOK = False
                        End If
                    End If

                    ' Product type 5 is checked last on this tab, after the phone checks. Any
                    ' phone message added above stops this check from adding a multiplicity
                    ' message.
                    If Not ValidateMultiplicityProductsForProductType(5, sMandatoryMissingList) Then
                        bOK = False
                    End If

                Case TabPages.tpgProduct

                    ' The product tab checks only the multiplicity rules for product types 4 and
                    ' 6.
                    If Not ValidateMultiplicityProductsForProductType(4, sMandatoryMissingList) Then
                        bOK = False
                    End If
                    If Not ValidateMultiplicityProductsForProductType(6, sMandatoryMissingList) Then
                        bOK = False
                    End If

                Case TabPages.tpgCustomer
                    Dim drConnectionDefinitionCustomer As DataRow
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinitionCustomer = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If

                    'validate mandatory fields from customer master
                    If UcCustomerPanel2.IsNewCustomer = False Then
                        ' The check fails only when the definition row exists, its
                        ' bCustomerMandatory flag is set and no customer has been chosen
                        ' (iCustomerID = 0). In every other case the code falls through to the OK
                        ' branch.
                        If Not (Not (drConnectionDefinitionCustomer Is Nothing) AndAlso drConnectionDefinitionCustomer("bCustomerMandatory") AndAlso (iCustomerID = 0)) Then
                            'OK
                        Else
                            ' This failure is shown in its own message box rather than added to
                            ' the list. Exit Select then skips the postcode, mandatory field and
                            ' bank checks for this call.
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                            UcCustomerPanel2.btnCustomerSearch.Focus()
                            UcCustomerSearch1.btnOK.Focus()
                            bOK = False
                            Exit Select
                        End If
                    End If

                    If UcCustomerPanel2.IsNewCustomer = False Then

                        If Not (UcCustomerPanel2.mdtCountry Is Nothing) AndAlso UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country).Length > 0 Then
                            ' A DBNull flag is read as False, so the postcode stays mandatory. If
                            ' the country is not found, the form's earlier bPostcodeNotMandatory
                            ' value is kept and still passed on to the panel.
                            bPostcodeNotMandatory = IIf(IsDBNull(UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory")), False, UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory"))
                        End If
                        ' This is set on the panel before any ValidateMandetoryField call, so the
                        ' panel's field checks can use the country's postcode rule.
                        UcCustomerPanel2.bPostcodeNotMandatory = bPostcodeNotMandatory

                        Dim dsCustomerMandetoryFields As DataSet
                        Dim bValidate As Boolean = True
                        ' When the session has no mandatory-field data set, the variable stays
                        ' Nothing and both field-check branches below are skipped.
                        If cSession.CustomerMandetoryFields IsNot Nothing Then dsCustomerMandetoryFields = cSession.CustomerMandetoryFields

                        Dim bIsAlreadyExistCustomer As Boolean = False

                        ' There are two modes. With level validation, the rows are picked by a
                        ' column named after the customer field level. Otherwise they are picked
                        ' by the general bIsMandatory column.
                        If bCustomerMandetoryFieldValidation Then
                            'check weather inor ex customer
                            If Not (drSaleCustomer Is Nothing) AndAlso Not (drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing) AndAlso IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID")) = 2 Then
                                bIsAlreadyExistCustomer = True
                            End If
                            tCustomerFieldValidationLevel = Me.MandetoryFieldLevel()

                            If Not (dsCustomerMandetoryFields Is Nothing) AndAlso Not (dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing) Then

                                Dim sCustomerTypGroupe As String = ""

                                ' The level is turned into the name of a column in
                                ' tblCustomerMandatoryField. That name is used both as the Select
                                ' filter and to read the mandatory flag of each row.
                                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                                    sCustomerTypGroupe = "NonConnection"

                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                                    sCustomerTypGroupe = "ConnectionPrePay"

                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                                    sCustomerTypGroupe = "ConnectionNewContact"
                                End If

                                Dim lExceptionField As ArrayList = Nothing

                                ' Connection type 3 skips five field IDs, and every other type
                                ' skips only 19. The skipped IDs are never passed to the panel for
                                ' checking.
                                If ConnectionType = 3 Then
                                    lExceptionField = New ArrayList
                                    lExceptionField.Add(9)
                                    lExceptionField.Add(13)
                                    lExceptionField.Add(15)
                                    lExceptionField.Add(8)
                                    lExceptionField.Add(19)
                                Else
                                    lExceptionField = New ArrayList
                                    lExceptionField.Add(19)
                                End If

                                For Each drMandetoryFields As DataRow In dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Select(sCustomerTypGroupe & "= 1")

                                    Dim bMandetory As Boolean = False
                                    ' The filter keeps only rows whose level column equals 1, so
                                    ' this is True for each row the loop visits.
                                    bMandetory = IIf(IsDBNull(drMandetoryFields(sCustomerTypGroupe)), False, drMandetoryFields(sCustomerTypGroupe))
                                    'mandetory depending on the page location (address) other wise is not
                                    Dim iCustomerMandatoryFieldID As Integer = IIf(IsDBNull(drMandetoryFields("CustomerMandatoryFieldID")), False, drMandetoryFields("CustomerMandatoryFieldID"))

                                    If lExceptionField Is Nothing OrElse Not lExceptionField.Contains(iCustomerMandatoryFieldID) Then
                                        ' House number and street are always checked as mandatory,
                                        ' whatever the row says.
                                        If iCustomerMandatoryFieldID = enuCustomerMandatoryFields.HouseNumber Or iCustomerMandatoryFieldID = enuCustomerMandatoryFields.Street Then

                                            ' The panel adds its own message to the list when the
                                            ' field fails. Its result only clears bOK and never
                                            ' sets it back to True.
                                            bValidate = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, True, bIsAlreadyExistCustomer, sMandatoryMissingList)
                                            If Not bValidate Then
                                                bOK = False
                                            End If
                                        Else
                                            bValidate = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, bMandetory, bIsAlreadyExistCustomer, sMandatoryMissingList)
                                            If Not bValidate Then
                                                bOK = False
                                            End If
                                        End If
                                    End If
                                Next

                            End If
                        ElseIf Not (dsCustomerMandetoryFields Is Nothing) AndAlso Not (dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing) Then

                            ' The same exception lists as in the level-based branch are used here,
                            ' keyed on ConnectionType.
                            Dim lExceptionField As ArrayList = Nothing

                            If ConnectionType = 3 Then
                                lExceptionField = New ArrayList
                                lExceptionField.Add(9)
                                lExceptionField.Add(13)
                                lExceptionField.Add(15)
                                lExceptionField.Add(8)
                                lExceptionField.Add(19)
                            Else
                                lExceptionField = New ArrayList
                                lExceptionField.Add(19)
                            End If

                            For Each drMandetoryFields As DataRow In dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Select("bIsMandatory= 1")

                                Dim bMandetory As Boolean = True
                                ' A DBNull ID becomes False, which converts to 0.
                                Dim iCustomerMandatoryFieldID As Integer = IIf(IsDBNull(drMandetoryFields("CustomerMandatoryFieldID")), False, drMandetoryFields("CustomerMandatoryFieldID"))

                                If lExceptionField Is Nothing OrElse Not lExceptionField.Contains(iCustomerMandatoryFieldID) Then
                                    If iCustomerMandatoryFieldID = enuCustomerMandatoryFields.HouseNumber Or iCustomerMandatoryFieldID = enuCustomerMandatoryFields.Street Then
                                        ' bIsAlreadyExistCustomer is set only in the level-based
                                        ' branch, so here it is still False.
                                        bValidate = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, True, bIsAlreadyExistCustomer, sMandatoryMissingList)
                                        If Not bValidate Then
                                            bOK = False
                                        End If
                                    Else
                                        ' Every selected field is passed as mandatory, and the
                                        ' existing-customer flag is passed as False.
                                        bValidate = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, bMandetory, False, sMandatoryMissingList)
                                        If Not bValidate Then
                                            bOK = False
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    End If

                    '------------------- bank validation -----------------------
                    If UcCustomerPanel2.mbBankValided And UcCustomerPanel2.mbBankValid Then
                        'OK
                    Else
                        ' The bank check runs for both new and existing customers. When the
                        ' panel's flags do not already show a checked and valid account,
                        ' ValidateBankDetails is called again and the flags are read once more.
                        ' This failure adds no text to the list.
                        ValidateBankDetails()
                        If UcCustomerPanel2.mbBankValided And UcCustomerPanel2.mbBankValid Then
                            'OK
                        Else
                            bOK = False
                        End If
                    End If

                ' This tab has no checks, so it always returns True.
                Case TabPages.tpgConDetails1

                Case TabPages.tpgDepItem
                    ''checks that 3 items are selected before moving to finish tab
                    If Not (Validate3SaleBeforeFinish()) Then
                        bOK = False
                    End If

                    If Not (SelectDepItem()) Then
                        bOK = False
                    End If

                Case TabPages.tpgAdditional
                    ' Product type 11 is checked before the insurance and reference checks, which
                    ' means it can still add its multiplicity message while the list is empty.
                    If Not ValidateMultiplicityProductsForProductType(11, sMandatoryMissingList) Then
                        bOK = False
                    End If

                    Dim drConnectionDefinition As DataRow
                    Dim bAGRREFOVERRIDE As Boolean
                    Dim sOneCallInsuranceError As String = "Please fill insurance application."


                    ' Index 0 is treated as no insurance. Any other choice needs an insurance
                    ' object whose Postcode is not empty and whose BankValidity is not the text
                    ' "False".
                    If cmbInsurance.SelectedIndex <> 0 Then
                        If oInsurance Is Nothing Then
                            sMandatoryMissingList &= sOneCallInsuranceError & vbCrLf
                            bOK = False
                        Else
                            If Not (oInsurance Is Nothing) Then
                                Dim oCWCS As cWCS = CType(oInsurance, cWCS)
                                ' Or evaluates both sides. Either an empty postcode or a failed
                                ' bank check adds the same insurance message.
                                If oCWCS.Postcode = "" Or oCWCS.BankValidity = "False" Then
                                    sMandatoryMissingList &= sOneCallInsuranceError & vbCrLf
                                    bOK = False
                                End If
                            Else
                                sMandatoryMissingList &= sOneCallInsuranceError & vbCrLf
                                bOK = False
                            End If
                        End If
                    End If



                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If

                    ' The prompt appears only when the definition row exists, requires the
                    ' agreement reference format and the reference box is empty once trimmed.
                    If Not (Not (drConnectionDefinition Is Nothing) AndAlso drConnectionDefinition("bConnectionRefFormatMandatory") AndAlso (txtAgreementReferenceNo.Text.Trim().Length = 0)) Then
                        'Ok
                    Else
                        ' Yes asks for an override right. No sends the user back to the product
                        ' tab with the con-details footer and leaves the check failed.
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            'check user right
                            If Not frmUserRightsValidate.VerifyUserRight(UserRights.eConnectionThatDoesNotMatch, UserRightsType.eOverRight, cSession.LogedInEmployeeID, True) Then
                                tcConectionWizard.SelectedTab = tpgProduct
                                txtAgreementReferenceNo.Focus()
                                bOK = False
                            Else
                                ' A granted override also stops the alternative reference prompt
                                ' below from appearing.
                                bAGRREFOVERRIDE = True
                            End If
                        Else
                            tcConectionWizard.SelectedTab = tpgProduct
                            tcFotter.SelectedTab = tpgConDetails
                            txtAgreementReferenceNo.Focus()
                            bOK = False
                        End If
                    End If

                    ' This reads the same definition row, and it is skipped entirely once the
                    ' agreement reference override has been granted.
                    If Not (drConnectionDefinition("bAlternateRefFormatMandatory") AndAlso (txtAlternativeAgreementReferenceNo.Text.Trim().Length = 0) AndAlso (bAGRREFOVERRIDE = False)) Then
                        'Ok
                    Else
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            'check user right
                            If Not frmUserRightsValidate.VerifyUserRight(UserRights.eConnectionThatDoesNotMatch, UserRightsType.eOverRight, cSession.LogedInEmployeeID, True) Then
                                tcConectionWizard.SelectedTab = tpgProduct
                                txtAlternativeAgreementReferenceNo.Focus()
                                bOK = False
                            End If
                        Else
                            tcConectionWizard.SelectedTab = tpgProduct
                            tcFotter.SelectedTab = tpgConDetails
                            txtAlternativeAgreementReferenceNo.Focus()
                            bOK = False
                        End If
                    End If

            End Select

            Return bOK
        Catch ex As Exception
            ' The error is shown in a message box and the function then reaches its end without a
            ' Return, so it gives back Boolean's default, False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Checks how many products of the given type are in the connection against the MultiplicityID
    ''' of each component row of the current definition. A rule adds a message and returns False
    ''' only for rows of the requested type, and only while sMandatoryMissingList is still empty, so
    ''' at most the first failure is reported.
    ''' </summary>
    Private Function ValidateMultiplicityProductsForProductType(ByVal iProductTypeID As Integer, ByRef sMandatoryMissingList As String) As Boolean
        Try

            Dim bOK As Boolean = True
            Dim drConDefinition As DataRow
            Dim drConDefinitionComp As DataRow
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drConDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If

            ' All component rows of the definition are read. Rows of other product types still go
            ' through the Select Case, but their conditions come out False.
            Dim drConDefinitionComps = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            For Each drConDefinitionComp In drConDefinitionComps

                Select Case drConDefinitionComp("MultiplicityID")

                    Case 1
                        ' Multiplicity 1 allows none of this product type, so any nonzero value
                        ' from IsProductInConnection is an error. And does not short-circuit, so
                        ' IsProductInConnection is called even for rows of other types.
                        If (Not (IsProductInConnection(drConDefinitionComp("ProductTypeID")) = 0) And (drConDefinitionComp("ProductTypeID") = iProductTypeID)) AndAlso (sMandatoryMissingList = "") Then
                            sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate") & vbCrLf
                            bOK = False
                        End If

                    Case 2

                        ' Multiplicity 2 allows at most one product. For example, a value of 2 for
                        ' the requested type adds the Multiplicity01 message.
                        If ((IsProductInConnection(drConDefinitionComp("ProductTypeID")) > 1) And (drConDefinitionComp("ProductTypeID") = iProductTypeID)) AndAlso (sMandatoryMissingList = "") Then
                            sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate") & vbCrLf
                            bOK = False
                        ElseIf iProductTypeID = 5 AndAlso cmbUpgradeType.SelectedValue <> EE_NETWORK_ID Then
                            If ((IsProductInConnection(drConDefinitionComp("ProductTypeID")) = 0) And (drConDefinitionComp("ProductTypeID") = iProductTypeID)) AndAlso (sMandatoryMissingList = "") Then
                                sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate") & vbCrLf
                                bOK = False
                            End If
                        End If


                    Case 3 '1 ~ n Products ( Any number greater than 0

                        ' This rule is checked only for product type 5 with a non-EE upgrade type.
                        ' For all other types multiplicity 3 never fails here.
                        If iProductTypeID = 5 AndAlso cmbUpgradeType.SelectedValue <> EE_NETWORK_ID AndAlso (sMandatoryMissingList = "") Then

                            If (IsProductInConnection(drConDefinitionComp("ProductTypeID")) = 0) And (drConDefinitionComp("ProductTypeID") = iProductTypeID) Then
                                sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate") & vbCrLf
                                bOK = False
                            End If
                        End If


                    Case 4

                        ' Multiplicity 4 requires exactly one product. Both 0 and 2 fail with the
                        ' Multiplicity11 message.
                        If (Not (IsProductInConnection(drConDefinitionComp("ProductTypeID")) = 1) And (drConDefinitionComp("ProductTypeID") = iProductTypeID)) AndAlso (sMandatoryMissingList = "") Then
                            sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate") & vbCrLf
                            bOK = False
                        End If

                    Case 5 'Mandatory (1 | more Unique Product

                        ' Multiplicity 5 fails only when the value is below 1, and it uses the
                        ' same message as multiplicity 3.
                        If ((IsProductInConnection(drConDefinitionComp("ProductTypeID")) < 1) And (drConDefinitionComp("ProductTypeID") = iProductTypeID)) AndAlso (sMandatoryMissingList = "") Then
                            sMandatoryMissingList &= GetErrorMessageByProductType(drConDefinitionComp("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate") & vbCrLf
                            bOK = False
                        End If

                End Select
            Next

            Return bOK

        Catch ex As Exception
            ' The exception is passed back to the caller. When the caller is
            ' ValidateTabMandetoryFields, its Catch shows the message and returns False.
            Throw ex
        End Try
    End Function


End Class
