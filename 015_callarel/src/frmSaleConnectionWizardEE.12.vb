' Option Compare Text makes every string comparison in this file ignore case, so response codes
' such as "AcceptResponse" match in any casing. The Common helpers read supplier, price,
' commission and cash-back figures from the web service and hand them back through ByRef
' arguments. The credit-check routines call the integration service and then set the wizard's
' credit controls and flags from the first response code. The port routines decide whether a
' connection on network ID 3 qualifies for registration, and they validate the existing-network,
' tariff and estimated activation date inputs before the wizard moves on.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Credit CHecking"

#End Region

#Region "Common"
    ''' <summary>
    ''' Returns the chosen supplier ID and fills the commission outputs. No rows gives 0. Exactly
    ''' one row is taken without a dialog. Several rows with a supplier already given gives 0.
    ''' Several rows with no supplier open a selection dialog. An exception caught inside shows a
    ''' message and returns the Integer default 0.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = Nothing, Optional ByRef dNonSaleStaffCommission As Decimal = Nothing) As Integer
        ' The service call and table lookup sit outside the Try, so an exception thrown by the
        ' service reaches the caller instead of the message box.
        Dim oProductCommissionProviders As DataSet = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim tblProductCommissionProviders As DataTable = oProductCommissionProviders.Tables("tblProductCommission")

        Try
            If tblProductCommissionProviders Is Nothing = True OrElse tblProductCommissionProviders.Rows.Count = 0 Then
                Return 0
            End If

            ' A single provider row wins even when iSupplierID is nonzero, and its own SupplierID
            ' is returned.
            If tblProductCommissionProviders.Rows.Count = 1 Then
                Dim rowDealerList As DataRow = tblProductCommissionProviders.Rows(0)
                ' Country commission takes precedence over category commission, and 0 is used when
                ' both are null. For example, Country null and Category 2.5 gives 2.5.
                dCommission = IIf(IsDBNull(rowDealerList("CountryCommission")), IIf(IsDBNull(rowDealerList("CategoryCommission")), 0, rowDealerList("CategoryCommission")), rowDealerList("CountryCommission"))
                ' The non-sale-staff figure follows whichever commission column was chosen above,
                ' not its own nulls. Appending "" and passing the result through Val turns a null
                ' or blank cell into 0.
                dNonSaleStaffCommission = IIf(IsDBNull(rowDealerList("CountryCommission")), IIf(IsDBNull(rowDealerList("CategoryCommission")), 0, Val(rowDealerList("CategoryNonSaleStaffCommission") & "")), Val(rowDealerList("CountryNonSaleStaffCommission") & ""))
                Return tblProductCommissionProviders.Rows(0)("SupplierID")
            ElseIf iSupplierID <> 0 Then
                Return 0
            End If

            ' Any nonzero iSupplierID has already returned by this point, so only the dialog path
            ' remains.
            If iSupplierID = 0 Then

                Dim frm As frmSaleHandsetTariffServiceProviders = New frmSaleHandsetTariffServiceProviders(tblProductCommissionProviders)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Re-finds the row for the supplier picked in the dialog so its commissions
                    ' can be read the same way as in the single-row case.
                    Dim row As DataRow = tblProductCommissionProviders.Select("SupplierID=" & frm.SupplierID)(0)
                    dCommission = IIf(IsDBNull(row("CountryCommission")), IIf(IsDBNull(row("CategoryCommission")), 0, row("CategoryCommission")), row("CountryCommission"))
                    dNonSaleStaffCommission = IIf(IsDBNull(row("CountryCommission")), IIf(IsDBNull(row("CategoryCommission")), 0, Val(row("CategoryNonSaleStaffCommission") & "")), Val(row("CountryNonSaleStaffCommission") & ""))
                    Return frm.SupplierID
                Else
                    Return 0
                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.ApplicationName)
        End Try
    End Function
    ''' <summary>
    ''' Results travel only through the ByRef arguments. When the service table has no rows, every
    ''' output keeps the value the caller passed in.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = Nothing, Optional ByRef dCommission As Decimal = Nothing, Optional ByRef dCashBack As Decimal = Nothing, Optional ByRef dNonSaleStaffCommission As Decimal = Nothing,
Optional ByRef dCommissionForGP As Decimal = Nothing, Optional ByRef dNonSaleStaffCommissionForGP As Decimal = Nothing, Optional ByRef iCustomerHandsetSubsidyRuleID As Integer = Nothing, Optional ByRef dSubsidyMargin As Decimal = Nothing)
        Try
            ' The connection duration held in miConnectionDurationForGP is sent with the country,
            ' site and dealer, and the service uses it for the GP-related columns.
            Dim oProductPriceCashBack As DataSet = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, Me.miConnectionDurationForGP, cSession.DealerCode)
            Dim tblProductPriceCashBack As DataTable = oProductPriceCashBack.Tables("tblProductPriceCommissionCashBack")
            If tblProductPriceCashBack.Rows.Count > 0 Then
                Dim row As DataRow = tblProductPriceCashBack.Rows(0)
                ' RetailPrice is assigned with no null check, unlike the other columns, so a
                ' DBNull there raises an exception that the Catch reports.
                dPrice = row("RetailPrice")
                dCommission = IIf(IsDBNull(row("CountryCommission")), IIf(IsDBNull(row("CategoryCommission")), 0, row("CategoryCommission")), row("CountryCommission"))
                dCashBack = IIf(IsDBNull(row("CashBack")), 0, row("CashBack"))
                ' The branch is still chosen by whether CountryCommission is null, but it reads
                ' the Total non-sale-staff columns. Each of those defaults to 0 on its own when
                ' null.
                dNonSaleStaffCommission = IIf(IsDBNull(row("CountryCommission")), IIf(IsDBNull(row("CategoryTotalNonSaleStaffCommission")), 0, row("CategoryTotalNonSaleStaffCommission")), IIf(IsDBNull(row("CountryTotalNonSaleStaffCommission")), 0, row("CountryTotalNonSaleStaffCommission")))
                dCommissionForGP = IIf(IsDBNull(row("CommissionForGP")), 0, row("CommissionForGP"))
                dNonSaleStaffCommissionForGP = IIf(IsDBNull(row("NonSaleStaffCommissionForGP")), 0, row("NonSaleStaffCommissionForGP"))
                iCustomerHandsetSubsidyRuleID = IIf(IsDBNull(row("CustomerHandsetSubsidyRuleID")), 0, row("CustomerHandsetSubsidyRuleID"))
                dSubsidyMargin = IIf(IsDBNull(row("SubsidyMargin")), 0, row("SubsidyMargin"))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.ApplicationName)
            Return False
        End Try
    End Function

#End Region

#Region "CreditCheck"

    ''' <summary>
    ''' Returns True for any of the five recognised response codes, including a decline, because the
    ''' screen has been updated. Any other first element, or an exception, returns False and clears
    ''' mstrNetworkSaleID, so the next check starts without a sale reference.
    ''' </summary>
    Private Function CreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim ws As New callarel.wsi.wsIntegration
            ' The server path is upper-cased first, so the case-sensitive Replace can find
            ' "WSMAIN" and swap in the integration service name.
            ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim result() As String = ws.CreditStatusCheck(intNetworkID, mstrNetworkSaleID, Me.mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            If result(0) = "AcceptResponse" Or result(0) = "DepositResponse" Or result(0) = "ReferResponse" Or result(0) = "DeclineResponse" Or result(0) = "ErrorResponse" Then
                SetCreditCheckScreenArcodingtoresults(result)
                WriteToLog("Credit Status Check Sucsess,SaleID :" & mstrNetworkSaleID & " " & result(0).ToString)
                Return True
            Else
                Call mCommon.MsgBox(result, MsgBoxStyle.Information, cSession.ApplicationName)
                ' The failure log reads result(1), so a non-recognised reply is expected to carry
                ' at least two elements. A shorter array throws and is handled by the Catch below.
                WriteToLog("Credit Status Check fails,SaleID :" & mstrNetworkSaleID & " " & result(0).ToString & " " & result(1).ToString)
                mstrNetworkSaleID = ""
                Return False
            End If

        Catch ex As Exception
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first element selects the outcome. The combo indices are Accept 1, Refer 2, Deposit 3,
    ''' Decline 4 and Error 5. The controls are enabled first and then disabled in each recognised
    ''' branch.
    ''' </summary>
    Private Sub SetCreditCheckScreenArcodingtoresults(ByVal result() As String)
        EnableDisableCreditControls(True)
        ' Accept and Deposit both mark the check as succeeded, stop waiting, disable the Credit
        ' Check button and lock the agreement reference to the network sale ID.
        If result(0) = "AcceptResponse" Then
            Me.cmbCreditStatus.Enabled = False
            Me.cmbCreditStatus.SelectedIndex = 1
            Me.lblDeposit.Text = "0"
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            Me.btnCreditCheck.Enabled = False
            Me.txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
        ElseIf result(0) = "DepositResponse" Then
            Me.cmbCreditStatus.Enabled = False
            Me.cmbCreditStatus.SelectedIndex = 3
            ' For a deposit, the third element of the reply carries the deposit amount shown on
            ' screen.
            Me.lblDeposit.Text = result(2).ToString
            mboolWaitResponse = False
            mboolCreditCheckSucsess = True
            EnableDisableCreditControls(False)
            Me.btnCreditCheck.Enabled = False
            Me.txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
        ElseIf result(0) = "ReferResponse" Then
            gbAbortPregressThread = True
            Me.cmbCreditStatus.Enabled = False
            Me.cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            Me.txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            Call mCommon.MsgBox("Credit check requires contacting the network manually." & vbCrLf & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, cSession.ApplicationName)

        ElseIf result(0) = "DeclineResponse" Then
            Me.cmbCreditStatus.Enabled = False
            Me.cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            mstrNetworkSaleID = ""
            gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
            Call mCommon.MsgBox("Credit check for this connection has declined by the network.", MsgBoxStyle.Information, cSession.ApplicationName)

        ElseIf result(0) = "ErrorResponse" Then
            gbAbortPregressThread = True
            Me.cmbCreditStatus.Enabled = False
            Me.cmbCreditStatus.SelectedIndex = 5
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            Call mCommon.MsgBox("Credit check requires contacting the network manually." & vbCrLf & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, cSession.ApplicationName)
        End If
    End Sub

    Private Sub WriteToLog(ByVal MessageText As String)
    End Sub
#End Region

#Region "AddIntentionToPort"
    ''' <summary>
    ''' True only when the network ID is 3, the connection definition's bPrePay equals the argument,
    ''' and all three service tables return non-empty IDs. If no connection definition row matches,
    ''' indexing the Select result throws and the Catch returns False.
    ''' </summary>
    Private Function IsRegisterwith3Network(ByVal bprePay As Integer) As Boolean
        Try
            If Me.iNetworkID = 3 Then
                Dim Rowtarif As DataRow
                Rowtarif = dtConnectionDefinition.Select("ConnectionDefinitionID=" & Me.iConnectionDefinitionID)(0)
                If Rowtarif("bPrePay") = bprePay Then

                    ' The ID lookup is built from the Product objects stored in the Tag properties
                    ' of the tariff and phone search combos.
                    Dim d3idst As DataSet = oWS.Get3IDs(CType(Me.cmbTariffSearch.Tag, Product).pProductID, CType(Me.cmbTariffSearch.Tag, Product).pProductID, CType(Me.cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)

                    ' The plain And evaluates all three tables. A missing table throws here rather
                    ' than short-circuiting, and the Catch turns that into False.
                    If d3idst.Tables("tblPropositionID").Rows.Count > 0 And d3idst.Tables("tbltarifID").Rows.Count > 0 And d3idst.Tables("tblHandsetID").Rows.Count > 0 Then
                        Dim rowPropID, rowTarifID, rowHandID As DataRow
                        rowPropID = d3idst.Tables("tblPropositionID").Rows(0)
                        rowTarifID = d3idst.Tables("tbltarifID").Rows(0)
                        rowHandID = d3idst.Tables("tblHandsetID").Rows(0)

                        If rowPropID("PropositionID") <> "" And rowTarifID("threeId") <> "" And rowHandID("threeId") <> "" Then
                            ' register connection with 3
                            Return True
                        ElseIf (rowPropID("PropositionID") <> "" And rowTarifID("threeId") = "") Or rowHandID("threeId") = "" Then
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False after showing a message and moving focus to the Product tab when a port detail
    ''' is invalid. Otherwise it returns True, including when no port number is entered.
    ''' </summary>
    Private Function ValidateAddintentionToPort() As Boolean
        Dim strAIPErrorMessage, strErrorMessageTariff, strErrorMessageNetwork As String
        If Me.iNetworkID = 3 Then
            ' The network ID 3 checks apply only when auto-registration is enabled, an existing
            ' port number is typed, and the credit check is not manual.
            If Me.iNetworkID = 3 And Me.chkRegisterConAuto.Enabled = True And Me.txtExistingPortPhoneNo.Text <> "" And Me.mbooIsManualCreditCheck = False Then
                If Me.cmdOtherNetworks.SelectedValue = 0 Or Me.cmbTariffType.SelectedValue = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "") Then

                    ' When both the existing network and the tariff type are missing, one combined
                    ' message is built. Otherwise only the single missing item is reported.
                    If Me.cmdOtherNetworks.SelectedValue = 0 And Me.cmbTariffType.SelectedValue = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "") Then
                        strAIPErrorMessage = "Please enter following details: " & vbCrLf & vbCrLf & "Existing network" & vbCrLf & "Existing tariff type"
                    ElseIf Me.cmbTariffType.SelectedValue = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "") Then
                        strErrorMessageTariff = "Please select existing tariff type."
                    ElseIf Me.cmdOtherNetworks.SelectedValue = 0 Then
                        strErrorMessageNetwork = "Please select existing network."
                    End If

                    ' Unassigned message strings compare equal to "" in Visual Basic, so only the
                    ' message that was actually built gets shown.
                    If strAIPErrorMessage <> "" Then
                        MessageBox.Show(strAIPErrorMessage, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                        Me.cmdOtherNetworks.Focus()
                    ElseIf strErrorMessageNetwork <> "" Then
                        MessageBox.Show(strErrorMessageNetwork, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                        Me.cmdOtherNetworks.Focus()
                    ElseIf strErrorMessageTariff <> "" Then
                        MessageBox.Show(strErrorMessageTariff, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                        Me.cmbTariffType.Focus()
                    End If
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            ' For the other networks, the date checks run only for process IDs 11, 13 or
            ' EE_EBUSINESS_PROCESS_ID, and only when both the port number and the PAC are filled
            ' in.
            If (Me.intTariffEbusinessProcessID = 11 OrElse Me.intTariffEbusinessProcessID = 13 OrElse Me.intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) And Me.txtExistingPortPhoneNo.Text.Trim <> "" And Me.txtPACNumber.Text.Trim <> "" Then
                Dim bolIsErrorExist As Boolean = False
                If Me.intTariffEbusinessProcessID = 13 Then 'For Asda
                    ' For process 13, the date is checked only when its checkbox is ticked, and it
                    ' must be later than today.
                    If Me.dtpEstimatedActivationDate.Checked = True Then 'Added for EE implementation
                        ' Date strips the time of day, so picking today's date fails whatever the
                        ' clock shows. For example, today the 10th is rejected and the 11th
                        ' passes.
                        If DateTime.Parse(Me.dtpEstimatedActivationDate.Value.ToString).Date <= DateTime.Now.Date Then
                            bolIsErrorExist = True
                            strAIPErrorMessage = strAIPErrorMessage & "Invalid port estimated activation date" & vbCrLf
                        End If
                    End If
                ElseIf Me.intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then 'EE
                    If Me.dtpEstimatedActivationDate.Checked = True Then 'Added for EE implementation

                        If DateTime.Parse(Me.dtpEstimatedActivationDate.Value.ToString).Date <= DateTime.Now.Date Then
                            bolIsErrorExist = True
                            strAIPErrorMessage = strAIPErrorMessage & "'Estimated Activation Date' is incorrect. You must select at least one working day (excluding weekends and bank holidays) after Activation." & vbCrLf
                        Else
                            ' After passing the later-than-today test, the date must also be no
                            ' earlier than the date AddBusinessDays gives for one day from now. A
                            ' date after today but before that result is still rejected.
                            Dim EEEstimatedActivationDate As Date = AddBusinessDays(Date.Now, 1)
                            Dim ConnectionAEstimatedActivationDate As Date = DateTime.Parse(dtpEstimatedActivationDate.Value.ToString).Date
                            If ConnectionAEstimatedActivationDate.Date < EEEstimatedActivationDate.Date Then
                                bolIsErrorExist = True
                                strAIPErrorMessage = strAIPErrorMessage & "'Estimated Activation Date' is incorrect. You must select at least one working day (excluding weekends and bank holidays) after Activation." & vbCrLf
                            End If
                        End If
                    End If

                Else
                    ' Process 11 checks the date whether or not its checkbox is ticked.
                    If DateTime.Parse(Me.dtpEstimatedActivationDate.Value.ToString).Date <= DateTime.Now.Date Then
                        bolIsErrorExist = True
                        strAIPErrorMessage = strAIPErrorMessage & "Invalid port estimated activation date" & vbCrLf
                    End If
                End If

                ' The accumulated message is shown only when one of the checks above raised the
                ' error flag.
                If bolIsErrorExist = False Then
                    strAIPErrorMessage = ""
                End If

                If strAIPErrorMessage <> "" Then
                    MessageBox.Show(strAIPErrorMessage, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                    Me.txtExistingPortPhoneNo.Focus()
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If
    End Function

#End Region


End Class
