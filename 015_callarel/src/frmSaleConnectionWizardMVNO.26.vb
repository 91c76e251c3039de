' Fills the tariff, handset and SIM drop-downs of a connection wizard from in-memory product
' tables, and checks the mandatory input for each wizard tab before the user moves on.
' LoadProductDropDownsOnLoad first resolves the form-level iConnectionDefinitionID from the
' network, service provider and connection type. It then calls the three list loaders, and each of
' them asks GetProductsByType for products. GetProductsByType walks from the definition component,
' to its product classes, to the product rows. ValidateTabMandetoryFields appends messages to a
' string passed by reference and returns False when any check on the chosen tab fails; some checks
' instead offer an override that needs a user right. Option Compare Text makes every string "="
' and "<>" here case-insensitive, including the phone re-entry comparison and the "False"
' bank-validity test.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.frmUserRightsValidate
Imports Spire.Pdf
Imports calritro.cardtransaction
Imports Calritro.View.Common.PerformBarcodeScanner
Imports System.Drawing
Imports Calritro.View.Common.wsReference
Imports System.Web
Imports Calritro.View.Common.Microblink
Imports System.Web.Services
Imports System.Xml.XPath
Imports Calritro.View.Common.cWCS

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Populate Phone SIM Tariff Data"
    ''' <summary>
    ''' Shows the SIM controls only when GetProductsByType returns a first table with at least one
    ''' row, and hides them when the result is Nothing or empty. This is stricter than the tariff
    ''' and device loaders, which bind even an empty table. Exceptions are rethrown to
    ''' LoadProductDropDownsOnLoad.
    ''' </summary>
    Private Sub LoadSIMList()
        Try
            Dim dsProducts As DataSet = GetProductsByType(EnumProductType.SIMOnly)

            If dsProducts IsNot Nothing Then
                If dsProducts.Tables.Count > 0 AndAlso dsProducts.Tables(0) IsNot Nothing AndAlso dsProducts.Tables(0).Rows.Count > 0 Then

                    Dim drNonSelect As DataRow
                    ' Builds a placeholder row with ProductID -1 and an empty Name and puts it at
                    ' index 0, so the combo opens with a blank first entry. SelectedValue -1 then
                    ' picks that blank row, so no SIM is preselected.
                    drNonSelect = dsProducts.Tables(0).NewRow()
                    drNonSelect("ProductID") = -1
                    drNonSelect("Name") = ""
                    dsProducts.Tables(0).Rows.InsertAt(drNonSelect, 0)

                    Me.cmbSIM.DataSource = dsProducts.Tables(0).DefaultView
                    Me.cmbSIM.DisplayMember = "Name"
                    Me.cmbSIM.ValueMember = "ProductID"
                    Me.cmbSIM.SelectedValue = -1

                    Call ShowHideSIMControls(True)
                Else
                    ShowHideSIMControls(False)
                End If
            Else
                ShowHideSIMControls(False)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Combines the ContractTariff products with the products of type 3 into one tariff list.
    ''' Errors are shown in a message box here instead of being rethrown, so a tariff failure does
    ''' not stop the device and SIM lists from loading.
    ''' </summary>
    Private Sub LoadTariffList()
        Dim dsProducts As DataSet
        Try
            dsProducts = GetProductsByType(EnumProductType.ContractTariff)
            Dim dsProducts1 As DataSet
            dsProducts1 = GetProductsByType(3)
            ' GetProductsByType returns Nothing when it fails, so an empty DataSet is substituted
            ' here to give Merge a target. Both results hold rows copied from dtProduct, so Merge
            ' puts the type-3 rows into the same table as the contract tariffs.
            If dsProducts Is Nothing Then
                dsProducts = New DataSet
            End If
            If Not dsProducts1 Is Nothing Then
                dsProducts.Merge(dsProducts1)
            End If
            If dsProducts IsNot Nothing Then
                ' A DataSet with no merged rows has no tables, so this check leaves the combo
                ' unbound when neither product type matched.
                If dsProducts.Tables.Count > 0 AndAlso dsProducts.Tables(0) IsNot Nothing Then

                    Dim drNonSelect As DataRow
                    drNonSelect = dsProducts.Tables(0).NewRow()
                    drNonSelect("ProductID") = -1
                    drNonSelect("Name") = ""
                    dsProducts.Tables(0).Rows.InsertAt(drNonSelect, 0)

                    Me.cmbTariffSearch.DataSource = dsProducts.Tables(0).DefaultView
                    Me.cmbTariffSearch.DisplayMember = "Name"
                    Me.cmbTariffSearch.ValueMember = "ProductID"
                    Me.cmbTariffSearch.SelectedValue = -1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the handset list the same way as the tariff list, with a blank -1 row on top. Unlike
    ''' LoadSIMList, it binds even when the table has no rows and does not show or hide any
    ''' controls. Exceptions go up to the caller.
    ''' </summary>
    Private Sub LoadDeviceList()
        Try
            Dim dsProducts As DataSet = GetProductsByType(EnumProductType.Device)

            If dsProducts IsNot Nothing Then

                If dsProducts.Tables.Count > 0 AndAlso dsProducts.Tables(0) IsNot Nothing Then

                    Dim drNonSelect As DataRow
                    drNonSelect = dsProducts.Tables(0).NewRow()
                    drNonSelect("ProductID") = -1
                    drNonSelect("Name") = ""
                    dsProducts.Tables(0).Rows.InsertAt(drNonSelect, 0)

                    Me.cmbPhoneSearch.DataSource = dsProducts.Tables(0).DefaultView
                    Me.cmbPhoneSearch.DisplayMember = "Name"
                    Me.cmbPhoneSearch.ValueMember = "ProductID"
                    Me.cmbPhoneSearch.SelectedValue = -1

                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Removes the bolt-on tab page when the current connection definition has no component of
    ''' product type 4 or 6. Those are the same two types validated on the product tab. Nothing is
    ''' removed when no definition has been resolved (ID 0 or less) or the component table is
    ''' missing.
    ''' </summary>
    Private Sub HideUnwantedTabs()
        Dim drConnDefCompProdClass() As DataRow
        Try
            If iConnectionDefinitionID > 0 AndAlso dtConnectionDefinitionComponent IsNot Nothing Then

                'Bolt-On Tab
                drConnDefCompProdClass = dtConnectionDefinitionComponent.Select("ProductTypeID in (4,6) and ConnectionDefinitionID = " & iConnectionDefinitionID)
                If drConnDefCompProdClass.Length = 0 Then
                    tpgBoltons.Dispose()
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Picks the connection definition for the current network and service provider and stores its
    ''' ID in the form-level iConnectionDefinitionID, which GetProductsByType and the validations
    ''' depend on. The first matching row wins.
    ''' </summary>
    Private Sub GetConnectionDefinitionOnNWSelection()
        Dim sFilterExp As String
        Dim intConnectionTypeID As Integer
        Try
            ' When editing a connection that already has a definition, the existing ID is kept and
            ' nothing is re-resolved.
            If bIsEditConnection And iConnectionDefinitionID > 0 Then Exit Sub

            If dtConnectionDefinition IsNot Nothing Then
                If ConnectionType = EnumConnectionType.PrePAY Then
                    sFilterExp = "NetworkID={0} AND ServiceProviderID={1} AND bPrepay=1"
                    drConDefi = dtConnectionDefinition.Select(String.Format(sFilterExp, NetworkID, ServiceProviderID))
                Else
                    ' Maps the connection type to ConnectionTypeID 1, 2 or 3. Any other type
                    ' leaves the ID at 0. For example, Upgrade with NetworkID 5 and
                    ' ServiceProviderID 7 gives the filter "NetworkID=5 AND ServiceProviderID=7
                    ' AND ConnectionTypeID=2 AND ISNULL(bPrepay,0)=0".
                    If ConnectionType = EnumConnectionType.NewConnection Then
                        intConnectionTypeID = 1
                    ElseIf ConnectionType = EnumConnectionType.Upgrade Then
                        intConnectionTypeID = 2
                    ElseIf ConnectionType = EnumConnectionType.Renewal Then
                        intConnectionTypeID = 3
                    End If
                    sFilterExp = "NetworkID={0} AND ServiceProviderID={1} AND ConnectionTypeID={2} AND ISNULL(bPrepay,0)=0"
                    drConDefi = dtConnectionDefinition.Select(String.Format(sFilterExp, NetworkID, ServiceProviderID, intConnectionTypeID))
                End If
                ' When no row matches, iConnectionDefinitionID keeps whatever value it had before.
                ' drConDefi is a form-level field here, not the local of the same name declared in
                ' ValidateTabMandetoryFields.
                If Not drConDefi Is Nothing AndAlso drConDefi.Length > 0 Then
                    With drConDefi(0)
                        iConnectionDefinitionID = IIf(IsDBNull(.Item("ConnectionDefinitionID")), 0, .Item("ConnectionDefinitionID"))
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Resolves the products allowed for one product type under the current connection definition.
    ''' It takes the first component of that type, then every product class linked to that
    ''' component, then every dtProduct row in each class. All those rows are merged into one
    ''' DataSet. When no definition is set, the result is an empty DataSet with no tables.
    ''' </summary>
    Private Function GetProductsByType(ByVal iProductType As Integer) As DataSet
        Dim dsProducts As New DataSet
        Dim drConnDefCompProdClass() As DataRow
        Dim drProductClass() As DataRow
        Dim drProducts() As DataRow
        Dim iConnectionDefinitionComponentID As Integer
        Dim iProductClassID As Integer
        Dim sFilterExpression As String
        Dim drProductClasses As DataRow
        Try
            If iConnectionDefinitionID > 0 Then
                If dtConnectionDefinitionComponent IsNot Nothing Then
                    sFilterExpression = "ConnectionDefinitionID ={0} AND ProductTypeID={1}"
                    drConnDefCompProdClass = dtConnectionDefinitionComponent.Select(String.Format(sFilterExpression, iConnectionDefinitionID, iProductType))
                    ' When no component row matches, indexing the empty array raises an exception
                    ' and the catch returns Nothing. This is why every loader tests the result for
                    ' Nothing.
                    If drConnDefCompProdClass IsNot Nothing AndAlso drConnDefCompProdClass(0) IsNot Nothing Then
                        With drConnDefCompProdClass(0)
                            iConnectionDefinitionComponentID = IIf(IsDBNull(.Item("ConnectionDefinitionComponentID")), 0, .Item("ConnectionDefinitionComponentID"))
                        End With
                        If iConnectionDefinitionComponentID > 0 AndAlso dtConnectionDefinitionComponentProductClass IsNot Nothing Then
                            sFilterExpression = "ConnectionDefinitionComponentID={0}"
                            drProductClass = dtConnectionDefinitionComponentProductClass.Select(String.Format(sFilterExpression, iConnectionDefinitionComponentID))
                            If Not drProductClass Is Nothing Then
                                For Each drProductClasses In drProductClass
                                    ' A DBNull ProductClassID becomes 0 and is skipped by the test
                                    ' below.
                                    iProductClassID = IIf(IsDBNull(drProductClasses.Item("ProductClassID")), 0, drProductClasses.Item("ProductClassID"))
                                    If iProductClassID > 0 AndAlso dtProduct IsNot Nothing Then

                                        sFilterExpression = "ProductClassID={0}"
                                        drProducts = dtProduct.Select(String.Format(sFilterExpression, iProductClassID))
                                        If Not drProducts Is Nothing Then
                                            ' Rows from several product classes build up in one
                                            ' table of the same name. For example, two classes
                                            ' with 3 and 4 products give 7 rows.
                                            dsProducts.Merge(drProducts)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            dsProducts = Nothing
        End Try

        Return dsProducts
    End Function

    ''' <summary>
    ''' The order matters. The definition ID must be resolved before the loaders run, because
    ''' GetProductsByType returns nothing useful without it. The device and SIM loaders rethrow
    ''' their errors, so a device-list failure lands in this catch and the SIM list is never loaded.
    ''' </summary>
    Private Sub LoadProductDropDownsOnLoad()
        Try
            Call GetConnectionDefinitionOnNWSelection()
            Call LoadTariffList()
            Call LoadDeviceList()
            Call LoadSIMList()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Every failed check appends its text to sMandatoryMissingList and clears bResult. The
    ''' remaining checks still run, so the caller gets the full list at once. Some checks show a
    ''' dialog or move focus instead. When several checks fail, the last Focus call decides which
    ''' control ends up focused.
    ''' </summary>
    Private Function ValidateTabMandetoryFields(ByVal tpToValidate As TabPages, ByRef sMandatoryMissingList As String) As Boolean

        Dim bResult As Boolean = True
        Dim dr As DataRow
        Dim drMandetoryField As DataRow
        Dim dsCustomerMandatoryField As DataSet
        Dim drConDefi As DataRow
        Dim bInsertRefOverrideAccepted As Boolean
        Dim Tariff As Product


        Try
            bResult = True


            tpToValidate = GetSelectedTab(tpToValidate)

            Select Case tpToValidate

                Case TabPages.tpgMobile

                    ' On the wizard's first tab the mobile checks are skipped entirely.
                    If Me.tcConectionWizard.SelectedIndex = 0 Then
                        Return True
                    End If

                    ' dr stays Nothing when the current ID matches no definition, and that case
                    ' adds the connection-definition message.
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        dr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If


                    'Mandatory Validation 
                    If dr Is Nothing Then

                        sMandatoryMissingList = sMandatoryMissingList & GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate") & Microsoft.VisualBasic.ControlChars.NewLine

                        bResult = False
                    End If


                    If Not ValidateMultiplicityProductsForProductType(1, sMandatoryMissingList) Then
                        bResult = False
                    End If

                    If Not ValidateMultiplicityProductsForProductType(2, sMandatoryMissingList) Then
                        bResult = False
                    End If

                    ' A handset is demanded only when a tariff has been chosen (its Tag is set),
                    ' the handset option is HandsetRequired, and no phone product sits in the
                    ' handset combo's Tag.
                    If Me.cmbTariffSearch.Tag IsNot Nothing AndAlso Me.EnumHandsetOption = HandsetOption.HandsetRequired AndAlso Me.cmbPhoneSearch.Tag Is Nothing Then
                        sMandatoryMissingList = sMandatoryMissingList & "Please select a handset to continue with this connection." & vbNewLine
                        bResult = False
                    End If

                    'Checking "IsNetworkAssignsPhoneNumber" from connection definition for non-mobile OR mobile connections. 
                    Dim bIsNetworkAssignsPhoneNumber As Boolean = False
                    ' The phone number is required only for mobile connections whose definition
                    ' does not have the network assign the number. With no definition or no
                    ' matching row, the flag stays False and the number is required.
                    If Me.dtConnectionDefinition IsNot Nothing Then
                        Dim drConnectionDefinition As DataRow
                        If Me.iConnectionDefinitionID > 0 And Me.dtConnectionDefinition.Rows.Count > 0 AndAlso Me.dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                            drConnectionDefinition = Me.dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                            If drConnectionDefinition IsNot Nothing AndAlso drConnectionDefinition.Table.Rows.Count > 0 Then
                                If drConnectionDefinition("IsNetworkAssignsPhoneNumber") = True Then
                                    bIsNetworkAssignsPhoneNumber = True
                                Else
                                    bIsNetworkAssignsPhoneNumber = False
                                End If
                            End If
                        End If
                    End If

                    If Not bIsNetworkAssignsPhoneNumber Then
                        'will not check if connetion definition have this value to true
                        If Not bNonMobileConnection Then
                            If Me.txtPhoneNo.Text.Trim = "" Then
                                sMandatoryMissingList = sMandatoryMissingList & GetResourceString("frmSaleConnectionWizard_PhoneNoValidate") & Microsoft.VisualBasic.ControlChars.NewLine
                                Me.txtPhoneNo.Focus()
                                bResult = False
                            End If
                        End If
                    End If

                    ' For a mobile connection, a tariff of product type 3 also needs the number
                    ' typed a second time. The two entries must match under the case-insensitive
                    ' text comparison.
                    If Not bNonMobileConnection Then
                        Tariff = CType(Me.cmbTariffSearch.Tag, Product)
                        If Tariff.pProductTypeID = 3 AndAlso Me.txtRePhoneNo.Text.Trim = "" Then
                            sMandatoryMissingList = sMandatoryMissingList & "Please re-enter phone number." & vbNewLine
                            Me.txtRePhoneNo.Focus()
                            bResult = False
                        End If
                        If Me.txtPhoneNo.Text <> Me.txtRePhoneNo.Text Then
                            sMandatoryMissingList = sMandatoryMissingList & GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch") & Microsoft.VisualBasic.ControlChars.NewLine
                            Me.txtRePhoneNo.Focus()
                            bResult = False
                        End If
                    End If


                    If Not ValidateMultiplicityProductsForProductType(5, sMandatoryMissingList) Then
                        bResult = False
                    End If

                ' When the user arrives from the proofs tab, the bolt-on checks for types 4 and 6
                ' are skipped and the tab passes.
                Case TabPages.tpgProduct

                    If tpPreviousTabPageNew = "tpgProofs" Then
                        bResult = True
                    Else
                        If Not ValidateMultiplicityProductsForProductType(4, sMandatoryMissingList) Then
                            bResult = False
                        End If

                        If Not ValidateMultiplicityProductsForProductType(6, sMandatoryMissingList) Then
                            bResult = False
                        End If
                    End If


                Case TabPages.tpgCustomer

                    ' drConDefi here is the local DataRow declared at the top of this method, so
                    ' this lookup does not touch the form-level array.
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drConDefi = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    If Me.UcCustomerPanel2.IsNewCustomer = False Then
                        ' For an existing customer, a definition that makes a customer mandatory
                        ' needs a non-zero iCustomerID. Failing this shows a dialog and leaves the
                        ' Select at once, so none of the new-customer checks run.
                        If drConDefi IsNot Nothing AndAlso CBool(drConDefi.Item("bCustomerMandatory")) AndAlso iCustomerID = 0 Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Me.UcCustomerPanel2.btnCustomerSearch.Focus()

                            bResult = False
                            Exit Select
                        End If
                    End If

                    If Me.UcCustomerPanel2.IsNewCustomer Then

                        ' The chosen country's bPostcodeNotMandatory value (DBNull counts as
                        ' False) is pushed to the customer panel before its fields are validated.
                        ' When the country is not found, the form's previous value is passed on.
                        If UcCustomerPanel2.mdtCountry IsNot Nothing AndAlso UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country).Length > 0 Then

                            bPostcodeNotMandatory = IIf(IsDBNull(UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory")), False, UcCustomerPanel2.mdtCountry.Select("CountryID = " & UcCustomerPanel2.Country)(0)("bPostcodeNotMandatory"))
                        End If


                        UcCustomerPanel2.bPostcodeNotMandatory = bPostcodeNotMandatory

                        If cSession.CustomerMandetoryFields IsNot Nothing Then
                            dsCustomerMandatoryField = cSession.CustomerMandetoryFields
                        End If

                        Dim bIsPassed As Boolean = True

                        Dim sValidationLevel As String
                        Dim bConnectionProofMandatory As Boolean = False

                        ' There are two validation modes. In level mode, the field level picks
                        ' which column of tblCustomerMandatoryField marks a field as required.
                        ' Otherwise every row with bIsMandatory = 1 is checked as mandatory, and
                        ' connection proof is not required.
                        If bCustomerMandetoryFieldValidation Then

                            ' A corporate customer type makes connection proof mandatory for the
                            ' panel's field checks.
                            If Me.drSaleCustomer IsNot Nothing AndAlso Me.drSaleCustomer.Table.Columns("CustomerTypeID") IsNot Nothing AndAlso IIf(IsDBNull(Me.drSaleCustomer("CustomerTypeID")), 0, Me.drSaleCustomer("CustomerTypeID")) = EnumCustomerType.Corporate Then
                                bConnectionProofMandatory = True
                            End If

                            tCustomerFieldValidationLevel = MandetoryFieldLevel()

                            If dsCustomerMandatoryField IsNot Nothing AndAlso dsCustomerMandatoryField.Tables("tblCustomerMandatoryField") IsNot Nothing Then
                                sValidationLevel = ""
                                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                                    sValidationLevel = "NonConnection"
                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                                    sValidationLevel = "ConnectionPrePay"
                                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                                    sValidationLevel = "ConnectionNewContact"
                                End If

                                ' Only rows whose level column equals 1 are validated. For
                                ' example, at ConnectionPrePay level, a row with ConnectionPrePay
                                ' = 1 is checked and a row with 0 is not.
                                For Each drMandetoryField In dsCustomerMandatoryField.Tables("tblCustomerMandatoryField").Select(sValidationLevel & "= 1")
                                    Dim bValue As Boolean = False
                                    Dim iCustomerMandatoryFieldID As Integer = 0

                                    bValue = IIf(IsDBNull(drMandetoryField(sValidationLevel)), False, drMandetoryField(sValidationLevel))
                                    ' A DBNull field ID becomes False, which converts to 0 in the
                                    ' Integer.
                                    iCustomerMandatoryFieldID = IIf(IsDBNull(drMandetoryField("CustomerMandatoryFieldID")), False, drMandetoryField("CustomerMandatoryFieldID"))

                                    bIsPassed = UcCustomerPanel2.ValidateMandetoryField(iCustomerMandatoryFieldID, bValue, bConnectionProofMandatory, sMandatoryMissingList)

                                    If Not bIsPassed Then
                                        bResult = False
                                    End If

                                Next
                            End If
                        Else
                            If dsCustomerMandatoryField IsNot Nothing AndAlso dsCustomerMandatoryField.Tables("tblCustomerMandatoryField") IsNot Nothing Then
                                For Each drMandetoryField In dsCustomerMandatoryField.Tables("tblCustomerMandatoryField").Select("bIsMandatory= 1")
                                    bIsPassed = UcCustomerPanel2.ValidateMandetoryField(IIf(IsDBNull(drMandetoryField("CustomerMandatoryFieldID")), False, drMandetoryField("CustomerMandatoryFieldID")), True, False, sMandatoryMissingList)
                                    If Not bIsPassed Then
                                        bResult = False
                                    End If


                                Next
                            End If
                        End If
                    End If


                Case TabPages.tpgProofs

                    ''Connection Proof
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        dr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    ' Proof counts are enforced only when the company-wide
                    ' bConnectionProofMandatory flag is set and a definition row was found.
                    If dr IsNot Nothing AndAlso cSession.CompanyData.Tables(0).Rows(0)("bConnectionProofMandatory") Then

                        If Me.dgvProof.DataSource IsNot Nothing Then

                            Dim dtProof As DataTable = CType(dgvProof.DataSource, DataView).Table
                            Dim sIDProofTypeName As String
                            Dim sAddressProofTypeName As String
                            ' The display names for proof types 1 and 2 come from the reference
                            ' data and are used only in the shortfall messages.
                            For Each oRefLookUpValue As Calritro.View.Common.wsReference.ReferenceData In ptArrGlobal
                                If oRefLookUpValue.ID = 1 Then sIDProofTypeName = oRefLookUpValue.Name
                                If oRefLookUpValue.ID = 2 Then sAddressProofTypeName = oRefLookUpValue.Name

                            Next

                            ' Counts the identity proofs (ProofTypeID 1) ticked in the proof
                            ' grid's Select column and compares them with the definition's
                            ' minimum. For example, IdentityProof = 2 with one ticked row gives 1
                            ' < 2, so the user is asked. Answering Yes needs override right 1024
                            ' to pass; No, or a refused right, fails the tab.
                            If CInt(dr.Item("IdentityProof")) > 0 Then
                                Dim dr_prooftype_ID As DataRow() = dtProof.Select("Select = 1 AND ProofTypeID = 1")
                                Dim iIDProofCount As Integer = dr_prooftype_ID.Length
                                If iIDProofCount < CInt(dr.Item("IdentityProof")) Then
                                    If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(dr.Item("IdentityProof")).ToString & " " & sIDProofTypeName) & vbCr & GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then

                                        If VerifyUserRight(1024, UserRightType.Override, cSession.LogedInEmployeeID, True) = False Then
                                            bResult = False
                                        End If
                                    Else
                                        bResult = False
                                    End If
                                End If

                            End If

                            ' This repeats the count for billing proofs (ProofTypeID 2). A failure
                            ' here also switches the wizard back to the proofs tab.
                            If CInt(dr.Item("BillingProof")) > 0 Then
                                Dim dr_prooftype_ID As DataRow() = dtProof.Select("Select = 1 AND ProofTypeID = 2")
                                Dim iBillingProofCount As Integer = dr_prooftype_ID.Length
                                If iBillingProofCount < CInt(dr.Item("BillingProof")) Then
                                    If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(dr.Item("BillingProof")).ToString & " " & sAddressProofTypeName) & vbCr & GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then

                                        If VerifyUserRight(1024, UserRightType.Override, cSession.LogedInEmployeeID, True) = False Then
                                            tcConectionWizard.SelectedTab = Me.tpgProofs
                                            bResult = False
                                        End If
                                    Else
                                        tcConectionWizard.SelectedTab = Me.tpgProofs
                                        bResult = False
                                    End If
                                End If
                            End If
                        End If

                    End If


                Case TabPages.tpgConfirm

                    'Deposit
                    If Not Validate3SaleBeforeFinish() Then
                        bResult = False
                    End If

                    'pocket item grid items selecting.
                    If Not SelectDepItem() Then
                        bResult = False
                    End If

                Case TabPages.tpgConDetails

                    ' The insurance application counts as incomplete when any entry other than the
                    ' first is chosen and oInsurance is missing, has an empty Postcode, or has
                    ' BankValidity equal to "False" in any letter case.
                    If Not ValidateMultiplicityProductsForProductType(11, sMandatoryMissingList) Then
                        bResult = False
                    End If

                    Dim sInsurance As String = "Please fill insurance application."
                    If cmbInsurance.SelectedIndex <> 0 Then
                        If oInsurance Is Nothing Then

                            sMandatoryMissingList = sMandatoryMissingList & sInsurance & vbNewLine
                            bResult = False
                        Else

                            If Not oInsurance Is Nothing Then
                                Dim wcs As cWCS = CType(oInsurance, cWCS)
                                If wcs.Postcode = "" Or wcs.BankValidity = "False" Then
                                    sMandatoryMissingList = sMandatoryMissingList & sInsurance & vbNewLine
                                    bResult = False
                                End If
                            Else
                                sMandatoryMissingList = sMandatoryMissingList & sInsurance & vbNewLine
                                bResult = False
                            End If
                        End If

                    End If


                    ' If the definition requires an agreement reference and the box is empty, the
                    ' user may override with right 1056. When the override is granted, the
                    ' alternate-reference check below is skipped. When the user declines, the
                    ' product tab and the connection-details footer tab are brought forward and
                    ' the box is focused.
                    Dim drCD As DataRow
                    If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                        drCD = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    End If
                    If Not drCD Is Nothing AndAlso drCD("bConnectionRefFormatMandatory") AndAlso txtAgreementReferenceNo.Text.Trim.Length = 0 Then
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            If VerifyUserRight(1056, UserRightType.Override, cSession.LogedInEmployeeID, True) = False Then
                                Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                                Me.txtAgreementReferenceNo.Focus()
                                bResult = False
                            Else
                                bInsertRefOverrideAccepted = True
                            End If
                        Else
                            Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                            Me.tcFotter.SelectedTab = Me.tpgConDetails
                            Me.txtAgreementReferenceNo.Focus()
                            bResult = False
                        End If

                    End If


                    ' The alternate reference is checked only when no override was accepted for
                    ' the main reference. For example, with both required and both empty, one
                    ' granted override passes both checks.
                    If Not drCD Is Nothing AndAlso drCD("bAlternateRefFormatMandatory") AndAlso txtAlternativeAgreementReferenceNo.Text.Trim.Length = 0 AndAlso bInsertRefOverrideAccepted = False Then
                        If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            If VerifyUserRight(1056, UserRightType.Override, cSession.LogedInEmployeeID, True) = False Then
                                Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                                Me.txtAlternativeAgreementReferenceNo.Focus()
                                bResult = False
                            End If
                        Else
                            Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                            Me.tcFotter.SelectedTab = Me.tpgConDetails
                            Me.txtAlternativeAgreementReferenceNo.Focus()
                            bResult = False
                        End If
                    End If


            End Select
            ' An exception skips this Return, shows its message in the catch, and the function
            ' ends with its default of False.
            Return bResult
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Function

End Class
