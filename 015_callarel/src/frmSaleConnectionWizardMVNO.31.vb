' Loads a saved connection's credit-check, connection and component data from the form's in-memory
' DataTables into the MVNO connection wizard's controls and state fields, keyed by iConnectionID
' and iConnectionDefinitionID. DisplayCreditCheckData finds the credit check linked to the
' connection and sets the credit controls and the m-prefixed status fields. It then applies prepay
' or contract rules from the connection definition. DisplayConnectionData copies one connection
' row into text boxes and date pickers. DisplayConnectionComponentData ticks or selects each
' component product, using GetDealPrice and GetCashBack to overwrite prices. Option Compare Text
' makes every string "=" here case-insensitive, so "directdebit" matches "DirectDebit".
Option Compare Text

Imports System.Web
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports WIA
Imports System.Management
Imports System.ComponentModel
Imports Salestar.PDFGenarator
Imports AxWMPLib

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Customer Network Registration"

#Region "Credit Check"

    ''' <summary>
    ''' Errors are rethrown to the caller, not shown in a message box as the other two loaders do.
    ''' Controls are first re-enabled and the status list rebound, so the lock at the end and the
    ''' SelectedValue assignment work on a fresh state.
    ''' </summary>
    Private Sub DisplayCreditCheckData()
        Try

            EnableDisableCreditControls(True)
            BindCreditStatus()


            ' Stays 0 when no connection row carries a non-zero id, so the lookup below then
            ' searches for CreditCheckID=0.
            Dim intCreditCheckID As Integer = 0

            If dtCreditCheck.Rows.Count > 0 Then
                ' Only current rows are searched, so rows deleted in the table but not yet
                ' accepted are skipped.
                Dim drConnections() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

                For i As Integer = 0 To drConnections.Length - 1
                    With drConnections(i)
                        ''check null when load data for tariffbyde customer 
                        If Not IsDBNull(drConnections(i)("CreditCheckID")) Then
                            ' The first non-null, non-zero CreditCheckID wins; later connection
                            ' rows are ignored.
                            If drConnections(i)("CreditCheckID") <> 0 Then
                                intCreditCheckID = drConnections(i)("CreditCheckID")
                                Exit For
                            End If
                        End If
                    End With
                Next

                Dim drCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID=" & intCreditCheckID)
                If drCreditCheck.Length > 0 Then
                    ' Repeats the same Select and takes its first row, so if several credit rows
                    ' share the id only the first is shown.
                    Dim drCredit As DataRow = dtCreditCheck.Select("CreditCheckID=" & intCreditCheckID)(0)


                    ''check null when load data for tariffbyde customer 
                    mstrNetworkSaleID = IIf(IsDBNull(drCredit("NetworkSaleID")), "", drCredit("NetworkSaleID"))


                    ' A null deposit shows as zero; "N" formats with group separators and two
                    ' decimals, e.g. 1500 becomes "1,500.00" under an English culture.
                    txtDepAmt.Text = Convert.ToDecimal(IIf(IsDBNull(drCredit("DepositAmt")), 0, drCredit("DepositAmt"))).ToString("N")
                    DepRef.Text = IIf(IsDBNull(drCredit("DepositRef")), "", drCredit("DepositRef"))
                    txtCreditLimt.Text = Convert.ToDecimal(IIf(IsDBNull(drCredit("MounthlyCreditLimit")), 0, drCredit("MounthlyCreditLimit"))).ToString("N")
                    txtMaxhandset.Text = IIf(IsDBNull(drCredit("MaxHandSets")), "", drCredit("MaxHandSets"))
                    chkRomingAuth.Checked = IIf(IsDBNull(drCredit("RoamingAuthorised")), False, drCredit("RoamingAuthorised"))
                    txtreason.Text = IIf(IsDBNull(drCredit("ReasonText")), "", drCredit("ReasonText"))
                    ' CreditCheckStatusID is read without a null check, so a null here throws out
                    ' of the method.
                    cmbCreditStatus.SelectedValue = CInt(drCredit("CreditCheckStatusID"))
                    UcCustomerPanel2.BankSortCode = IIf(IsDBNull(drCredit("BannkSortCode")), "", drCredit("BannkSortCode"))
                    UcCustomerPanel2.BankAccountNumber = IIf(IsDBNull(drCredit("BankAccountNumber")), "", drCredit("BankAccountNumber"))
                    UcCustomerPanel2.AccountHolderName = IIf(IsDBNull(drCredit("BankAccountName")), "", drCredit("BankAccountName"))
                    txtNotes.Text = IIf(IsDBNull(drCredit("Notes")), "", drCredit("Notes"))
                    Dim Bankduriation As Integer
                    ' BankDuration is a month count split into years and months. For example, 30
                    ' loops twice (30→18→6), giving years 2 and months 6. A null or non-numeric
                    ' value fails TryParse and leaves both panel fields as they were.
                    If Integer.TryParse(IIf(IsDBNull(drCredit("BankDuration")), "", drCredit("BankDuration")), Bankduriation) Then
                        Dim y As Integer = 0
                        While Bankduriation >= 12
                            y = y + 1
                            Bankduriation = Bankduriation - 12
                        End While
                        UcCustomerPanel2.YearsBank = y.ToString
                        UcCustomerPanel2.MonthsBank = Bankduriation.ToString

                    End If

                    mintCreditStatusID = CType(drCredit("CreditCheckStatusID"), Integer)
                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(drCredit("NumberOfConnection")), "", drCredit("NumberOfConnection"))
                    ' Auto-registration starts ticked and is cleared again below when the credit
                    ' check was manual.
                    chkRegisterConAuto.Checked = True
                    Paytype = IIf(IsDBNull(drCredit("PaymentType")), "", drCredit("PaymentType"))
                    ' Any value other than DirectDebit, including an empty or null one, selects
                    ' Invoice.
                    If Paytype = "DirectDebit" Then
                        optDirectDebit.Checked = True

                    Else
                        optInvoice.Checked = True
                    End If
                    ' isManual, CreditChecked and CreditCheckStatusID have no DBNull guard, unlike
                    ' the neighbouring columns.
                    mbooIsManualCreditCheck = drCredit("isManual")
                    ' A null ProvisionSucsess becomes 0 and so False; the other flag and id
                    ' columns follow the same default-to-zero pattern.
                    mboolProvisionSucsess = CType(IIf(IsDBNull(drCredit("ProvisionSucsess")), 0, drCredit("ProvisionSucsess")), Boolean)
                    mboolCreditCheckSucsess = CType(drCredit("CreditChecked"), Boolean)
                    mboolPrePayRegisterSucess = IIf(IsDBNull(drCredit("PrepayRegisted")), False, drCredit("PrepayRegisted"))
                    mintRegisterdHandsetID = CType(IIf(IsDBNull(drCredit("RegisterdHandset")), 0, drCredit("RegisterdHandset")), Integer)
                    mintRegisterdTariffID = CType(IIf(IsDBNull(drCredit("RegisterdTariff")), 0, drCredit("RegisterdTariff")), Integer)
                    mboolDepositTakenSucsess = CType(IIf(IsDBNull(drCredit("DepositTaken")), 0, drCredit("DepositTaken")), Boolean)
                    mintRegisteredCustomerID = CType(IIf(IsDBNull(drCredit("RegisterdCustomerID")), 0, drCredit("RegisterdCustomerID")), Integer)
                    mintRegisteredaddtionsCount = CType(IIf(IsDBNull(drCredit("RegisterdAddtions")), 0, drCredit("RegisterdAddtions")), Integer)
                    mDepItemID = CType(IIf(IsDBNull(drCredit("DepItem")), 0, drCredit("DepItem")), Integer)
                    mDepAmt = CType(IIf(IsDBNull(drCredit("DepositAmt")), 0, drCredit("DepositAmt")), Decimal)
                    mstrEbuisnessUID = IIf(IsDBNull(drCredit("UID")), "", drCredit("UID"))
                    mstrEbuisnessPass = IIf(IsDBNull(drCredit("Pass")), "", drCredit("Pass"))
                    mstrEBuisnessUrl = IIf(IsDBNull(drCredit("url")), "", drCredit("url"))
                    If mbooIsManualCreditCheck Then chkRegisterConAuto.Checked = False





                    ' Once the credit check or prepay registration has succeeded, the credit
                    ' controls and the check button are locked so the check cannot be run again
                    ' from this form.
                    If mboolCreditCheckSucsess Or mboolPrePayRegisterSucess Then
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = False

                    End If
                Else
                    ' A CreditCheckID with no matching credit row leaves auto-registration
                    ' unticked.
                    chkRegisterConAuto.Checked = False
                End If
            Else
                ' With no credit-check rows at all, auto-registration is unticked as well.
                chkRegisterConAuto.Checked = False

            End If

            ' The connection-definition rules run whether or not credit data was found, and may
            ' override what was loaded above.
            Dim drConnectionDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            If drConnectionDefinition.Length > 0 Then
                Dim drConnectionDefinition2 As DataRow = drConnectionDefinition(0)

                ' bPrePay must be non-null; a null value makes this conversion fail.
                Dim IsPrepay As Boolean = drConnectionDefinition2("bPrePay")

                If IsPrepay Then
                    ' Prepay definitions call IsRegisterwith3Network with 1 and contract
                    ' definitions with 0; a False result unticks and locks auto-registration.
                    If Not (IsRegisterwith3Network(1)) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False

                    End If
                    pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    ' For prepay the credit status is reset to 0, replacing any status loaded from
                    ' the credit row.
                    cmbCreditStatus.SelectedValue = 0
                Else
                    If Not (IsRegisterwith3Network(0)) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False

                    End If
                    pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True
                End If

            End If
            ' SetAutomateStyle is applied only when the tariff's process id is 11 or 13.
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then SetAutomateStyle()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Connections"
    ''' <summary>
    ''' Takes the first current connection row for iConnectionID. A missing row or a failed
    ''' conversion is reported in a message box, and controls set before the failure keep their new
    ''' values.
    ''' </summary>
    Private Function DisplayConnectionData() As Boolean
        Try
            Dim rowConnections As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)(0)


            ' CreditCheckReference, AlternativeReference, PhoneNumber and several later columns
            ' are assigned without a DBNull check, so a null there ends the load through the
            ' Catch.
            txtCreditReference.Text = rowConnections("CreditCheckReference")
            txtAgreementReferenceNo.Text = IIf(IsDBNull(rowConnections("Reference")), "", rowConnections("Reference"))

            txtAlternativeAgreementReferenceNo.Text = rowConnections("AlternativeReference")
            txtPhoneNo.Text = rowConnections("PhoneNumber")
            txtRePhoneNo.Text = rowConnections("PhoneNumber")
            txtExistingPortPhoneNo.Text = rowConnections("ExistingPhoneNumberForPort")

            txtPACNumber.Text = rowConnections("PACNumber")
            ' A null PAC expiry unticks the picker and leaves its Value unchanged; the estimated
            ' activation date below follows the same rule.
            If IsDBNull(rowConnections("PACExpiryDate")) Then
                dtpPACExpiryDate.Checked = False
            Else
                dtpPACExpiryDate.Checked = True
                dtpPACExpiryDate.Value = rowConnections("PACExpiryDate")
            End If
            If IsDBNull(rowConnections("PortEstimatedActivationDate")) Then
                dtpEstimatedActivationDate.Checked = False
            Else
                dtpEstimatedActivationDate.Checked = True
                dtpEstimatedActivationDate.Value = rowConnections("PortEstimatedActivationDate")
            End If
            txtUserName.Text = rowConnections("UserName")
            ' The renewal date falls back to RegisteredDate when RenewalDate is null. IIf
            ' evaluates both arguments, but only the chosen one is assigned.
            dtpConnectionRenewalDate.Value = IIf(IsDBNull(rowConnections("RenewalDate")), rowConnections("RegisteredDate"), rowConnections("RenewalDate"))
            dtpConnectionDate.Value = rowConnections("ActivatedDate")
            DtpBillingDate.Value = rowConnections("BillingDate")

            cmdOtherNetworks.SelectedValue = rowConnections("PortExsistingNetworkID")

            ' "Contract" maps to index 1 and "Pay as you go" to index 2. Any other value maps to
            ' index 0, and the comparison ignores case.
            If rowConnections("PortExsistingTariffType") = "Contract" Then
                cmbTariffType.SelectedIndex = 1
            ElseIf rowConnections("PortExsistingTariffType") = "Pay as you go" Then
                cmbTariffType.SelectedIndex = 2
            Else
                cmbTariffType.SelectedIndex = 0
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

#End Region

#Region "Connection Component"

    ''' <summary>
    ''' For each component row of the connection, the code scans the services list, the
    ''' tariff-options list and the insurance combo for an item whose ID equals the row's ProductID.
    ''' Exit For stops each scan at its first match, but one product can still be matched in more
    ''' than one list. Errors are shown in a message box.
    ''' </summary>
    Public Function DisplayConnectionComponentData() As Boolean
        Dim decSupplierPrice As Decimal
        Dim iSupplier As Integer
        Try
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
            For c As Integer = 0 To drConnectionComponent.Length - 1
                With drConnectionComponent(c)

                    'Insurance
                    Dim i As Integer = 0
                    For Each lstitem As cListItems In chkServices.Items

                        If lstitem.ID = drConnectionComponent(c)("ProductID") Then
                            chkServices.SetItemChecked(i, True)
                            ' For a deal, the product's price is replaced by the stored deal price
                            ' and pDealItemID is set to 1, and the product is assigned back to the
                            ' list item's ItemData.
                            If mbDealItem = True Then
                                Dim product As Product = CType(CType(chkServices.Items(i), cListItems).ItemData, Product)
                                product.pPrice = GetDealPrice(product.pProductID)
                                product.pDealItemID = 1
                                CType(chkServices.Items(i), cListItems).ItemData = product

                            End If
                            Exit For
                        End If
                        i = i + 1
                    Next


                    i = 0
                    ''''tariff options
                    For Each lstitem As cListItems In chkTariffOptions.Items

                        If lstitem.ID = drConnectionComponent(c)("ProductID") Then
                            chkTariffOptions.SetItemChecked(i, True)
                            If mbDealItem = True Then
                                Dim product As Product = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                                product.pPrice = GetDealPrice(product.pProductID)
                                product.pDealItemID = 1
                                CType(chkTariffOptions.Items(i), cListItems).ItemData = product
                            ElseIf bIsEditConnection Then
                                Dim product As Product = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                                product.pCashBack = GetCashBack(product.pProductID)
                                CType(chkTariffOptions.Items(i), cListItems).ItemData = product
                            End If


                            Exit For
                        End If
                        i = i + 1
                    Next
                    i = 0
                    For Each lstitem As cListItems In cmbInsurance.Items
                        If lstitem.ID = drConnectionComponent(c)("ProductID") Then
                            cmbInsurance.SelectedValue = drConnectionComponent(c)("ProductID")
                            ' Supplier lookup and insurance setup are skipped when the matched
                            ' entry sits at index 0.
                            If cmbInsurance.SelectedIndex <> 0 Then
                                Dim pEBusinessProcessID As Integer
                                Dim pSupplierID As Integer
                                pEBusinessProcessID = CType(CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData, Product).pEBusinessProcessID
                                pSupplierID = CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ID
                                ' While a connection is loading, GetSupplier is used; otherwise
                                ' GetRestrictedSupplier is used. The supplier it returns feeds
                                ' SetInsuranceData, whose result replaces oInsurance.
                                If bIsLoadingConnection Then
                                    'get suppleires
                                    iSupplier = GetSupplier(pSupplierID, decSupplierPrice, 0)

                                Else
                                    iSupplier = GetRestrictedSupplier(pSupplierID, decSupplierPrice, 0, 0)
                                End If
                                oInsurance = SetInsuranceData(pEBusinessProcessID, pSupplierID, iSupplier)

                            End If

                            ' The deal price is applied to the selected insurance item even when
                            ' it is the index-0 entry.
                            If mbDealItem = True Then
                                Dim product As Product = CType(CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData, Product)
                                product.pPrice = GetDealPrice(product.pProductID)
                                product.pDealItemID = 1
                                CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems).ItemData = product
                            End If
                            Exit For
                        End If
                        i = i + 1
                    Next

                End With
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns the Price of the first current component row for this connection and product with
    ''' DealItemID=1. When no row matches, or the price cannot be converted, the exception is caught
    ''' and 0 is returned, so a missing deal row reads as a zero price.
    ''' </summary>
    Private Function GetDealPrice(ProductID As Integer) As Decimal
        Try
            GetDealPrice = dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & " and DealItemID=1", Nothing, DataViewRowState.CurrentRows)(0).Item("Price")
        Catch ex As Exception
            GetDealPrice = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetDealPrice, this ignores DealItemID and takes the CashBack of the first current row
    ''' for the connection and product. It returns 0 when no row exists or the value cannot be
    ''' converted.
    ''' </summary>
    Private Function GetCashBack(ProductID As Integer) As Decimal
        Try
            GetCashBack = dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & "", Nothing, DataViewRowState.CurrentRows)(0).Item("CashBack")
        Catch ex As Exception
            GetCashBack = 0.0
        End Try
    End Function

#End Region

#End Region

End Class
