' Checks a connection before the wizard moves on or finishes. ValidateConnection walks the chosen
' connection definition and enforces each component's multiplicity by asking IsProductInConnection
' how many products of that type are picked. On a breach it builds the message with
' GetErrorMessageByProductType and moves to the matching tab with SetErrorTabByProductType. It
' then checks the phone numbers, the customer, the identity and billing proofs and the agreement
' references, and lets the user pass the proof and reference rules only after a user right is
' verified. Validate3SaleBeforeFinish handles the credit check and network registration, taking an
' automatic or a manual path from chkRegisterConAuto and the form's credit check flags. Both
' return False on a refused step, usually after selecting the tab where it can be put right.
Option Compare Text
Imports Calritro.View
Imports Calritro.View.Presenter
Imports callarel.mCommon
Imports Calritro.Reports
Imports Calritro.View.Common
Imports Calritro.View.UserControls

' The wizard's connection checks before it finishes (the connection definition's products, the
' identity proofs, the network registration), which this wizard calls and the first commit holds
' only in the sibling wizards' pieces (frmSaleConectionWizardNEW.12.vb, frmSaleConnectionWizardEE.16.vb).
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ''' <summary>
    ''' Returns True only by reaching the end or by the early exit below. Every Exit Function after
    ''' a message leaves the default False, and any exception is passed on to the caller.
    ''' </summary>
    Private Function ValidateConnection() As Boolean
        Try
            Dim dtRowConnectionDefinition As DataRow
            Dim rowProduct As DataRow
            Dim rowConnComponents() As DataRow
            Dim rowConn As DataRow
            Dim bAssignPhoneNumber As Boolean
            Dim strIdentityProof As String
            Dim bIsValidate As Boolean
            Dim iSelSet As TabPages

            ' When GetSelectedTab answers tpCustomer for the product tab, the whole validation is
            ' skipped and passes.
            iSelSet = GetSelectedTab(TabPages.tpProduct)
            If iSelSet = TabPages.tpCustomer Then
                ValidateConnection = True
                Exit Function
            End If

            ' Validate Selected Connection
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                ' Only the first row with this ID is used. When none matches,
                ' dtRowConnectionDefinition stays Nothing and the check below stops with False and
                ' no tab change.
                dtRowConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            ' Have to confirm that a connection is selected
            If dtRowConnectionDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Function
            End If

            ' Check for MUltiplicty
            rowConnComponents = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            ' Each component row names a product type and a MultiplicityID: 1 allows none, 2 at
            ' most one, 3 any number, 4 exactly one and 5 at least one. The first breach shows the
            ' type's message with the rule's suffix and ends the check.
            For Each rowProduct In rowConnComponents
                Select Case rowProduct("MultiplicityID")
                    Case 1
                        ' The Integer count is read as a Boolean here, so any non-zero count
                        ' breaks the rule.
                        If IsProductInConnection(rowProduct("ProductTypeID")) Then
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 2
                        ' Option and service counts cover every checked item. For example, one
                        ' matching option among three ticked gives 3 and fails this at-most-one
                        ' rule.
                        If IsProductInConnection(rowProduct("ProductTypeID")) > 1 Then
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 3
                        ' Zero to many--- No Validation
                    Case 4
                        ' Exactly one
                        If IsProductInConnection(rowProduct("ProductTypeID")) = 1 Then

                        Else
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 5
                        ' Compolsory One or many -----Mus be there at least one
                        If IsProductInConnection(rowProduct("ProductTypeID")) > 0 Then

                        Else
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                End Select
            Next

            ' Check whether the network assigns the phone number
            bAssignPhoneNumber = False
            If Not dtConnectionDefinition Is Nothing Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    rowConn = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If Not rowConn Is Nothing Then
                        If rowConn.Table.Rows.Count > 0 Then
                            ' A True IsNetworkAssignsPhoneNumber lifts the phone number
                            ' requirement below; any other value keeps it. The row was already
                            ' found above, so index 0 is present.
                            If rowConn("IsNetworkAssignsPhoneNumber") = True Then
                                bAssignPhoneNumber = True
                            Else
                                bAssignPhoneNumber = False
                            End If
                        End If
                    End If
                End If
            End If

            ''Validate Phoneno
            If Not bAssignPhoneNumber Then
                ' Non-mobile connections skip both phone number checks.
                If Not (bNonMobileConnection = True) Then ''--- an exception appears when moving on non mobile connection in  sales activity. 
                    If txtPhoneNo.Text.Trim() = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtPhoneNo.Focus()
                        Exit Function
                    End If
                End If
            End If
            ' Validate Re phone no 
            ''--- an exception appears when moving on non mobile connection in  sales activity. 
            If Not (bNonMobileConnection = True) Then
                ' A Tag of Nothing converts to a default Product whose pProductTypeID is 0, so
                ' without a tariff no re-entry is demanded. Only product type 3 needs the number
                ' typed twice.
                Dim dr As Product = cmbTariffSearch.Tag
                Select Case dr.pProductTypeID
                    Case 3
                        If txtRePhoneNo.Text.Trim() = "" Then
                            MsgBox("Please re-enter phone number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            tcConectionWizard.SelectedTab = tpgProduct
                            txtRePhoneNo.Focus()
                            Exit Function
                        End If
                End Select

                ' comapre phone no box value and re phone no vox values.
                If Not (txtPhoneNo.Text = txtRePhoneNo.Text) Then
                    ' With Option Compare Text the boxes are compared ignoring letter case but
                    ' untrimmed, so a trailing space in one box fails the match. Two empty boxes
                    ' pass.
                    MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtRePhoneNo.Focus()
                    Exit Function
                End If
            End If
            ' Customer mandatory Validation Start
            If dtRowConnectionDefinition("bCustomerMandatory") AndAlso iCustomerID = 0 Then
                ' iCustomerID of 0 counts as no customer picked. The check applies only when the
                ' chosen definition sets bCustomerMandatory.
                MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                tcConectionWizard.SelectedTab = tpgCustomer
                UcCustomerPanel2.btnCustomerSearch.Focus()
                Exit Function
            End If
            ' Customer mandatory Validation end
            ' Document Validation Start
            Dim bCustomerDocMandatory As Boolean = Calritro.View.Common.cSession.CompanyData.Tables(0).Rows(0)("bConnectionProofMandatory")

            ' The proof checks run only when the company data's first row sets
            ' bConnectionProofMandatory and the proof grid is bound. The grid's source is cast to
            ' a DataView, and its table is used.
            If bCustomerDocMandatory Then
                If Not dgvProof.DataSource Is Nothing Then
                    Dim dtProof As DataTable
                    Dim objProofGlobal As Calritro.View.Common.wsReference.ReferenceData
                    Dim strAltProof As String
                    dtProof = CType(dgvProof.DataSource, DataView).Table
                    ' The display names for the messages come from ptArrGlobal: ID 1 names
                    ' identity proofs and ID 2 billing proofs. A missing entry leaves that name
                    ' empty in the text.
                    For Each objProofGlobal In ptArrGlobal
                        If objProofGlobal.ID = 1 Then
                            strIdentityProof = objProofGlobal.Name
                        End If
                        If objProofGlobal.ID = 2 Then
                            strAltProof = objProofGlobal.Name
                        End If
                    Next
                    '' Validate Identityproof
                    If CInt(dtRowConnectionDefinition("IdentityProof")) > 0 Then
                        ' Counts ticked rows of proof type 1 against the definition's
                        ' IdentityProof. For example, IdentityProof 2 with one ticked identity
                        ' proof asks whether to override, and Yes passes only when right 1024 is
                        ' verified for saving.
                        Dim rowIndentityProof() As DataRow = dtProof.Select("Select = 1 AND ProofTypeID = 1")
                        If rowIndentityProof.Length < CInt(dtRowConnectionDefinition("IdentityProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CStr(CInt(dtRowConnectionDefinition("IdentityProof")).ToString + " " + strIdentityProof)) + Chr(13) + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.OverrideCustomerDocument, userAction.Save, cSession.LogedInEmployeeID, True) Then
                                    tcConectionWizard.SelectedTab = tpgProofs
                                    Exit Function
                                End If
                            Else
                                tcConectionWizard.SelectedTab = tpgProofs
                                Exit Function
                            End If
                        End If
                    End If
                    '' Validate Billing Proof
                    If CInt(dtRowConnectionDefinition("BillingProof")) > 0 Then
                        ' Applies the same rule to billing proofs (type 2) against BillingProof,
                        ' with the same override right.
                        Dim rowBillingProof() As DataRow = dtProof.Select("Select = 1 AND ProofTypeID = 2")
                        If rowBillingProof.Length < CInt(dtRowConnectionDefinition("BillingProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CStr(CInt(dtRowConnectionDefinition("BillingProof")).ToString + " " + strAltProof)) + Chr(13) + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.OverrideCustomerDocument, userAction.Save, cSession.LogedInEmployeeID, True) Then
                                    tcConectionWizard.SelectedTab = tpgProofs
                                    Exit Function
                                End If
                            Else
                                tcConectionWizard.SelectedTab = tpgProofs
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If
            ' An empty agreement reference on a definition that demands one can be let through
            ' with right 1056. Once granted, bIsValidate also waives the alternative reference
            ' check below.
            If dtRowConnectionDefinition("bConnectionRefFormatMandatory") AndAlso txtAgreementReferenceNo.Text.Trim.Length = 0 Then
                If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.SalesSweep, userAction.Save, cSession.LogedInEmployeeID, True) Then
                        tcConectionWizard.SelectedTab = tpgProduct
                        tcFotter.SelectedTab = tpgConDetails
                        txtAgreementReferenceNo.Focus()
                        Exit Function
                    Else
                        bIsValidate = True
                    End If
                Else
                    tcConectionWizard.SelectedTab = tpgProduct
                    tcFotter.SelectedTab = tpgConDetails
                    txtAgreementReferenceNo.Focus()
                    Exit Function
                End If
            End If

            ' The alternative reference takes the same right, but passing it does not set
            ' bIsValidate.
            If dtRowConnectionDefinition("bAlternateRefFormatMandatory") AndAlso txtAlternativeAgreementReferenceNo.Text.Trim.Length = 0 AndAlso Not bIsValidate Then
                If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.SalesSweep, userAction.Save, cSession.LogedInEmployeeID, True) Then
                        tcConectionWizard.SelectedTab = tpgProduct
                        tcFotter.SelectedTab = tpgConDetails
                        txtAlternativeAgreementReferenceNo.Focus()
                        Exit Function
                    End If
                Else
                    tcConectionWizard.SelectedTab = tpgProduct
                    tcFotter.SelectedTab = tpgConDetails
                    txtAlternativeAgreementReferenceNo.Focus()
                    Exit Function
                End If
            End If

            ' For tariffs of e-business process 11 sold manually or with a manual credit check,
            ' the phone number is required even when the network assigns it.
            If intTariffEbusinessProcessID = 11 Then
                If bIsManualSale Or chkManualCreditCheckWithoutConnect.Checked Then
                    If txtPhoneNo.Text.Trim() = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtPhoneNo.Focus()
                        Exit Function
                    End If
                End If
            End If
            ' A handset is demanded only when a tariff is chosen and EnumHandsetOption is
            ' HandsetRequired.
            If cmbTariffSearch.Tag IsNot Nothing Then
                If EnumHandsetOption = HandsetOption.HandsetRequired AndAlso cmbPhoneSearch.Tag Is Nothing Then
                    MsgBox("Please select a handset to continue with this connection.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    cmbPhoneSearch.Focus()
                    Exit Function
                End If
            End If
            ValidateConnection = True
        Catch ex As Exception
            Throw ex

        End Try
    End Function


    ''' <summary>
    ''' Looks at the tariff, handset and SIM tags, then the checked tariff options and services,
    ''' then the insurance box, and answers from the first match. It returns 0 when nothing matches,
    ''' and also after an error, which is shown first.
    ''' </summary>
    Private Function IsProductInConnection(ByVal iProductTypeID As Integer) As Integer
        Dim i, j, k As Integer
        Try
            'Check Tariff
            Dim dr As Product = cmbTariffSearch.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If

            'Check Phone 
            dr = cmbPhoneSearch.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If
            'Check Sim
            dr = txtSelectedSIM.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If

            'Check Options.
            For Each i In chkTariffOptions.CheckedIndices
                dr = CType(chkTariffOptions.Items(i), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    ' On the first checked option of the type, the count of all checked options is
                    ' returned, whatever their types.
                    Return chkTariffOptions.CheckedIndices.Count
                End If
            Next

            'Check Services
            For Each j In chkServices.CheckedIndices
                dr = CType(chkServices.Items(j), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    Return chkServices.CheckedIndices.Count
                End If
            Next

            'Check Insurance
            If cmbInsurance.SelectedValue <> 0 Then
                k = cmbInsurance.SelectedIndex
                dr = CType(cmbInsurance.Items(k), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    Return 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Gives the message lead-in for product types 1, 2, 4, 5, 6 and 11. Any other type returns
    ''' Nothing, which leaves only the multiplicity text when joined with &amp;.
    ''' </summary>
    Private Function GetErrorMessageByProductType(ByVal iProductTypeID As Integer) As String
        Dim strBoltOn As String
        Select Case iProductTypeID
            Case 1 ' Handset
                strBoltOn = GetResourceString("frmSaleConnectionWizard_HandsetValidate")
            Case 2 ' Tariff
                strBoltOn = GetResourceString("frmSaleConnectionWizard_TariffValidate")
            Case 4 'Tariff Option
                strBoltOn = GetResourceString("frmSaleConnectionWizard_TariffOptionValidate")
            Case 5 ' Sim
                strBoltOn = GetResourceString("frmSaleConnectionWizard_SimCardValidate")
            Case 6 'Service
                strBoltOn = GetResourceString("frmSaleConnectionWizard_ServiceValidate")
            Case 11 ' Insurance
                strBoltOn = GetResourceString("frmSaleConnectionWizard_InsuranceValidate")
        End Select

        Return strBoltOn
    End Function

    ''' <summary>
    ''' Types 4 and 6 send the user to the bolt-ons tab, and types 1, 2, 5 and 11 to the product
    ''' tab. Any other type leaves the selected tab as it is.
    ''' </summary>
    Private Sub SetErrorTabByProductType(ByVal iProductTypeID As Integer)
        Select Case iProductTypeID
            Case 1
                tcConectionWizard.SelectedTab = tpgProduct
            Case 2
                tcConectionWizard.SelectedTab = tpgProduct
            Case 4
                tcConectionWizard.SelectedTab = tpgBoltons
            Case 5
                tcConectionWizard.SelectedTab = tpgProduct
            Case 6
                tcConectionWizard.SelectedTab = tpgBoltons
            Case 11
                tcConectionWizard.SelectedTab = tpgProduct
        End Select

    End Sub

    ''' <summary>
    ''' Decides whether the credit check and network registration allow finishing. Any exception is
    ''' caught and turned into False with no message.
    ''' </summary>
    Private Function Validate3SaleBeforeFinish() As Boolean
        Dim iSelTab As TabPages
        Dim thProgress As System.Threading.Thread
        Dim iSelTabManual As TabPages
        Try
            ' An unticked automatic registration switches to the manual path. This method only
            ' sets the flag and never clears it.
            If Not chkRegisterConAuto.Checked Then mbooIsManualCreditCheck = True
            ' The porting intention is checked before either path, so its failure stops both.
            If Not ValidateAddintentionToPort() Then
                Return False
            End If
            If Not mbooIsManualCreditCheck Then
                ' As in ValidateConnection, a tpCustomer answer from GetSelectedTab skips the
                ' check and passes.
                iSelTab = GetSelectedTab(TabPages.tpCreditCheck)
                If iSelTab = TabPages.tpCustomer Then
                    Return True
                End If
                ' While a manual response from the network is awaited, finishing is refused and
                ' the credit check tab is shown.
                If mboolWaitResponse Then
                    MsgBox("Credit check requires contacting the network manually." & vbCrLf & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgCreditCheck
                    Return False
                End If
                ' When IsRegisterwith3Network(0) holds, the automatic path needs a successful
                ' credit check and then returns at once, without the registration steps below.
                If IsRegisterwith3Network(0) Then
                    If Not mboolCreditCheckSucsess Then
                        MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False
                    End If
                    Return True
                End If
                ' When mboolPrePayRegisterSucess is already set, only a pending handset change is
                ' processed. Otherwise registration runs when IsRegisterwith3Network(1) holds.
                If Not mboolPrePayRegisterSucess Then
                    If IsRegisterwith3Network(1) Then
                        If UcCustomerPanel2.ValidatePrePayCustomer() Then
                            gbAbortPregressThread = False
                            gbShowTPointLog = True
                            gsProgressMessage = "Registering with the network..."
                            ' The progress window runs on its own thread, started after the global
                            ' progress flags and message are set. gbAbortPregressThread is cleared
                            ' before the start and set after a successful RegisterWith3.
                            thProgress = New System.Threading.Thread(AddressOf ShowProgressWindow)
                            thProgress.Start()
                            If Not RegisterWith3(iNetworkID, True) Then
                                Return False
                            End If
                            gbAbortPregressThread = True
                            Return True
                        End If
                        ' A customer that fails ValidatePrePayCustomer stops the finish without
                        ' registering.
                        Return False
                    End If
                Else
                    If mboolHandsetChange Then
                        If HandsetChangeprocess(True) Then
                            Return True
                        End If
                        Return False
                    End If
                End If
            Else
                ' On the manual path the same tab shortcut applies first. After that, a credit
                ' status chosen by hand replaces the automatic credit check result.
                iSelTabManual = GetSelectedTab(TabPages.tpCreditCheck)
                If iSelTabManual = TabPages.tpCustomer Then
                    Return True
                End If
                If IsRegisterwith3Network(0) Then
                    ' cmbCreditStatus must hold a positive value. The customer details are then
                    ' gathered from the panel before passing.
                    If Not (cmbCreditStatus.SelectedValue > 0) Then
                        MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False
                    End If
                    UcCustomerPanel2.GetCustomerdetails()
                    Return True
                End If
                If mboolHandsetChange Then
                    If HandsetChangeprocess(True) Then
                        Return True
                    End If
                    ' Unlike the automatic path, a handset change that fails here shows a message
                    ' before returning False.
                    MsgBox("Unable to change handset", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
                Return True
            End If
            ' Reached on the automatic path when neither registration nor a handset change
            ' applies.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
