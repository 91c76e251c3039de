' Filters the proof-document grid and proof-type list by the customer's trading type and customer
' status, and checks a sale connection before the wizard may finish. FilterProof keeps its
' proof-type clause between µ markers inside strProofFilterString, so each call can strip the
' previous clause and append a fresh one to the grid's row filter. ValidateConnection reads the
' definition row for iConnectionDefinitionID and runs product multiplicity, phone number, customer
' and proof-count checks in that order, stopping at the first failure on the matching tab. Its
' identity count also takes the type-8 rows that FilterProof produces, so FilterProof has to run
' first for those rows to count. Validate3SaleBeforeFinish then handles port intention, credit
' check, prepay registration and handset change. Option Compare Text makes every plain string
' comparison here case-insensitive.
Option Compare Text
Imports Calritro.View.Common.cFunctions
Imports Calritro.View.Common.cFunctions.clsHC3Functions
Imports System.Threading
Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common.cFunctions.Validation

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''FilterProof method contains the code for filter proof type based on existing customer and new customer
    Private Sub FilterProof()
        Try
            ' With no bound grid there is no table to filter, so nothing changes, not even the
            ' proof-type combo.
            If (IsNothing(dgvProof.DataSource)) Then Return
            Dim TradingTypeID As Integer
            Dim dt As DataTable
            Dim CustomerType As Boolean
            Dim arrProofType() As DataRow
            Dim proofList As List(Of Integer)

            dt = CType(dgvProof.DataSource, DataView).Table
            ' Every earlier µ-delimited proof-type clause is replaced by a space, so repeated
            ' calls never pile up clauses. For example, "A = 1 AND  µ(ProofTypeID = 1)µ" becomes
            ' "A = 1 AND " followed by spaces.
            Dim originalString As String = System.Text.RegularExpressions.Regex.Replace(strProofFilterString, "µ[^µ]+µ", " ")
            ' The greedy pattern deletes everything up to and including the last AND that has no
            ' dot before it, so the text is non-empty only when a condition follows that AND. For
            ' "A = 1" nothing matches and "A = 1" remains, while "A = 1 AND   " leaves only
            ' spaces, which Trim turns into "".
            Dim [Remove] As String = System.Text.RegularExpressions.Regex.Replace(originalString, "[^.]*(?:AND)", "").Trim()

            ' A joining AND is added only when the remaining filter does not already end in one.
            ' So "A = 1" becomes "A = 1 AND ", and a second call on that result adds no second
            ' AND.
            If originalString <> "" AndAlso [Remove] <> "" Then
                originalString += " AND "
            End If
            ' Reads the first customer row, treating a DBNull trading type as 0. If tblCustomer
            ' has no rows, the exception is caught below and its message is shown.
            TradingTypeID = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID"))
            CustomerType = UcCustomerPanel2.IsExistingCustomer
            ' For an existing customer with trading type 2 or 3, identity rows (1) are rewritten
            ' in the bound table as type 8. ValidateConnection's identity count takes type 8 too,
            ' so it still sees these rows.
            If (CustomerType = True AndAlso (TradingTypeID = 2 Or TradingTypeID = 3)) Then
                arrProofType = dt.Select("ProofTypeID = 1")
                For Each dr As DataRow In arrProofType
                    dr.Item("ProofTypeID") = 8
                Next
                ' The rewritten rows are marked unchanged, so the type change is not reported as a
                ' pending edit of the table.
                dt.AcceptChanges()
            End If
            ' Trading types 0 and 1 get proof types 1, 2 and 10, and types 2 and 3 also get 4 and
            ' 8, whatever the customer status. For any other trading type the filter string is
            ' left as it was, and proofList stays Nothing, so the combo is not rebuilt.
            If (TradingTypeID = 1 Or TradingTypeID = 0) AndAlso Not CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(10)
            ElseIf (TradingTypeID = 1 Or TradingTypeID = 0) AndAlso CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(10)
            ElseIf (TradingTypeID = 2) AndAlso Not CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 4 OR ProofTypeID = 8 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(4)
                proofList.Add(8)
                proofList.Add(10)
            ElseIf (TradingTypeID = 2) AndAlso CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 4 OR ProofTypeID = 8 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(4)
                proofList.Add(8)
                proofList.Add(10)
            ElseIf (TradingTypeID = 3) AndAlso Not CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 4 OR ProofTypeID = 8 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(4)
                proofList.Add(8)
                proofList.Add(10)
            ElseIf (TradingTypeID = 3) AndAlso CustomerType Then
                strProofFilterString = originalString & " µ(ProofTypeID = 1 OR ProofTypeID = 2 OR ProofTypeID = 4 OR ProofTypeID = 8 OR ProofTypeID = 10)µ"
                proofList = New List(Of Integer)
                proofList.Add(0)
                proofList.Add(1)
                proofList.Add(2)
                proofList.Add(4)
                proofList.Add(8)
                proofList.Add(10)
            End If
            ' The markers are taken out only for the DataView expression. strProofFilterString
            ' keeps them so the next call can find and replace the clause.
            dt.DefaultView.RowFilter = strProofFilterString.Replace("µ", "")


            ' The combo list is built from the allowed IDs plus 0, each looked up by ID in
            ' ptArrGlobal. SingleOrDefault gives Nothing for a missing ID and throws if two
            ' entries share an ID, and that exception is caught below.
            If ptArrGlobal IsNot Nothing AndAlso proofList IsNot Nothing Then
                Dim lst As New List(Of ReferenceData)
                For Each pr In proofList
                    Dim obj As Calritro.View.Common.wsReference.ReferenceData = (From pt In ptArrGlobal Where pt.ID = pr).Select(Function(rf) rf).SingleOrDefault
                    lst.Add(obj)
                Next
                If lst.Count > 0 Then
                    Dim dt1 = (From lt In lst Order By lt.Name).ToList
                    ' Clearing the data source first drops the old binding before the re-sorted
                    ' list is attached.
                    cmbProofType.DataSource = Nothing
                    cmbProofType.DataSource = dt1
                    cmbProofType.DisplayMember = "Name"
                    cmbProofType.ValueMember = "ID"
                    If (From pt In lst).ToList.Count > 0 Then
                        ' After rebinding, proof type 10 is chosen as the default selection.
                        cmbProofType.SelectedValue = 10
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    ''ValidateConnection method contains the code for validation connection
    Private Function ValidateConnection() As Boolean
        ' bRetValue stays False unless every check passes. Each failing branch exits with that
        ' default after showing a message and moving to the relevant tab.
        Dim bRetValue As Boolean
        Dim drConnection As DataRow
        Dim Product As Product
        Dim bNetworkAssignsPhoneNumber As Boolean


        Try
            ' The definition row is looked up by iConnectionDefinitionID. If no row matches,
            ' drConnection stays Nothing and validation fails at once.
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drConnection = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            If drConnection Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Function
            End If

            '[==========================Product validation start==========================]
            Dim drComp() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            For Each drConnDefide As DataRow In drComp

                Select Case drConnDefide.Item("MultiplicityID")
                    Case 1
                        ' The Integer count is converted to Boolean here, so any non-zero count of
                        ' this product type fails multiplicity 1.
                        If IsProductInConnection(drConnDefide.Item("ProductTypeID")) Then
                            MsgBox(GetErrorMessageByProductType(drConnDefide.Item("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            SetErrorTabByProductType(drConnDefide.Item("ProductTypeID"))
                            Exit Function
                        End If

                    Case 2
                        ' For tariff options and services the count is the checked items of this
                        ' type only.
                        If IsProductInConnection(drConnDefide.Item("ProductTypeID")) > 1 Then
                            ' A count of 0 or 1 passes. Only the tariff option and service lists
                            ' can yield more than 1, because the single slots return 1.
                            MsgBox(GetErrorMessageByProductType(drConnDefide.Item("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            SetErrorTabByProductType(drConnDefide.Item("ProductTypeID"))
                            Exit Function
                        End If

                    Case 3
                        '3 = 1 to many.: No need to check the existance

                    Case 4
                        ' Multiplicity 4 needs exactly one match, so a count of 0 fails, and so
                        ' does 2 (for example two checked services of the type).
                        If Not IsProductInConnection(drConnDefide.Item("ProductTypeID")) = 1 Then
                            MsgBox(GetErrorMessageByProductType(drConnDefide.Item("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            SetErrorTabByProductType(drConnDefide.Item("ProductTypeID"))
                            Exit Function
                        End If

                    Case 5
                        '5 = 0 to many.: No need to check the existance
                        If IsProductInConnection(drConnDefide.Item("ProductTypeID")) < 1 Then
                        End If

                End Select
            Next

            ' When the definition says the network assigns the phone number, the
            ' phone-number-required check below is skipped.
            bNetworkAssignsPhoneNumber = False
            If dtConnectionDefinition Is Nothing = False Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    ' This is the same row the lookup at the top of the function found. That
                    ' lookup already ensured a row exists, so indexing the first result is within
                    ' range.
                    Dim drConnection1 As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If drConnection1 IsNot Nothing AndAlso drConnection1.Table.Rows.Count > 0 Then
                        If drConnection1("IsNetworkAssignsPhoneNumber") = True Then
                            bNetworkAssignsPhoneNumber = True
                        Else
                            bNetworkAssignsPhoneNumber = False
                        End If
                    End If
                End If
            End If
            ' A number is required only for mobile connections whose network does not assign one.
            If Not bNetworkAssignsPhoneNumber Then
                If Not bNonMobileConnection Then
                    If txtPhoneNo.Text.Trim = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtPhoneNo.Focus()
                        Exit Function
                    End If
                End If
            End If

            If Not bNonMobileConnection Then
                Product = CType(cmbTariffSearch.Tag, Product)
                ' A tariff of product type 3 requires the re-entry box to be filled in.
                If Product.pProductTypeID = 3 AndAlso txtRePhoneNo.Text.Trim = "" Then
                    MsgBox("Please re-enter phone number.", MsgBoxStyle.Exclamation, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtRePhoneNo.Focus()
                    Exit Function
                End If
                ' The two boxes are compared untrimmed and, under Option Compare Text, without
                ' regard to case. Two empty boxes pass.
                If txtPhoneNo.Text <> txtRePhoneNo.Text Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch"), MsgBoxStyle.Exclamation, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtRePhoneNo.Focus()
                    Exit Function
                End If
            End If

            '[==========================Customer validation start==========================]
            If drConnection("bCustomerMandatory") AndAlso iCustomerID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                tcConectionWizard.SelectedTab = tpgCustomer
                UcCustomerPanel2.btnCustomerSearch.Focus()
                UcCustomerSearch1.btnOK.Focus()
                Exit Function
            End If

            '[==========================Proof validation start==========================]
            If cSession.CompanyData.Tables(0).Rows(0)("bConnectionProofMandatory") Then
                If dgvProof.DataSource Is Nothing = False Then
                    Dim dtProof As DataTable = CType(dgvProof.DataSource, DataView).Table
                    Dim strIdentityValue As String
                    Dim strBillingValue As String

                    ' Only the names of proof types 1 and 2 are kept, for the count messages. If
                    ' an ID is absent, its name stays Nothing and adds nothing to the text.
                    For Each obj As wsReference.ReferenceData In ptArrGlobal
                        If obj.ID = 1 Then
                            strIdentityValue = obj.Name
                        End If
                        If obj.ID = 2 Then
                            strBillingValue = obj.Name
                        End If
                    Next obj

                    If CInt(drConnection("IdentityProof")) > 0 Then
                        ' Counts only ticked rows of the identity type, or of type 8 that FilterProof
                        ' gives an existing business customer's identity rows.
                        Dim drProof() As DataRow = dtProof.Select("Select = 1 AND (ProofTypeID = 1 OR ProofTypeID = 8)")
                        ' With IdentityProof 2 and one ticked row, the user is asked whether to
                        ' override. Yes then needs the override right for the logged-in employee.
                        ' No, or a refused right, fails on the proofs tab.
                        If drProof.Length < CInt(drConnection("IdentityProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(drConnection("IdentityProof")).ToString & " " & strIdentityValue) & Chr(13) & GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(MODULEID.CONNECTION, USERTASKRIGHT.OVERRIDE, cSession.LogedInEmployeeID, True) Then
                                    tcConectionWizard.SelectedTab = tpgProofs
                                    Exit Function
                                End If
                            Else
                                tcConectionWizard.SelectedTab = tpgProofs
                                Exit Function
                            End If
                        End If
                    End If

                    If CInt(drConnection("BillingProof")) > 0 Then
                        ' Only ticked rows of type 2 count toward billing proof. A shortfall is
                        ' handled the same way as for identity proof.
                        Dim drProof() As DataRow = dtProof.Select("Select = 1 AND ProofTypeID = 2")
                        If drProof.Length < CInt(drConnection("BillingProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CInt(drConnection("BillingProof")).ToString & " " & strBillingValue) & Chr(13) & GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(MODULEID.CONNECTION, USERTASKRIGHT.OVERRIDE, cSession.LogedInEmployeeID, True) Then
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
            ' This is the only assignment of True, reached after every check has passed. An
            ' exception shows its message and returns False.
            bRetValue = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
        Return bRetValue
    End Function

    ''' <summary>
    ''' Returns how many selected products have the given type. The tariff, phone and SIM slots are
    ''' checked first and each returns 1 on a match. Checked tariff options come next, then checked
    ''' services, then the insurance combo when its value is not 0. With no match the function ends
    ''' without a Return, so it yields 0, and after a caught exception it also yields 0.
    ''' </summary>
    Private Function IsProductInConnection(ByVal iProductTypeID As Integer) As Integer
        Try
            Dim Product As Product
            Product = CType(cmbTariffSearch.Tag, Product)
            If Product.pProductTypeID = iProductTypeID Then Return 1
            Product = CType(cmbPhoneSearch.Tag, Product)
            If Product.pProductTypeID = iProductTypeID Then Return 1
            Product = CType(txtSelectedSIM.Tag, Product)
            If Product.pProductTypeID = iProductTypeID Then Return 1
            Dim iMatchCount As Integer = 0
            For Each iIndex As Integer In chkTariffOptions.CheckedIndices()
                Product = CType(CType(chkTariffOptions.Items(iIndex), cListItems).ItemData, Product)
                If Product.pProductTypeID = iProductTypeID Then iMatchCount += 1
            Next iIndex
            ' Returning here means a type found among the tariff options is never counted again in
            ' the services.
            If iMatchCount > 0 Then Return iMatchCount
            ' iMatchCount is still 0 here, because any tariff option match has already returned.
            For Each iIndex As Integer In chkServices.CheckedIndices()
                Product = CType(CType(chkServices.Items(iIndex), cListItems).ItemData, Product)
                If Product.pProductTypeID = iProductTypeID Then iMatchCount += 1
            Next iIndex
            If iMatchCount > 0 Then Return iMatchCount
            If cmbInsurance.SelectedValue <> 0 Then
                Dim iIndex As Integer = cmbInsurance.SelectedIndex
                Product = CType(CType(cmbInsurance.Items(iIndex), cListItems).ItemData, Product)
                If Product.pProductTypeID = iProductTypeID Then Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Supplies the product-specific start of the multiplicity messages. Type 3 and any type not
    ''' listed return Nothing, so the message shows only the multiplicity text.
    ''' </summary>
    Private Function GetErrorMessageByProductType(ByVal iProductTypeID As Integer) As String
        Select Case iProductTypeID
            Case 1 : Return GetResourceString("frmSaleConnectionWizard_HandsetValidate")
            Case 2 : Return GetResourceString("frmSaleConnectionWizard_TariffValidate")
            Case 3
            Case 4 : Return GetResourceString("frmSaleConnectionWizard_TariffOptionValidate")
            Case 5 : Return GetResourceString("frmSaleConnectionWizard_SimCardValidate")
            Case 6 : Return GetResourceString("frmSaleConnectionWizard_ServiceValidate")
            Case 11 : Return GetResourceString("frmSaleConnectionWizard_InsuranceValidate")
        End Select
    End Function

    ''' <summary>
    ''' Moves to the tab where the given product type is chosen. Types not listed leave the current
    ''' tab as it is.
    ''' </summary>
    Private Sub SetErrorTabByProductType(ByVal iProductTypeID As Integer)
        Select Case iProductTypeID
            Case 1 : tcConectionWizard.SelectedTab = tpgProduct
            Case 2 : tcConectionWizard.SelectedTab = tpgProduct
            Case 4 : tcConectionWizard.SelectedTab = tpgBoltons
            Case 5 : tcConectionWizard.SelectedTab = tpgProduct
            Case 6 : tcConectionWizard.SelectedTab = tpgBoltons
            Case 11 : tcConectionWizard.SelectedTab = tpgProduct
        End Select
    End Sub

    ''Validate3SaleBeforeFinish method contains the code for validation 3 sale before finish
    Private Function Validate3SaleBeforeFinish() As Boolean
        Try
            ' The manual flag is only set here, never cleared, so an earlier manual choice stays
            ' in effect.
            If Not chkRegisterConAuto.Checked Then
                mbooIsManualCreditCheck = True
            End If
            ' A failed port-intention check stops the finish before any credit or registration
            ' step.
            If Not ValidateAddintentionToPort() Then
                Return False
            End If
            If Not mbooIsManualCreditCheck Then
                ' While a manual response from the network is awaited, finishing is blocked and
                ' the user is sent back to the credit check tab.
                If mboolWaitResponse Then
                    MsgBox("Credit check requires contacting the network manually." & Chr(13) & Chr(10) & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgCreditCheck
                    Return False
                ElseIf IsRegisterwith3Network(NetworkType.HC3) Then
                    If mboolCreditCheckSucsess = False Then
                        MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False
                    End If
                    Return True
                ElseIf mboolPrePayRegisterSucess = False Then
                    If IsRegisterwith3Network(NetworkType.STSPP) Then
                        Dim IsCustomertab As Boolean = UcCustomerPanel2.ValidatePrePayCustomer()
                        If IsCustomertab Then
                            ' The flags are set before the thread starts so the progress window
                            ' reads them. The abort flag is set once registration ends.
                            gbAbortPregressThread = False
                            gbShowTPointLog = True
                            gsProgressMessage = "Registering with the network..."
                            Dim tr As Thread = New Thread(AddressOf ShowProgressWindow)
                            tr.Start()
                            Dim bRegistered As Boolean
                            Try
                                ' The Finally raises the abort flag even if RegisterWith3 throws,
                                ' and that exception then reaches the outer Catch.
                                bRegistered = RegisterWith3(iNetworkID, True)
                            Finally
                                gbAbortPregressThread = True
                            End Try
                            If bRegistered = False Then
                                Return False
                            Else
                                gbAbortPregressThread = True
                                Return True
                            End If
                        Else
                            Return False
                        End If
                    End If
                Else
                    ' Once prepay registration has succeeded, only a pending handset change can
                    ' block finishing.
                    If mboolHandsetChange Then
                        If HandsetChangeprocess(True) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            Else
                If IsRegisterwith3Network(NetworkType.HC3) Then
                    ' On the manual path, HC3 needs a credit status above 0 in place of a
                    ' successful automatic check. When one is set, the customer details are loaded
                    ' before returning True.
                    If Not (cmbCreditStatus.SelectedValue > 0) Then
                        MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False
                    Else
                        UcCustomerPanel2.GetCustomerdetails()
                        Return True
                    End If
                ElseIf mboolHandsetChange Then
                    If HandsetChangeprocess(True) Then
                        Return True
                    Else
                        MsgBox("Unable to change handset", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                Else
                    Return True
                End If
            End If
            ' Reached by the auto-register branches that do not return, such as prepay on a
            ' non-STSPP network or a registered prepay sale with no handset change.
            Return True
        Catch ex As Exception
            ' Any exception blocks finishing, and its message is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

End Class
