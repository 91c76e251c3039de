' Option Compare Text makes every string "=" and "<>" below case-insensitive, including the credit
' response codes and the empty-string tests. The code fills the network and tariff-type combo
' boxes, reads supplier commission and product price, commission and cash-back figures from the
' oWS service, and asks an integration service for a network credit status. CreditStatusCheck
' passes each recognised response to SetCreditCheckScreenArcodingtoresults, which fills the credit
' controls and sets the shared flags mboolCreditCheckSucsess, mboolWaitResponse and
' gbAbortPregressThread. It also clears or reuses mstrNetworkSaleID. IsRegisterwith3Network
' decides whether the current connection qualifies for network 3 registration.
Option Compare Text

Imports callarel.BarcodePrinting
Imports callarel.Salestar.View.Common
Imports callarel.Salestar.View.Common.Common
Imports callarel.Salestar.View.Common.QUADATEC_Common_Controls
Imports System.Data.SqlClient
Imports callarel.Salestar.View.Common.dsWizard

Imports System.Drawing.Printing
Imports quadatec_common
Imports callarel.Salestar.View.Common.cDataEntry_Common


Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ''' <summary>
    ''' Binds cmdOtherNetworks to every session network except the one in iNetworkID, with a "Not
    ''' Set" entry (NetworkID 0) at the top, and selects that entry.
    ''' </summary>
    Private Sub PopulateOtherNetworks()
        Try
            Dim ds As New DataSet
            Dim oNetworksList As DataSet = Calritro.View.Common.cSession.NetworksList
            ' Clone copies only the schema, so the session's networks table is left untouched when
            ' rows are imported and inserted below.
            Dim dtCustomerNetworksList As DataTable = oNetworksList.Tables(0).Clone
            ' The query runs lazily during the For Each below, so it filters against iNetworkID as
            ' it stands at that moment.
            Dim aRows As EnumerableRowCollection(Of DataRow) = From orow As DataRow In oNetworksList.Tables(0) Where orow.Item("NetworkID") <> iNetworkID Select orow
            For Each row As DataRow In aRows
                dtCustomerNetworksList.ImportRow(row)
            Next
            Dim dr As DataRow = dtCustomerNetworksList.NewRow()
            dr("NetworkID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtCustomerNetworksList.Rows.InsertAt(dr, 0)
            cmdOtherNetworks.DataSource = dtCustomerNetworksList.DefaultView
            cmdOtherNetworks.DisplayMember = "Name"
            cmdOtherNetworks.ValueMember = "NetworkID"

            ' Selects the NetworkID 0 row inserted at index 0, so no other network is chosen by
            ' default.
            cmdOtherNetworks.SelectedValue = 0
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a one-column table in the order Not Set, Contract, Pay as you go. Because Name is
    ''' both the display and the value member, SelectedValue is the row's text itself, including the
    ''' translated not-set text.
    ''' </summary>
    Private Sub PopulateTariffTypes()
        Try
            Dim dtTariffType As New DataTable("tblTariffType")
            Dim colName As DataColumn
            colName = New DataColumn("Name")
            colName.DataType = Type.GetType("System.String")
            dtTariffType.Columns.Add(colName)
            Dim drNotSet As DataRow = dtTariffType.NewRow()
            Dim drContract As DataRow = dtTariffType.NewRow()
            Dim drPayAsYouGo As DataRow = dtTariffType.NewRow()
            drNotSet = dtTariffType.NewRow()
            drNotSet("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtTariffType.Rows.InsertAt(drNotSet, 0)

            drContract("Name") = "Contract"
            dtTariffType.Rows.Add(drContract)
            drPayAsYouGo("Name") = "Pay as you go"
            dtTariffType.Rows.Add(drPayAsYouGo)
            cmbTariffType.DataSource = dtTariffType
            cmbTariffType.DisplayMember = "Name"
            cmbTariffType.ValueMember = "Name"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns the chosen SupplierID, or 0 when there are no supplier rows, on cancel, or on error.
    ''' With exactly one row it uses that row without asking. With several rows and a given
    ''' iSupplierID it returns 0. With several rows and no supplier it shows a picker dialog.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0) As Integer
        ' This call is outside the Try, so a service failure here reaches the caller instead of
        ' the message box.
        Dim ProductSupplierDS As DataSet = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim oSuppliersList As DataTable = ProductSupplierDS.Tables("tblProductCommission")
        Try
            If oSuppliersList Is Nothing OrElse oSuppliersList.Rows.Count = 0 Then
                Return 0
            ElseIf oSuppliersList.Rows.Count = 1 Then
                Dim orow As DataRow = oSuppliersList.Rows(0)
                ' Commission precedence is CountryCommission, then CategoryCommission, then 0.
                ' Example: Country null and Category 5 give 5.
                dCommission = IIf(IsDBNull(orow("CountryCommission")), IIf(IsDBNull(orow("CategoryCommission")), 0, orow("CategoryCommission")), orow("CountryCommission"))
                ' The non-sale-staff figure follows whichever commission column was non-null, not
                ' its own column's nullness. Val(x & "") turns a DBNull into 0. Example: Country
                ' null, Category 5 and CategoryNonSaleStaffCommission null give 0.
                dNonSaleStaffCommission = IIf(IsDBNull(orow("CountryCommission")), IIf(IsDBNull(orow("CategoryCommission")), 0, Val(orow("CategoryNonSaleStaffCommission") & "")), Val(orow("CountryNonSaleStaffCommission") & ""))
                Return oSuppliersList.Rows(0)("SupplierID")
            ElseIf iSupplierID <> 0 Then
                Return 0
            ElseIf iSupplierID = 0 Then
                Dim frmSuppliers As New frmSaleHandsetTariffServiceProviders(oSuppliersList)
                frmSuppliers.SalestarOwner = Me
                frmSuppliers.StartPosition = FormStartPosition.CenterParent
                If frmSuppliers.ShowDialog() = DialogResult.OK Then
                    ' Looks up the row for the supplier picked in the dialog. Index 0 assumes the
                    ' dialog returns an ID that exists in oSuppliersList.
                    Dim orow As DataRow = oSuppliersList.Select("SupplierID=" & frmSuppliers.SupplierID)(0)
                    dCommission = IIf(IsDBNull(orow("CountryCommission")), IIf(IsDBNull(orow("CategoryCommission")), 0, orow("CategoryCommission")), orow("CountryCommission"))
                    dNonSaleStaffCommission = IIf(IsDBNull(orow("CountryCommission")), IIf(IsDBNull(orow("CategoryCommission")), 0, Val(orow("CategoryNonSaleStaffCommission") & "")), Val(orow("CountryNonSaleStaffCommission") & ""))
                    Return frmSuppliers.SupplierID
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Results come back only through the ByRef arguments. When the service returns no rows, they
    ''' keep whatever values the caller passed in. On an exception the message is shown and False is
    ''' returned.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0, Optional ByRef dCommissionForGP As Decimal = 0, Optional ByRef dNonSaleStaffCommissionForGP As Decimal = 0, Optional ByRef iCustomerHandsetSubsidyRuleID As Integer = 0, Optional ByRef dSubsidyMargin As Decimal = 0)
        Try
            ' Passes the current site and miConnectionDurationForGP, so the GP-related figures
            ' depend on the connection duration set elsewhere on the form.
            Dim ProductPriceCommissionCashBackDS As DataSet = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, miConnectionDurationForGP, cSession.DealerCode)
            Dim oProductPriceCommissionCashBack As DataTable = ProductPriceCommissionCashBackDS.Tables("tblProductPriceCommissionCashBack")
            If oProductPriceCommissionCashBack.Rows.Count > 0 Then
                Dim orow As DataRow = oProductPriceCommissionCashBack.Rows(0)
                ' RetailPrice has no DBNull guard, unlike the other columns, so a null price
                ' raises and falls into the Catch.
                dPrice = orow("RetailPrice")
                dCommission = IIf(IsDBNull(orow("CountryCommission")), IIf(IsDBNull(orow("CategoryCommission")), 0, orow("CategoryCommission")), orow("CountryCommission"))
                dCashBack = IIf(IsDBNull(orow("CashBack")), 0, orow("CashBack"))
                ' Uses the Total non-sale-staff columns with the same country-then-category-then-0
                ' precedence as the commission.
                dNonSaleStaffCommission = IIf(IsDBNull(orow("CountryTotalNonSaleStaffCommission")), IIf(IsDBNull(orow("CategoryTotalNonSaleStaffCommission")), 0, orow("CategoryTotalNonSaleStaffCommission")), orow("CountryTotalNonSaleStaffCommission"))
                dCommissionForGP = IIf(IsDBNull(orow("CommissionForGP")), 0, orow("CommissionForGP"))
                dNonSaleStaffCommissionForGP = IIf(IsDBNull(orow("NonSaleStaffCommissionForGP")), 0, orow("NonSaleStaffCommissionForGP"))
                iCustomerHandsetSubsidyRuleID = IIf(IsDBNull(orow("CustomerHandsetSubsidyRuleID")), 0, orow("CustomerHandsetSubsidyRuleID"))
                dSubsidyMargin = IIf(IsDBNull(orow("SubsidyMargin")), 0, orow("SubsidyMargin"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only for one of the five recognised response codes, after the screen is
    ''' updated. Any other first element shows the whole result array, clears mstrNetworkSaleID and
    ''' returns False.
    ''' </summary>
    Private Function CreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Try

            Dim wsi As New wsi.wsIntegration
            ' Uppercasing first lets the case-sensitive String.Replace find "WSMAIN" in any
            ' casing. The rest of the path stays uppercased, so ".../wsMain/..." becomes
            ' ".../wsIntegration/..." with everything else in capitals.
            wsi.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim result As String()

            result = wsi.CreditStatusCheck(intNetworkID, mstrNetworkSaleID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)


            If result(0) = "AcceptResponse" Or result(0) = "DepositResponse" Or result(0) = "ReferResponse" Or result(0) = "DeclineResponse" Or result(0) = "ErrorResponse" Then   'AcceptResponse/DepositResponse/DeclineResponse/ReferResponse
                SetCreditCheckScreenArcodingtoresults(result)
                WriteToLog("Credit Status Check Sucsess,SaleID :" & mstrNetworkSaleID & " " & result(0).ToString)

                Return True
            Else
                MsgBox(String.Join(" ", result), MsgBoxStyle.Information, "salestar connect")
                ' The failure branch reads result(1), so it expects at least two elements in a
                ' non-recognised response.
                WriteToLog("Credit Status Check fails,SaleID :" & mstrNetworkSaleID & " " & result(0).ToString & " " & result(1).ToString)
                mstrNetworkSaleID = ""
                Return False
            End If

        Catch ex As Exception

            ' Any exception, including an empty result array, ends the check with the sale ID
            ' cleared and False.
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Expects result(0) to be the response code. For AcceptResponse, elements 1 to 4 are max
    ''' handset, credit limit, reason and a roaming flag read with CBool. For DepositResponse,
    ''' elements 1 and 2 are the deposit amount and deposit reference.
    ''' </summary>
    Private Sub SetCreditCheckScreenArcodingtoresults(ByVal result As String())
        EnableDisableCreditControls(True)

        If result(0) = "AcceptResponse" Then
            cmbCreditStatus.Enabled = True
            ' SelectedIndex values 1 to 5 follow the order of the items in cmbCreditStatus. Each
            ' response code selects its own position.
            cmbCreditStatus.SelectedIndex = 1
            txtCreditLimt.Text = result(2).ToString
            txtMaxhandset.Text = result(1).ToString
            txtreason.Text = result(3).ToString
            chkRomingAuth.Checked = CBool(result(4))
            txtDepAmt.Text = "0"
            DepRef.Text = ""
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False

            EnableDisableCreditControls(False)
            ' Accept and Deposit disable the Credit Check button, because the outcome is final.
            ' Refer and Error leave it alone so the user can run the check again.
            btnCreditCheck.Enabled = False
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            ' The network sale ID becomes both the credit and agreement reference and is locked
            ' against editing while the check stands.
            txtAgreementReferenceNo.ReadOnly = True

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
            txtAgreementReferenceNo.ReadOnly = True

        ElseIf result(0) = "ReferResponse" Then
            gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            ' Refer keeps mboolWaitResponse True and mboolCreditCheckSucsess True, so the sale ID
            ' is kept for the second check the message asks for.
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            MsgBox("Credit check requires contacting the network manually." & vbNewLine & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")

        ElseIf result(0) = "DeclineResponse" Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            ' Decline is the only outcome that clears the sale ID and reopens the agreement
            ' reference for editing. A later check therefore starts without the old ID.
            mstrNetworkSaleID = ""
            gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
            MsgBox("Credit check for this connection has declined by the network.", MsgBoxStyle.Information, "salestar connect")

        ElseIf result(0) = "ErrorResponse" Then
            gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5
            ' ErrorResponse is handled the same way as ReferResponse: waiting, kept sale ID and a
            ' manual follow-up message, but with status index 5.
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            txtCreditReference.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.Text = mstrNetworkSaleID
            txtAgreementReferenceNo.ReadOnly = True
            gbAbortPregressThread = True
            MsgBox("Credit check requires contacting the network manually." & vbNewLine & "Please click the ‘Credit Check’ button again after you get a manual response from the network.", MsgBoxStyle.Information, "salestar connect")

        End If
    End Sub
    Private Sub WriteToLog(ByVal MessageText As String)

    End Sub

    ''' <summary>
    ''' Only network ID 3 can return True. The connection definition's bPrePay must equal the
    ''' argument, and the service must return non-empty proposition, tariff and handset IDs.
    ''' </summary>
    Private Function IsRegisterwith3Network(ByVal bprePay As Integer) As Boolean
        Try
            Select Case iNetworkID
                Case 3
                    ' Index 0 throws when no definition matches iConnectionDefinitionID. The Catch
                    ' turns that into False.
                    Dim orow As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If orow("bPrePay") = bprePay Then
                        Dim PropositionDataRow As DataRow
                        Dim TarifDataRow As DataRow
                        Dim HandsetDataRow As DataRow
                        ' The tariff product ID is passed for both of the first two arguments. The
                        ' Tag values must hold Product objects, otherwise the casts throw and the
                        ' result is False.
                        Dim ds3ID As DataSet = oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)
                        If ds3ID.Tables("tblPropositionID").Rows.Count > 0 And ds3ID.Tables("tbltarifID").Rows.Count > 0 And ds3ID.Tables("tblHandsetID").Rows.Count > 0 Then
                            PropositionDataRow = ds3ID.Tables("tblPropositionID").Rows(0)
                            TarifDataRow = ds3ID.Tables("tbltarifID").Rows(0)
                            HandsetDataRow = ds3ID.Tables("tblHandsetID").Rows(0)
                            If PropositionDataRow("PropositionID") <> "" And TarifDataRow("threeId") <> "" And HandsetDataRow("threeId") <> "" Then
                                Return True
                            ElseIf PropositionDataRow("PropositionID") <> "" And TarifDataRow("threeId") = "" Or HandsetDataRow("threeId") = "" Then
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
End Class
