' Helper members of a partial wizard form that sets up a mobile connection sale. They pick the
' customer-field validation level from the connection or connection-definition rows and fill the
' other-network and tariff-type combo boxes. Through the web services they look up supplier
' commissions and price/cash-back figures, run a network credit status check and map its reply
' onto the credit-check controls. They also test whether network 3 knows the chosen tariff and
' handset, and check the port activation date. State is shared through form-level fields such as
' iNetworkID, iConnectionDefinitionID, mstrNetworkSaleID, mboolCreditCheckSucsess and
' mboolWaitResponse. Option Compare Text makes every string comparison here, including the reply
' codes below, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Variables readony during manipulation "

#End Region

#Region "Red Mobistar Credit Account Creation"

#End Region

#Region "Vodafone"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns NonConnection unless bCustomerMandetoryFieldValidation is set. A non-zero
    ''' iConnectionID with a non-empty dtConnection decides from that connection's bPrepay, and the
    ''' definition table is consulted only otherwise. For example, iConnectionID 5 whose row has
    ''' bPrepay True gives ConnectionPrePay. If iConnectionID is set but no row matches, the result
    ''' is NonConnection and the definition table is not tried.
    ''' </summary>
    Private Function MandetoryFieldLevel() As CustomerFieldValidationLevel
        Dim oConnenctionRows() As DataRow
        Dim oConnenctionDefinitionRows() As DataRow

        ''default type new customer for other networks
        If bCustomerMandetoryFieldValidation = True Then
            If iConnectionID <> 0 AndAlso Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                ' CurrentRows leaves out deleted rows. The first matching row decides, and its
                ' bPrepay must hold a value CBool can convert.
                oConnenctionRows = dtConnection.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                If oConnenctionRows.Length > 0 Then
                    If CBool(oConnenctionRows(0)("bPrepay")) = True Then
                        Return CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return CustomerFieldValidationLevel.ConnectionNewContact
                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If
            ElseIf Not dtConnectionDefinition Is Nothing AndAlso dtConnectionDefinition.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' This branch is reached only when the connection test above fails and the
                ' definition table has at least one current row. The first row matching
                ' iConnectionDefinitionID supplies bPrepay.
                oConnenctionDefinitionRows = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                If oConnenctionDefinitionRows.Length > 0 Then
                    If CBool(oConnenctionDefinitionRows(0)("bPrepay")) = True Then
                        Return CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return CustomerFieldValidationLevel.ConnectionNewContact
                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If
            Else
                Return CustomerFieldValidationLevel.NonConnection
            End If
        Else
            Return CustomerFieldValidationLevel.NonConnection
        End If
    End Function

    ''' <summary>
    ''' Binds cmdOtherNetworks to every network in cSession.NetworksList except the current
    ''' iNetworkID, headed by a "&lt;&lt;Not Set&gt;&gt;" entry with value 0.
    ''' </summary>
    Private Sub PopulateOtherNetworks()
        Try
            Dim dsDealerNetworkDefintion As DataSet
            Dim oNewRow As DataRow
            dsDealerNetworkDefintion = New DataSet
            Dim dsNetworks As DataSet

            dsNetworks = cSession.NetworksList
            ' Merging a clone copies only the schema, giving an empty table with the same columns
            ' for the rows below.
            dsDealerNetworkDefintion.Merge(dsNetworks.Tables(0).Clone)
            ' Only rows whose NetworkID differs from iNetworkID are added. With networks 1, 2, 3
            ' and iNetworkID 3, the list becomes Not Set, 1, 2.
            dsDealerNetworkDefintion.Merge(dsNetworks.Tables(0).Select("NetworkID<>" & iNetworkID).Clone)

            ' The placeholder row uses NetworkID 0 so that setting SelectedValue to 0 below
            ' selects it by default.
            oNewRow = dsDealerNetworkDefintion.Tables(0).NewRow()
            oNewRow.Item("NetworkID") = 0
            oNewRow.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dsDealerNetworkDefintion.Tables(0).Rows.InsertAt(oNewRow, 0)

            cmdOtherNetworks.DataSource = dsDealerNetworkDefintion.Tables(0).DefaultView
            cmdOtherNetworks.DisplayMember = "Name"
            cmdOtherNetworks.ValueMember = "NetworkID"

            cmdOtherNetworks.SelectedValue = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds an in-memory one-column table for cmbTariffType holding "&lt;&lt;Not Set&gt;&gt;",
    ''' "Contract" and "Pay as you go" in that order.
    ''' </summary>
    Private Sub PopulateTariffTypes()
        Try
            Dim oDatatTable As DataTable
            Dim oTariffColumn As DataColumn
            Dim oTariffRow As DataRow

            oDatatTable = New DataTable("tblTariffType")
            oTariffColumn = New DataColumn("Name")
            oTariffColumn.DataType = Type.GetType("System.String")
            oDatatTable.Columns.Add(oTariffColumn)

            oTariffRow = oDatatTable.NewRow
            Dim oTariffRow2 As DataRow = oDatatTable.NewRow
            Dim oTariffRow3 As DataRow = oDatatTable.NewRow
            Dim oBlankRow As DataRow = oDatatTable.NewRow
            oBlankRow = oDatatTable.NewRow
            oBlankRow.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ' InsertAt index 0 keeps the translated placeholder first, ahead of the two fixed
            ' tariff names added after it.
            oDatatTable.Rows.InsertAt(oBlankRow, 0)

            oTariffRow2.Item("Name") = "Contract"
            oDatatTable.Rows.Add(oTariffRow2)


            oTariffRow3.Item("Name") = "Pay as you go"
            oDatatTable.Rows.Add(oTariffRow3)

            ' ValueMember and DisplayMember are both Name, so SelectedValue returns the same text
            ' the user sees.
            cmbTariffType.DataSource = oDatatTable
            cmbTariffType.DisplayMember = "Name"
            cmbTariffType.ValueMember = "Name"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen supplier ID and fills the commission ByRef arguments. No rows gives 0.
    ''' Exactly one row is used whatever iSupplierID is. Several rows give 0 when a supplier was
    ''' passed; otherwise the user picks one in a dialog. Commission takes CountryCommission, else
    ''' CategoryCommission, else 0.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0) As Integer
        Dim oProductCommissionRow As DataRow
        ' This call sits outside the Try, so a web-service failure reaches the caller instead of
        ' the message box below.
        Dim oProductDSCommission As DataSet = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim oProductCommission As DataTable = oProductDSCommission.Tables("tblProductCommission")
        Try
            If oProductCommission Is Nothing OrElse oProductCommission.Rows.Count = 0 Then
                Return 0
            ElseIf oProductCommission.Rows.Count = 1 Then
                oProductCommissionRow = oProductCommission.Rows(0)
                dCommission = IIf(IsDBNull(oProductCommissionRow("CountryCommission")) = True, IIf(IsDBNull(oProductCommissionRow("CategoryCommission")) = True, 0, oProductCommissionRow("CategoryCommission")), oProductCommissionRow("CountryCommission"))
                ' The non-sale-staff figure follows the same null tests on the commission columns
                ' but reads the NonSaleStaff columns through Val with "" appended, so a null there
                ' becomes 0. For example, a null CountryCommission with CategoryCommission 5 and a
                ' null CategoryNonSaleStaffCommission gives 5 and 0.
                dNonSaleStaffCommission = IIf(IsDBNull(oProductCommissionRow("CountryCommission")) = True, IIf(IsDBNull(oProductCommissionRow("CategoryCommission")) = True, 0, Val(oProductCommissionRow("CategoryNonSaleStaffCommission") & "")), Val(oProductCommissionRow("CountryNonSaleStaffCommission") & ""))
                Return oProductCommission.Rows(0)("SupplierID")
            ElseIf iSupplierID <> 0 Then
                Return 0
            ElseIf iSupplierID = 0 Then
                ''Suppliers
                Using oServices As New frmSaleHandsetTariffServiceProviders(oProductCommission)
                    oServices.SalestarOwner = Me
                    oServices.StartPosition = FormStartPosition.CenterParent
                    If oServices.ShowDialog() = DialogResult.OK Then
                        ' The first row whose SupplierID matches the supplier picked in the dialog
                        ' supplies both commission values.
                        oProductCommissionRow = oProductCommission.Select("SupplierID=" & oServices.SupplierID)(0)
                        dCommission = IIf(IsDBNull(oProductCommissionRow("CountryCommission")) = True, IIf(IsDBNull(oProductCommissionRow("CategoryCommission")) = True, 0, oProductCommissionRow("CategoryCommission")), oProductCommissionRow("CountryCommission"))
                        dNonSaleStaffCommission = IIf(IsDBNull(oProductCommissionRow("CountryCommission")) = True, IIf(IsDBNull(oProductCommissionRow("CategoryCommission")) = True, 0, Val(oProductCommissionRow("CategoryNonSaleStaffCommission") & "")), Val(oProductCommissionRow("CountryNonSaleStaffCommission") & ""))
                        Return oServices.SupplierID
                    Else
                        Return 0
                    End If
                End Using
            End If
        Catch ex As Exception
            ' After the message the function ends without a Return, so the caller receives 0 as
            ' the supplier ID.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Results come back only through the ByRef arguments, and the function has no declared type.
    ''' The normal path returns Nothing and an exception returns False. When the service returns no
    ''' rows, every ByRef value keeps whatever the caller passed in.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0, Optional ByRef dCommissionForGP As Decimal = 0, Optional ByRef dNonSaleStaffCommissionForGP As Decimal = 0, Optional ByRef iCustomerHandsetSubsidyRuleID As Integer = 0, Optional ByRef dSubsidyMargin As Decimal = 0)
        Try
            Dim oProductPriceCashBackRow As DataRow
            Dim oProductPriceCashBackDS As DataSet
            Dim oProductPriceCashBack As DataTable

            ' The GP figures depend on miConnectionDurationForGP, so that field must be set before
            ' calling.
            oProductPriceCashBackDS = Common.oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, miConnectionDurationForGP, cSession.DealerCode)
            oProductPriceCashBack = oProductPriceCashBackDS.Tables("tblProductPriceCommissionCashBack")
            If oProductPriceCashBack.Rows.Count > 0 Then
                oProductPriceCashBackRow = oProductPriceCashBack.Rows(0)
                ' RetailPrice is read without a null test, unlike the other columns, so a null
                ' price goes to the Catch and returns False.
                dPrice = oProductPriceCashBackRow("RetailPrice")
                dCommission = IIf(IsDBNull(oProductPriceCashBackRow("CountryCommission")) = True, IIf(IsDBNull(oProductPriceCashBackRow("CategoryCommission")) = True, 0, oProductPriceCashBackRow("CategoryCommission")), oProductPriceCashBackRow("CountryCommission"))
                dCashBack = IIf(IsDBNull(oProductPriceCashBackRow("CashBack")) = True, 0, oProductPriceCashBackRow("CashBack"))
                ' This uses the Total non-sale-staff columns with their own country-then-category
                ' null fallback, unlike the non-total columns read in ShowProductSupplierScreen.
                dNonSaleStaffCommission = IIf(IsDBNull(oProductPriceCashBackRow("CountryTotalNonSaleStaffCommission")) = True, IIf(IsDBNull(oProductPriceCashBackRow("CategoryTotalNonSaleStaffCommission")) = True, 0, oProductPriceCashBackRow("CategoryTotalNonSaleStaffCommission")), oProductPriceCashBackRow("CountryTotalNonSaleStaffCommission"))

                ''GP Stuff
                dCommissionForGP = IIf(IsDBNull(oProductPriceCashBackRow("CommissionForGP")) = True, 0, oProductPriceCashBackRow("CommissionForGP"))
                dNonSaleStaffCommissionForGP = IIf(IsDBNull(oProductPriceCashBackRow("NonSaleStaffCommissionForGP")) = True, 0, oProductPriceCashBackRow("NonSaleStaffCommissionForGP"))

                iCustomerHandsetSubsidyRuleID = IIf(IsDBNull(oProductPriceCashBackRow("CustomerHandsetSubsidyRuleID")) = True, 0, oProductPriceCashBackRow("CustomerHandsetSubsidyRuleID"))
                dSubsidyMargin = IIf(IsDBNull(oProductPriceCashBackRow("SubsidyMargin")) = True, 0, oProductPriceCashBackRow("SubsidyMargin"))

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True for each of the five reply codes the screen handles, including decline and
    ''' error, so callers must read mboolCreditCheckSucsess for the actual outcome. Any other reply
    ''' or an exception returns False and clears mstrNetworkSaleID.
    ''' </summary>
    Private Function CreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim oIntegrationService As callarel.wsi.wsIntegration = New callarel.wsi.wsIntegration
            oIntegrationService.Url = cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")

            Dim strresult As String()
            strresult = oIntegrationService.CreditStatusCheck(intNetworkID, mstrNetworkSaleID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            ' Element 0 holds the reply code. The five codes listed here are the only ones the
            ' screen-setting method acts on.
            If strresult(0) = "AcceptResponse" Or strresult(0) = "DepositResponse" Or strresult(0) = "ReferResponse" Or strresult(0) = "DeclineResponse" Or strresult(0) = "ErrorResponse" Then

                SetCreditCheckScreenArcodingtoresults(strresult)
                WriteToLog("Credit Status Check Sucsess,SaleID :" & mstrNetworkSaleID & " " & strresult(0).ToString)
                Return True
            Else
                mCommon.MsgBox(strresult(0), MsgBoxStyle.Information, "salestar connect")
                ' An unrecognised reply must carry at least two elements. Otherwise reading
                ' element 1 throws, and the Catch logs it and clears the sale ID instead.
                WriteToLog("Credit Status Check fails,SaleID :" & mstrNetworkSaleID & " " & strresult(0).ToString & " " & strresult(1).ToString)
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
    ''' Re-enables the credit controls, then sets cmbCreditStatus by reply code: 1 accept, 2 refer,
    ''' 3 deposit, 4 decline, 5 error. Accept and deposit clear the wait flag and disable
    ''' btnCreditCheck. Refer and error set mboolWaitResponse and leave the button alone so the user
    ''' can check again. Decline clears the sale ID and marks the check unsuccessful.
    ''' </summary>
    Private Sub SetCreditCheckScreenArcodingtoresults(ByVal result As String())

        EnableDisableCreditControls(True)
        If result(0) = "AcceptResponse" Then    ''''If Success Then for AcceptResponse
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 1
            ' For an accept reply, element 1 is the maximum handset figure, 2 the credit limit, 3
            ' the reason and 4 the roaming flag as text for CBool.
            txtCreditLimt.Text = result(2).ToString
            txtMaxhandset.Text = result(1).ToString
            txtreason.Text = result(3).ToString
            chkRomingAuth.Checked = CBool(result(4)) 'roming auth
            txtDepAmt.Text = "0"
            DepRef.Text = "" 'network credit card transaction id
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True

        ElseIf result(0) = "DepositResponse" Then '''''''''Deposit Response
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            ' For a deposit reply, element 1 is the deposit amount and element 2 the network's
            ' card transaction ID.
            txtDepAmt.Text = result(1).ToString  ''network deposite amount
            DepRef.Text = result(2).ToString    'network credit card transaction id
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
            txtAgreementReferenceNo.ReadOnly = True


        ElseIf result(0) = "ReferResponse" Then    ''''''If refer response
            ' Refer and error set the abort flag and mark the check successful, so the sale ID is
            ' kept as the credit and agreement reference while a manual response is awaited.
            gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            mCommon.MsgBox("Credit check requires contacting the network manually." & vbCrLf & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")

        ElseIf result(0) = "DeclineResponse" Then   '''''if decline response
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            ' Clearing the sale ID and making the agreement reference editable again lets a
            ' different reference be entered after a decline.
            mstrNetworkSaleID = ""
            gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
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
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            mCommon.MsgBox("Credit check requires contacting the network manually." & vbCrLf & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")

        End If
    End Sub

    Private Sub WriteToLog(ByVal MessageText As String)
    End Sub

#End Region

#Region "Red Mobistar"

    ''' <summary>
    ''' Returns True only for network 3 when the connection definition's bPrePay equals the argument
    ''' and Get3IDs finds non-empty proposition, tariff and handset IDs. Every other case, including
    ''' an exception from a missing definition row or a Tag that is not a Product, returns False.
    ''' </summary>
    Private Function IsRegisterwith3Network(ByVal bprePay As Integer) As Boolean
        Try
            ''There are three products 1)Handset 2)Tarif 3) Proposition it is posibles that any one(rare but not imposible to get proper message in the web side
            ''tarif and Handset should be as putton all time proposition will cause a problem 
            Select Case iNetworkID

                Case 3

                    Dim oPropositionID As DataRow
                    Dim oHandsetID As DataRow
                    Dim oTarifID As DataRow

                    Dim drConnectionDef As DataRow

                    drConnectionDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If drConnectionDef("bPrePay") = bprePay Then
                        ' The tariff combo's product ID is passed for both of the first two
                        ' arguments, and the selected device's product ID is passed third.
                        Dim oMultiDS As DataSet = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(txtSelectedDevice.Tag, Product).pProductID, Nothing, cSession.DealerCode)
                        ' And evaluates all three row counts, and the first row of each table is
                        ' used.
                        If oMultiDS.Tables("tblPropositionID").Rows.Count > 0 And oMultiDS.Tables("tbltarifID").Rows.Count > 0 And oMultiDS.Tables("tblHandsetID").Rows.Count > 0 Then
                            oPropositionID = oMultiDS.Tables("tblPropositionID").Rows(0)
                            oTarifID = oMultiDS.Tables("tbltarifID").Rows(0)
                            oHandsetID = oMultiDS.Tables("tblHandsetID").Rows(0)
                            If oPropositionID("PropositionID") <> "" And oTarifID("threeId") <> "" And oHandsetID("threeId") <> "" Then
                                Return True
                                ''all the required tarifs will be found
                            ElseIf oPropositionID("PropositionID") <> "" And oTarifID("threeId") = "" Or oHandsetID("threeId") = "" Then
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

#End Region

    ''' <summary>
    ''' Checks only when process 11 is used, the manual-credit-check-without-connect box is
    ''' unchecked, and both the existing port number and PAC are filled. Otherwise it returns True.
    ''' The estimated activation date must then be strictly after today.
    ''' </summary>
    Private Function ValidateAddintentionToPort() As Boolean
        Dim strMessage As String
        Dim bInvalid As Boolean

        If intTariffEbusinessProcessID = 11 And Not chkManualCreditCheckWithoutConnect.Checked And Not txtExistingPortPhoneNo.Text.Trim() = "" And Not txtPACNumber.Text.Trim() = "" Then
            bInvalid = False
            If intTariffEbusinessProcessID = 11 Then
                ' Only the date parts are compared, so an estimated date of today counts as
                ' invalid, as does any earlier date.
                If DateTime.Parse(dtpEstimatedActivationDate.Value.ToString()).Date <= DateTime.Now.Date Then
                    bInvalid = True
                    strMessage &= "Invalid port estimated activation date" & vbCrLf
                End If
            End If

            ' Clearing the message when nothing is invalid makes the test below return True.
            If Not bInvalid Then strMessage = ""

            If Not strMessage = "" Then
                MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' On failure the wizard switches to tab index 1 and focuses the port phone number
                ' field before returning False.
                tcConectionWizard.SelectedIndex = 1
                txtExistingPortPhoneNo.Focus()
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

End Class
