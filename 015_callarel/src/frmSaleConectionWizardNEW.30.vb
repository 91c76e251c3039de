' Fills the sale-connection wizard's controls from in-memory DataTables for the connection held in
' iConnectionID. DisplayCreditCheckData finds the connection's credit check row and loads it into
' the credit, payment and bank fields and into form-level progress flags. It then enables or
' disables the credit panels according to the connection definition's prepay flag.
' DisplayConnectionData copies the connection row into reference, phone, porting and date
' controls, and DisplayConnectionComponentData ticks the services, tariff options and insurance
' that match the connection's component rows, repricing them through GetDealPrice and GetCashBack.
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports Calritro.BLL
Imports Calritro.Interface
Imports Calritro.Objects
Imports calritro.BLL.sageCalriTroBLL
Imports callarel.clsNetaccessInterface
Imports callarel.clsNetAccessObjects
' Imports Interop.INetAccess6: the NetAccess COM library is not to be had, and nothing here uses it
Imports calritrocardtransaction
Imports System.Data.SqlClient
Imports System.Data
Imports Calritro.ChangeDealer
Imports BarTender
Imports system.ComponentModel


Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "CreditCheck"

    ''' <summary>
    ''' Loads the credit check row linked to the current connection, then sets panel and checkbox
    ''' availability from the connection definition; any exception is passed back to the caller
    ''' rather than shown here.
    ''' </summary>
    Private Sub DisplayCreditCheckData()
        Try
            EnableDisableCreditControls(True)
            BindCreditStatus()

            ' Stays 0 when no connection row has a non-zero CreditCheckID, so the lookup below
            ' normally finds nothing and the auto-register box is unchecked.
            Dim intCreditCheckID As Integer = 0
            If dtCreditCheck.Rows.Count > 0 Then

                For Each drr As DataRow In dtConnection.Select("ConnectionID=" & iConnectionID)
                    ' Null and zero IDs are skipped, and the first non-zero ID found wins.
                    If Not IsDBNull(drr("CreditCheckID")) AndAlso drr("CreditCheckID") <> 0 Then
                        intCreditCheckID = drr("CreditCheckID")
                        Exit For
                    End If
                Next

                Dim drc As System.Data.DataRow
                Dim drcs() As DataRow = dtCreditCheck.Select("CreditCheckID=" & intCreditCheckID)
                If drcs.Length > 0 Then
                    drc = dtCreditCheck.Select("CreditCheckID=" & intCreditCheckID)(0)

                    ' Nullable columns fall back to an empty string or 0 so that a missing value
                    ' leaves a blank or zero control instead of throwing.
                    mstrNetworkSaleID = IIf(IsDBNull(drc("NetworkSaleID")), "", drc("NetworkSaleID"))
                    ' The "N" format groups thousands and shows two decimals in the current
                    ' culture, e.g. 1500 becomes 1,500.00 in an English culture.
                    txtDepAmt.Text = CDec(IIf(IsDBNull(drc("DepositAmt")), 0, drc("DepositAmt"))).ToString("N")
                    DepRef.Text = IIf(IsDBNull(drc("DepositRef")), "", drc("DepositRef"))
                    txtCreditLimt.Text = CDec(IIf(IsDBNull(drc("MounthlyCreditLimit")), 0, drc("MounthlyCreditLimit"))).ToString("N")
                    txtMaxhandset.Text = IIf(IsDBNull(drc("MaxHandSets")), "", drc("MaxHandSets"))
                    chkRomingAuth.Checked = IIf(IsDBNull(drc("RoamingAuthorised")), False, drc("RoamingAuthorised"))
                    txtreason.Text = IIf(IsDBNull(drc("ReasonText")), "", drc("ReasonText"))
                    ' This column has no DBNull fallback, so a null status throws and is rethrown
                    ' by the Catch below.
                    cmbCreditStatus.SelectedValue = CInt(drc("CreditCheckStatusID"))
                    UcCustomerPanel2.BankSortCode = IIf(IsDBNull(drc("BannkSortCode")), "", drc("BannkSortCode"))
                    UcCustomerPanel2.BankAccountNumber = IIf(IsDBNull(drc("BankAccountNumber")), "", drc("BankAccountNumber"))
                    UcCustomerPanel2.AccountHolderName = IIf(IsDBNull(drc("BankAccountName")), "", drc("BankAccountName"))
                    txtNotes.Text = IIf(IsDBNull(drc("Notes")), "", drc("Notes"))

                    Dim result As Integer
                    ' BankDuration is stored as a total month count and split into years and
                    ' months, e.g. 30 gives 2 years and 6 months. A null or non-numeric value
                    ' fails TryParse and leaves the panel's bank duration unchanged.
                    If Integer.TryParse(IIf(IsDBNull(drc("BankDuration")), "", drc("BankDuration")), result) Then
                        Dim BankDurationYear As Integer = 0
                        While result >= 12
                            BankDurationYear += 1
                            result -= 12
                        End While
                        UcCustomerPanel2.YearsBank = BankDurationYear.ToString
                        UcCustomerPanel2.MonthsBank = result.ToString
                    End If

                    ' Restores the saved status and step outcome flags into form-level fields.
                    ' isManual and CreditChecked are read without null fallbacks.
                    mintCreditStatusID = drc("CreditCheckStatusID")
                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(drc("NumberOfConnection")), "", drc("NumberOfConnection"))
                    ' Auto-registration defaults to on and is turned off again below when the
                    ' saved check was manual.
                    chkRegisterConAuto.Checked = True
                    Paytype = IIf(IsDBNull(drc("PaymentType")), "", drc("PaymentType"))
                    ' The comparison ignores case under Option Compare Text; any other value,
                    ' including an empty one, selects invoice.
                    If Paytype = "DirectDebit" Then
                        optDirectDebit.Checked = True
                    Else
                        optInvoice.Checked = True
                    End If
                    mbooIsManualCreditCheck = drc("isManual")
                    mboolProvisionSucsess = IIf(IsDBNull(drc("ProvisionSucsess")), 0, drc("ProvisionSucsess"))
                    mboolCreditCheckSucsess = drc("CreditChecked")
                    mboolPrePayRegisterSucess = IIf(IsDBNull(drc("PrepayRegisted")), False, drc("PrepayRegisted"))
                    mintRegisterdHandsetID = IIf(IsDBNull(drc("RegisterdHandset")), 0, drc("RegisterdHandset"))
                    mintRegisterdTariffID = IIf(IsDBNull(drc("RegisterdTariff")), 0, drc("RegisterdTariff"))
                    mboolDepositTakenSucsess = IIf(IsDBNull(drc("DepositTaken")), 0, drc("DepositTaken"))
                    mintRegisteredCustomerID = IIf(IsDBNull(drc("RegisterdCustomerID")), 0, drc("RegisterdCustomerID"))
                    mintRegisteredaddtionsCount = IIf(IsDBNull(drc("RegisterdAddtions")), 0, drc("RegisterdAddtions"))
                    mDepItemID = IIf(IsDBNull(drc("DepItem")), 0, drc("DepItem"))
                    mDepAmt = IIf(IsDBNull(drc("DepositAmt")), 0, drc("DepositAmt"))
                    mstrEbuisnessUID = IIf(IsDBNull(drc("UID")), "", drc("UID"))
                    mstrEbuisnessPass = IIf(IsDBNull(drc("Pass")), "", drc("Pass"))
                    mstrEBuisnessUrl = IIf(IsDBNull(drc("url")), "", drc("url"))

                    If mbooIsManualCreditCheck Then
                        chkRegisterConAuto.Checked = False
                    End If

                    ' Once the credit check or prepay registration has succeeded, the credit
                    ' inputs and the check button are locked so they cannot be resubmitted.
                    If mboolCreditCheckSucsess Or mboolPrePayRegisterSucess Then
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = False
                    End If
                Else
                    ' A connection with no matching credit check row cannot auto-register.
                    chkRegisterConAuto.Checked = False
                End If
            Else
                chkRegisterConAuto.Checked = False
            End If

            ' The connection definition decides between the prepay and contract layouts; if no
            ' definition row matches, the panels keep their current state.
            Dim drd() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            Dim dr As DataRow
            If drd.Length > 0 Then
                dr = drd(0)
                ' For prepay, IsRegisterwith3Network is called with 1, and a False result unchecks
                ' and locks auto-registration. Credit and payment panels are disabled and the
                ' status is reset to 0.
                If dr("bPrePay") Then
                    If Not IsRegisterwith3Network(1) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False

                    End If
                    pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    cmbCreditStatus.SelectedValue = 0
                Else
                    ' The contract path calls IsRegisterwith3Network with 0 and re-enables both
                    ' panels.
                    If Not IsRegisterwith3Network(0) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                    End If
                    pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True
                End If
            End If
            ' SetAutomateStyle runs last, after the checkbox and panel states above are settled,
            ' and only for tariff e-business process IDs 11 and 13.
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                SetAutomateStyle()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "Connection"
    ''' <summary>
    ''' Copies the current connection row into the form; errors are shown in a message box rather
    ''' than rethrown, so fields after a failing one stay as they were.
    ''' </summary>
    Private Function DisplayConnectionData() As Boolean

        Try
            Dim dr As DataRow
            ' Indexing (0) throws when no row matches iConnectionID, which ends up in the message
            ' box.
            dr = dtConnection.Select("ConnectionID=" & iConnectionID)(0)

            ' Only Reference has a DBNull fallback; a null in any other column assigned here
            ' raises an exception and stops the copy at that field.
            txtCreditReference.Text = dr("CreditCheckReference")
            txtAgreementReferenceNo.Text = IIf(IsDBNull(dr("Reference")), "", dr("Reference"))
            txtAlternativeAgreementReferenceNo.Text = dr("AlternativeReference")
            txtPhoneNo.Text = dr("PhoneNumber")
            ' Both phone boxes get the same number, so the re-entry check matches for a loaded
            ' connection.
            txtRePhoneNo.Text = dr("PhoneNumber")
            txtExistingPortPhoneNo.Text = dr("ExistingPhoneNumberForPort")
            txtPACNumber.Text = dr("PACNumber")
            ' The picker's Checked state records whether a date exists; a null unchecks it and
            ' leaves its Value untouched.
            If IsDBNull(dr("PACExpiryDate")) Then
                dtpPACExpiryDate.Checked = False
            Else
                dtpPACExpiryDate.Checked = True
                dtpPACExpiryDate.Value = dr("PACExpiryDate")
            End If

            If IsDBNull(dr("PortEstimatedActivationDate")) Then
                dtpEstimatedActivationDate.Checked = False
            Else
                dtpEstimatedActivationDate.Checked = True
                dtpEstimatedActivationDate.Value = dr("PortEstimatedActivationDate")
            End If

            txtUserName.Text = dr("UserName")
            ' A null renewal date falls back to the registered date.
            dtpConnectionRenewalDate.Value = IIf(IsDBNull(dr("RenewalDate")), dr("RegisteredDate"), dr("RenewalDate"))
            dtpConnectionDate.Value = dr("ActivatedDate")
            DtpBillingDate.Value = dr("BillingDate")
            cmdOtherNetworks.SelectedValue = dr("PortExsistingNetworkID")
            ' Case-insensitive match: "Contract" selects index 1 and "Pay as you go" selects index
            ' 2. Any other text selects index 0.
            If dr("PortExsistingTariffType") = "Contract" Then
                cmbTariffType.SelectedIndex = 1
            ElseIf dr("PortExsistingTariffType") = "Pay as you go" Then
                cmbTariffType.SelectedIndex = 2
            Else
                cmbTariffType.SelectedIndex = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Marks the saved component products in the services, tariff options and insurance lists;
    ''' errors are shown in a message box.
    ''' </summary>
    Function DisplayConnectionComponentData() As Boolean
        Try
            Dim drs() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
            Dim i, intEbusinessProcess, intProductID, intSuplierCode As Integer
            Dim decSupplierPrice As Decimal
            Dim p As Product
            ' Each component row is searched for in all three lists. Because For Each yields
            ' items, not positions, i counts the position of the matching item.
            For Each dr As DataRow In drs
                i = 0
                For Each l As cListItems In chkServices.Items
                    If l.ID = dr("ProductID") Then
                        chkServices.SetItemChecked(i, True)
                        ' For deal connections, the item's Product gets the stored deal price and
                        ' pDealItemID 1. It is then assigned back to ItemData so the change is
                        ' kept whether Product is a class or a structure.
                        If mbDealItem Then
                            p = CType(chkServices.Items(i), cListItems).ItemData
                            p.pPrice = GetDealPrice(p.pProductID)
                            p.pDealItemID = 1
                            CType(chkServices.Items(i), cListItems).ItemData = p
                        End If
                        Exit For
                    Else
                        i += 1
                    End If
                Next

                i = 0
                For Each l As cListItems In chkTariffOptions.Items
                    If l.ID = dr("ProductID") Then
                        chkTariffOptions.SetItemChecked(i, True)
                        If mbDealItem Then
                            p = CType(chkTariffOptions.Items(i), cListItems).ItemData
                            p.pPrice = GetDealPrice(p.pProductID)
                            p.pDealItemID = 1
                            CType(chkTariffOptions.Items(i), cListItems).ItemData = p
                        ElseIf bIsEditConnection Then
                            p = CType(chkTariffOptions.Items(i), cListItems).ItemData
                            p.pCashBack = GetCashBack(p.pProductID)
                            CType(chkTariffOptions.Items(i), cListItems).ItemData = p
                        End If
                        Exit For
                    Else
                        i += 1
                    End If
                Next

                i = 0
                For Each l As cListItems In cmbInsurance.Items
                    If l.ID = dr("ProductID") Then
                        cmbInsurance.SelectedValue = dr("ProductID")
                        ' Index 0 gets no insurance data; any other index builds oInsurance from
                        ' the product's e-business process and a supplier.
                        If cmbInsurance.SelectedIndex <> 0 Then
                            p = CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData
                            intEbusinessProcess = p.pEBusinessProcessID
                            intProductID = CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ID
                            ' While the connection is loading, GetSupplier picks the supplier;
                            ' otherwise GetRestrictedSupplier is used.
                            If bIsLoadingConnection Then
                                intSuplierCode = GetSupplier(intProductID, decSupplierPrice, 0)
                            Else
                                intSuplierCode = GetRestrictedSupplier(intProductID, decSupplierPrice, 0, 0)
                            End If
                            oInsurance = SetInsuranceData(intEbusinessProcess, intProductID, intSuplierCode)
                        End If
                        If mbDealItem Then
                            p = CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData
                            p.pPrice = GetDealPrice(p.pProductID)
                            p.pDealItemID = 1
                            CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData = p
                        End If
                        Exit For
                    Else
                        i += 1
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns the price of the first component row for this connection and product flagged
    ''' DealItemID=1. If no row matches or the price cannot be converted, the exception is caught
    ''' and 0 is returned.
    ''' </summary>
    Private Function GetDealPrice(ByVal ProductID As Integer) As Decimal
        Try
            Return dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & " and DealItemID=1")(0)("Price")
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns CashBack from the first component row for this connection and product, whatever its
    ''' deal flag. A missing row or null value yields 0 through the Catch.
    ''' </summary>
    Private Function GetCashBack(ByVal ProductID As Integer) As Decimal
        Try
            Return dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & "")(0)("CashBack")
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

End Class
