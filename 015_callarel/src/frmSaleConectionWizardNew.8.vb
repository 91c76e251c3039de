' Supports a sale connection wizard form. It looks up supplier commissions and product price,
' commission and cash-back figures from the web service into ByRef outputs. It runs a network
' credit status check and sets the credit controls from the reply, decides whether a network-3
' connection can be registered, and validates port-in details on the product tab. The credit check
' code shares state through mstrNetworkSaleID, mboolCreditCheckSucsess, mboolWaitResponse and
' gbAbortPregressThread. Option Compare Text makes the = and <> string tests below, such as the
' status names, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region " Windows Form Designer generated code "

    Friend WithEvents dtpEstimatedActivationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPACNumber As System.Windows.Forms.TextBox

    ' state variables

    'common netwrok values

    Private mboolWaitResponse As Boolean
    ''' <summary>
    ''' Read only by ValidateAddintentionToPort: while True, the network-3 port-in details are not
    ''' checked.
    ''' </summary>
    Private mbooIsManualCreditCheck As Boolean

#End Region

    ''' <summary>
    ''' Returns the chosen supplier ID, or 0 when there are no rows, the dialog is cancelled, or an
    ''' error occurs. With exactly one row, that row is used whatever iSupplierID is. With several
    ''' rows, a non-zero iSupplierID returns 0 and leaves the commission outputs unchanged, and 0
    ''' opens the selection dialog.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0) As Integer

        ' These calls run outside the Try, so a web-service failure or a missing dataset reaches
        ' the caller instead of the message box.
        Dim dSet As DataSet = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim dTbl As DataTable = dSet.Tables("tblProductCommission")

        Try

            '// If the loading product has no suppliers return
            If dTbl Is Nothing OrElse dTbl.Rows.Count = 0 Then Return 0

            '// If the loading product has only one suppliers set suppliers and commissions and return
            If dTbl.Rows.Count = 1 Then
                Dim drv As DataRow = dTbl.Rows(0)

                ' Country commission wins over category commission, and 0 is used when both are
                ' null. For example, Country null and Category 5 gives 5.
                dCommission = IIf(IsDBNull(drv.Item("CountryCommission")), IIf(IsDBNull(drv.Item("CategoryCommission")), 0, drv.Item("CategoryCommission")), drv.Item("CountryCommission"))
                ' The non-sale-staff value follows whichever main commission column was non-null,
                ' not its own nullness. Appending "" and passing the result through Val gives 0
                ' for an empty value.
                dNonSaleStaffCommission = IIf(IsDBNull(drv.Item("CountryCommission")), IIf(IsDBNull(drv.Item("CategoryCommission")), 0, Val(drv.Item("CategoryNonSaleStaffCommission") & "")), Val(drv.Item("CountryNonSaleStaffCommission") & ""))

                ' The SupplierID column value is converted implicitly to the Integer return type.
                Return dTbl.Rows(0).Item("SupplierID")
            End If

            '// If no supplier has selected show supplier selection screen
            If Not iSupplierID = 0 Then
                Return 0
            End If

            If iSupplierID = 0 Then
                Dim dlgSelectSupplier As New frmSaleHandsetTariffServiceProviders(dTbl)
                dlgSelectSupplier.SalestarOwner = Me
                dlgSelectSupplier.StartPosition = FormStartPosition.CenterParent

                If dlgSelectSupplier.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Finds the row for the supplier picked in the dialog. If no row matches,
                    ' indexing (0) throws, and the Catch shows the error and returns 0.
                    Dim drSupplierCommission As DataRow = dTbl.Select("SupplierID=" & dlgSelectSupplier.SupplierID)(0)

                    dCommission = IIf(IsDBNull(drSupplierCommission.Item("CountryCommission")), IIf(IsDBNull(drSupplierCommission.Item("CategoryCommission")), 0, drSupplierCommission.Item("CategoryCommission")), drSupplierCommission.Item("CountryCommission"))
                    dNonSaleStaffCommission = IIf(IsDBNull(drSupplierCommission.Item("CountryCommission")), IIf(IsDBNull(drSupplierCommission.Item("CategoryCommission")), 0, Val(drSupplierCommission.Item("CategoryNonSaleStaffCommission") & "")), Val(drSupplierCommission.Item("CountryNonSaleStaffCommission") & ""))
                    Return dlgSelectSupplier.SupplierID
                Else
                    Return 0
                End If

            End If

        Catch ex As Exception
            ' After the message, the function ends without a Return, so it yields the Integer
            ' default of 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Fills the ByRef outputs from the first returned row only. When no rows come back, every
    ''' output keeps the value the caller passed in. Null columns become 0, except RetailPrice,
    ''' which is assigned without a null test.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0, Optional ByRef dCommissionForGP As Decimal = 0, Optional ByRef dNonSaleStaffCommissionForGP As Decimal = 0, Optional ByRef iCustomerHandsetSubsidyRuleID As Integer = 0, Optional ByRef dSubsidyMargin As Decimal = 0)

        Try
            Dim dSet As DataSet = Common.oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, miConnectionDurationForGP, cSession.DealerCode)
            Dim dTbl As DataTable = dSet.Tables("tblProductPriceCommissionCashBack")

            If dTbl.Rows.Count > 0 Then
                Dim drv As DataRow = dTbl.Rows(0)

                dPrice = drv.Item("RetailPrice")
                dCommission = IIf(IsDBNull(drv.Item("CountryCommission")), IIf(IsDBNull(drv.Item("CategoryCommission")), 0, drv.Item("CategoryCommission")), drv.Item("CountryCommission"))
                dCashBack = IIf(IsDBNull(drv.Item("CashBack")), 0, drv.Item("CashBack"))

                ' Unlike ShowProductSupplierScreen, this uses the Total non-sale-staff columns and
                ' falls back on their own nullness, country first, then category, then 0.
                dNonSaleStaffCommission = IIf(IsDBNull(drv.Item("CountryTotalNonSaleStaffCommission")), IIf(IsDBNull(drv.Item("CategoryTotalNonSaleStaffCommission")), 0, drv.Item("CategoryTotalNonSaleStaffCommission")), drv.Item("CountryTotalNonSaleStaffCommission"))
                dCommissionForGP = IIf(IsDBNull(drv.Item("CommissionForGP")), 0, drv.Item("CommissionForGP"))
                dNonSaleStaffCommissionForGP = IIf(IsDBNull(drv.Item("NonSaleStaffCommissionForGP")), 0, drv.Item("NonSaleStaffCommissionForGP"))
                iCustomerHandsetSubsidyRuleID = IIf(IsDBNull(drv.Item("CustomerHandsetSubsidyRuleID")), 0, drv.Item("CustomerHandsetSubsidyRuleID"))
                dSubsidyMargin = IIf(IsDBNull(drv.Item("SubsidyMargin")), 0, drv.Item("SubsidyMargin"))
            End If
        Catch ex As Exception
            ' The function has no declared type, so it returns Object. Only this path returns
            ' False; the success path returns Nothing. ByRef outputs set before the exception keep
            ' their new values. The error is shown.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True only when the integration service answers with one of the five statuses that
    ''' SetCreditCheckScreenArcodingtoresults handles. Any other answer or an exception clears
    ''' mstrNetworkSaleID, so the next check starts without a sale ID.
    ''' </summary>
    Private Function CreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim CreditResult As String()
            Dim oWSNetWorkIntegration As New wsi.wsIntegration
            ' Uppercasing first makes the ordinal, case-sensitive String.Replace find "WSMAIN"
            ' whatever its original case. For example, a path ending "/wsMain.asmx" becomes
            ' "/wsIntegration.ASMX".
            oWSNetWorkIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            CreditResult = oWSNetWorkIntegration.CreditStatusCheck(intNetworkID, mstrNetworkSaleID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            If CreditResult(0) = "AcceptResponse" Or CreditResult(0) = "DepositResponse" Or CreditResult(0) = "ReferResponse" Or CreditResult(0) = "DeclineResponse" Or CreditResult(0) = "ErrorResponse" Then
                ' The screen update runs before any clearing of mstrNetworkSaleID, because it
                ' copies that ID into the reference text boxes.
                SetCreditCheckScreenArcodingtoresults(CreditResult)

                WriteToLog("Credit Status Check Sucsess,SaleID :" & mstrNetworkSaleID & " " & CreditResult(0).ToString)
                Return True
            Else

                mCommon.MsgBox(CreditResult, MsgBoxStyle.Information, "salestar connect")
                ' On this path the log reads element 1 as well, so a reply with fewer than two
                ' elements throws and falls to the Catch.
                WriteToLog("Credit Status Check fails,SaleID :" & mstrNetworkSaleID & " " & CreditResult(0).ToString & " " & CreditResult(1).ToString)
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
    ''' result(0) is the status, and the remaining positions depend on it. Accept carries max
    ''' handsets, credit limit, reason and roaming flag in 1 to 4. Deposit carries the deposit
    ''' amount and reference in 1 and 2. Combo indexes are Accept 1, Refer 2, Deposit 3, Decline 4
    ''' and Error 5. The controls are enabled first, so an unrecognised status leaves them enabled.
    ''' </summary>
    Private Sub SetCreditCheckScreenArcodingtoresults(ByVal result() As String)
        'result status will be result[0]

        EnableDisableCreditControls(True)

        If result(0) = "AcceptResponse" Then

            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 1
            txtCreditLimt.Text = result(2).ToString
            txtMaxhandset.Text = result(1).ToString
            txtreason.Text = result(3).ToString
            ' result(4) is converted implicitly to Boolean, so it must be text such as "True" or
            ' "False" or the call throws.
            chkRomingAuth.Checked = result(4)
            txtDepAmt.Text = "0"
            DepRef.Text = ""

            mboolCreditCheckSucsess = True
            mboolWaitResponse = False

            EnableDisableCreditControls(False)
            ' Accept and Deposit lock the Credit Check button because the check is finished, while
            ' Refer and Error leave it usable for a second try.
            btnCreditCheck.Enabled = False


            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly() = True

        ElseIf result(0) = "DepositResponse" Then

            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            txtDepAmt.Text = result(1).ToString
            DepRef.Text = result(2).ToString
            chkRomingAuth.Checked = False

            txtMaxhandset.Text = ""
            txtCreditLimt.Text = ""
            txtreason.Text = ""


            mboolWaitResponse = False
            mboolCreditCheckSucsess = True

            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False


            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly() = True

        ElseIf result(0) = "ReferResponse" Then

            ' Refer and Error set mboolWaitResponse to True and keep mstrNetworkSaleID, so
            ' clicking Credit Check again rechecks the same sale.
            gbAbortPregressThread = True

            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2

            mboolWaitResponse = True
            EnableDisableCreditControls(False)

            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly() = True

            gbAbortPregressThread = True
            mCommon.MsgBox("Credit check requires contacting the network manually." & vbNewLine & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")


        ElseIf result(0) = "DeclineResponse" Then

            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4

            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            ' Decline is the only status here that clears the sale ID and marks the check
            ' unsuccessful. It also reopens the agreement reference for editing.
            mstrNetworkSaleID = ""
            gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly() = False
            mCommon.MsgBox("Credit check for this connection has declined by the network.", MsgBoxStyle.Information, "salestar connect")


        ElseIf result(0) = "ErrorResponse" Then

            gbAbortPregressThread = True

            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5

            mboolWaitResponse = True
            EnableDisableCreditControls(False)

            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly() = True

            gbAbortPregressThread = True
            mCommon.MsgBox("Credit check requires contacting the network manually." & vbNewLine & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")


        End If

    End Sub

    Private Sub WriteToLog(ByVal MessageText As String)

    End Sub
    ''' <summary>
    ''' Returns True only when the network ID is 3, the current connection definition's bPrePay
    ''' equals the argument, and every ID returned by Get3IDs is non-empty. A missing definition
    ''' row, a null ID or a service failure throws, and the Catch returns False.
    ''' </summary>
    Private Function IsRegisterwith3Network(ByVal bprePay As Integer) As Boolean

        Try

            Select Case iNetworkID
                Case 3

                    Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If drConnectionDefinition.Item("bPrePay") = bprePay Then

                        ' The tariff product ID is passed in both of the first two positions, and
                        ' the phone product ID is passed third.
                        Dim DsGet3IDS As DataSet = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)
                        If DsGet3IDS.Tables("tblPropositionID").Rows.Count > 0 And DsGet3IDS.Tables("tbltarifID").Rows.Count > 0 And DsGet3IDS.Tables("tblHandsetID").Rows.Count > 0 Then

                            Dim drtblPropositionID As DataRow
                            Dim drtbltarifID As DataRow
                            Dim drtblHandsetID As DataRow
                            drtblPropositionID = DsGet3IDS.Tables("tblPropositionID").Rows(0)
                            drtbltarifID = DsGet3IDS.Tables("tbltarifID").Rows(0)
                            drtblHandsetID = DsGet3IDS.Tables("tblHandsetID").Rows(0)

                            If drtblPropositionID.Item("PropositionID") <> "" And drtbltarifID.Item("threeId") <> "" And drtblHandsetID.Item("threeId") <> "" Then
                                Return True
                            ElseIf drtblPropositionID.Item("PropositionID") <> "" And drtbltarifID.Item("threeId") = "" Or drtblHandsetID.Item("threeId") = "" Then
                                Return False
                            End If

                        Else
                            Return False
                        End If

                    Else
                        Return False
                    End If

                Case Else
                    Return False
            End Select


        Catch ex As Exception

            Return False

        End Try

    End Function
    ''' <summary>
    ''' Returns False after showing a message and moving focus to the field at fault. It returns
    ''' True when the customer tab is reported, when the checks do not apply, or when they pass.
    ''' </summary>
    Private Function ValidateAddintentionToPort() As Boolean

        Dim strErrorMessage As String
        Dim strExPortErrorMessage As String
        Dim strProductCodeError As String = Nothing

        '// if customer tab goes next and exit
        Dim eThisTab As TabPages = GetSelectedTab(TabPages.tpProduct)
        If eThisTab = TabPages.tpCustomer Then Return True
        If iNetworkID = 3 Then
            ' Network-3 checks apply only when auto-registration is enabled, a porting number is
            ' present and the credit check is not manual.
            If iNetworkID = 3 And chkRegisterConAuto.Enabled And (Not txtExistingPortPhoneNo.Text = "") And (mbooIsManualCreditCheck = False) Then

                If (cmdOtherNetworks.SelectedValue = 0) Or (cmbTariffType.SelectedValue = mCommon.TranslateText("<<Not Set>>", "")) Then

                    ' Both missing gives a combined message, and otherwise only the one missing
                    ' field is named. Unset message strings stay Nothing, which VB compares as
                    ' equal to "", so exactly one message is shown.
                    If (cmdOtherNetworks.SelectedValue = 0) And (cmbTariffType.SelectedValue = mCommon.TranslateText("<<Not Set>>", "")) Then
                        strErrorMessage = "Please enter following details: " & vbNewLine & vbNewLine & "Existing network" & vbNewLine & "Existing tariff type"
                    ElseIf cmbTariffType.SelectedValue = mCommon.TranslateText("<<Not Set>>", "") Then
                        strProductCodeError = "Please select existing tariff type."
                    Else
                        If cmdOtherNetworks.SelectedValue = 0 Then
                            strExPortErrorMessage = "Please select existing network."
                        End If
                    End If


                    If strErrorMessage <> "" Then
                        MessageBox.Show(strErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmdOtherNetworks.Focus()

                    ElseIf strExPortErrorMessage <> "" Then
                        MessageBox.Show(strExPortErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmdOtherNetworks.Focus()
                    ElseIf strProductCodeError <> "" Then
                        MessageBox.Show(strProductCodeError, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmbTariffType.Focus()
                    End If
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If

        Else

            ' For other networks, only e-business processes 11 and 13 with both a porting number
            ' and a PAC code are checked, and only when a manual credit check without connection
            ' is not ticked.
            If (intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13) And chkManualCreditCheckWithoutConnect.Checked = False And Not txtExistingPortPhoneNo.Text.Trim = "" And Not txtPACNumber.Text.Trim = "" Then

                Dim pbooErrorFound As Boolean = False
                If intTariffEbusinessProcessID = 13 Then 'Case 13
                    ' Process 13 checks the date only when the picker's checkbox is ticked, while
                    ' process 11 always checks it.
                    If (dtpEstimatedActivationDate.Checked) Then

                        ' The date must be later than today. For example, today's date gives the
                        ' error and tomorrow's passes.
                        If DateTime.Parse(dtpEstimatedActivationDate.Value.ToString).Date <= DateTime.Now.Date Then
                            pbooErrorFound = True
                            strErrorMessage = strErrorMessage & "Invalid port estimated activation date" & vbNewLine
                        End If

                    End If
                Else
                    'case 11
                    If DateTime.Parse(dtpEstimatedActivationDate.Value.ToString).Date <= DateTime.Now.Date Then
                        pbooErrorFound = True
                        strErrorMessage = strErrorMessage & "Invalid port estimated activation date" & vbNewLine
                    End If
                End If
                ' The message string is only appended to when an error is found, so clearing it
                ' here leaves "" for the test below.
                If Not pbooErrorFound Then strErrorMessage = ""


                If strErrorMessage <> "" Then
                    MessageBox.Show(strErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtExistingPortPhoneNo.Focus()
                    Return False
                Else
                    Return True
                End If
            Else

                Return True
            End If
        End If
    End Function

End Class
