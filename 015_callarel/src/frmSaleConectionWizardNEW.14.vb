' Builds or updates one connection row in dtConnection from the sale wizard's controls, the cached
' tariff and offer data in dsTariffAndOptions, and an existing-customer lookup through the web
' service. SetConnectionData first adds any missing columns, then picks the row: in edit mode the
' existing row for iConnectionID, otherwise a new row whose ConnectionID is stored back in
' iConnectionID. It then copies the field values and builds the µ-separated ServiceOptions string.
' Only after every value is set is a new row attached to the table. intExistCustomerCheck carries
' state between calls, so the customer lookup runs only when the customer changes.
Option Compare Text
Option Explicit On
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Salestar.Refund
Imports Salestar.Exceptions
Imports Calritro.View.ModuleInterface
Imports callarel.HighSpeedScanSearch
Imports Calritro.View.UserControls
Imports Salestar.Reports
Imports System.Data.SqlClient
Imports callarel.Common_bll

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase


#Region "Widows Form Controls"

    ''' <summary>
    ''' Its trimmed text is stored in the row's UserName column.
    ''' </summary>
    Friend WithEvents txtUserName As TextBox
    ''' <summary>
    ''' Read only once dteBillingdate holds a value; until then the billing date is derived from the
    ''' connection date.
    ''' </summary>
    Friend WithEvents DtpBillingDate As DateTimePicker
    ''' <summary>
    ''' When unchecked, PACExpiryDate is stored as DBNull instead of the picker's value.
    ''' </summary>
    Friend WithEvents dtpPACExpiryDate As DateTimePicker
#End Region


#Region "Class level variables"

    ''' <summary>
    ''' Written only into newly created rows; rows being edited keep their SaleOrderID.
    ''' </summary>
    Private iSaleOrderID As Integer
    ''' <summary>
    ''' While it is Nothing (DateTime.MinValue), the billing date defaults to three days after the
    ''' connection date.
    ''' </summary>
    Private dteBillingdate As DateTime
    ''' <summary>
    ''' Copied into PhoneNumberSimCard only for process ID 13 with a PAC number entered, so it must
    ''' be non-Nothing then or Trim throws.
    ''' </summary>
    Private strPhoneNoSimCard As String
    ''' <summary>
    ''' Holds the last customer ID sent to the existing-customer lookup. It starts at 0, so a
    ''' customer ID of 0 never triggers a lookup. It is left unchanged when the service returns
    ''' Nothing, so the next call retries.
    ''' </summary>
    Private intExistCustomerCheck As Integer

#End Region

#Region "Functions"

    ''' <summary>
    ''' Any exception, including a missing connection or definition row, reaches the caller. In edit
    ''' mode the row may then hold some new values already, because it is changed in place.
    ''' </summary>
    Private Function SetConnectionData() As Boolean
        Try
            ' Each column is added only when absent, so repeated calls on the same table leave its
            ' schema unchanged. Columns must exist before the assignments further down or those
            ' writes throw.
            If Not dtConnection.Columns.Contains("TariffSupplierProductCode") Then
                Dim newColumn As New DataColumn("TariffSupplierProductCode")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("EMEINumber") Then
                Dim newColumn As New DataColumn("EMEINumber")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("SIMSerialNumber") Then
                Dim newColumn As New DataColumn("SIMSerialNumber")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("ServiceOptions") Then
                Dim newColumn As New DataColumn("ServiceOptions")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("CreditCheckResult") Then
                Dim newColumn As New DataColumn("CreditCheckResult")
                ' Int32, because it receives the credit-status combo's SelectedIndex.
                newColumn.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                Dim newColumn As New DataColumn("TariffEbusinessProcessID")
                newColumn.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("NumberOfConnection") Then
                Dim newColumn As New DataColumn("NumberOfConnection")
                newColumn.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                Dim newColumn As New DataColumn("PhoneNumberSimCard")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                Dim newColumn As New DataColumn("PhoneNumberSimCard")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If
            If Not dtConnection.Columns.Contains("RecurringPaymentType") Then
                Dim newColumn As New DataColumn("RecurringPaymentType")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If
            If Not dtConnection.Columns.Contains("UsagePaymentType") Then
                Dim newColumn As New DataColumn("UsagePaymentType")
                newColumn.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(newColumn)
            End If

            If Not dtConnection.Columns.Contains("NetworkID") Then
                Dim newColumn As New DataColumn("NetworkID")
                newColumn.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(newColumn)
            End If

            ' Offer columns are added under the same conditions that later write them, so a row
            ' only gets OfferID, FOCAmount and related columns when tblFetchOffer has rows.
            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        If Not dtConnection.Columns.Contains("OfferID") Then
                            Dim newColumn As New DataColumn("OfferID")
                            newColumn.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmount") Then
                            Dim newColumn As New DataColumn("FOCAmount")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("UpgradePremium") Then
                            Dim newColumn As New DataColumn("UpgradePremium")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                            Dim newColumn As New DataColumn("FOCAmountBeforeDeductMargin")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("IsHandsetAllowed") Then
                            Dim newColumn As New DataColumn("IsHandsetAllowed")
                            newColumn.DataType = System.Type.GetType("System.Boolean")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("Code") Then
                            Dim newColumn As New DataColumn("Code")
                            newColumn.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(newColumn)
                        End If
                    End If
                End If
            End If
            ' Shares several columns with the fetch-offer block. The Contains checks let both
            ' blocks run without adding a column twice, and only this block adds OfferValue.
            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                        If Not dtConnection.Columns.Contains("OfferID") Then
                            Dim newColumn As New DataColumn("OfferID")
                            newColumn.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmount") Then
                            Dim newColumn As New DataColumn("FOCAmount")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("UpgradePremium") Then
                            Dim newColumn As New DataColumn("UpgradePremium")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("OfferValue") Then
                            Dim newColumn As New DataColumn("OfferValue")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                            Dim newColumn As New DataColumn("FOCAmountBeforeDeductMargin")
                            newColumn.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(newColumn)
                        End If
                    End If
                End If
            End If

            ' Always present, because the existing-customer decision near the end writes it.
            If Not dtConnection.Columns.Contains("ExistingCustomer") Then
                Dim newColumn As New DataColumn("ExistingCustomer")
                newColumn.DataType = System.Type.GetType("System.Boolean")
                dtConnection.Columns.Add(newColumn)
            End If
            Dim drConnection As DataRow
            If bIsEditConnection Then
                ' Select returns an empty array when no row has this ID, and the (0) index then
                ' throws.
                drConnection = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            Else
                ' NewRow is detached from the table until it is added at the end, so Select cannot
                ' find it before then.
                drConnection = dtConnection.NewRow
                ' Keeps the ConnectionID given to the new row so later code can locate it after it
                ' is added.
                iConnectionID = drConnection("ConnectionID")
                drConnection("SaleOrderID") = iSaleOrderID
            End If

            ' The definition must exist for iConnectionDefinitionID. Its type and prepay flag are
            ' copied, and the flag also decides the renewal date below.
            Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

            drConnection("ConnectionDefinitionID") = drConnectionDefinition("ConnectionDefinitionID")
            drConnection("ConnectionTypeID") = drConnectionDefinition("ConnectionTypeID")
            drConnection("bPrePay") = drConnectionDefinition("bPrePay")
            drConnection("SiteID") = cSession.LogedInSiteID
            drConnection("EmployeeID") = cSession.LogedInEmployeeID
            ' A customer ID of 0 is stored as DBNull.
            drConnection("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            drConnection("bActive") = 1

            drConnection("CreditCheckReference") = txtCreditReference.Text.Trim
            drConnection("Reference") = txtAgreementReferenceNo.Text.Trim
            drConnection("AlternativeReference") = txtAlternativeAgreementReferenceNo.Text.Trim
            drConnection("PhoneNumber") = txtPhoneNo.Text.Trim
            ' Otherwise PhoneNumberSimCard is not written: it stays null on a new row and keeps
            ' its old value on an edited one.
            If (intTariffEbusinessProcessID = 13) And (txtPACNumber.Text.Trim <> "") Then
                drConnection("PhoneNumberSimCard") = strPhoneNoSimCard.Trim
            End If

            drConnection("ExistingPhoneNumberForPort") = txtExistingPortPhoneNo.Text.Trim
            drConnection("PACNumber") = txtPACNumber.Text.Trim

            ' An unchecked picker stores DBNull, so these dates are optional in the row.
            drConnection("PACExpiryDate") = IIf(dtpPACExpiryDate.Checked = True, dtpPACExpiryDate.Value, DBNull.Value)
            drConnection("PortEstimatedActivationDate") = IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, DBNull.Value)
            ' Gets the same phone text as PhoneNumber.
            drConnection("ExistingPhoneNumberForUpgrade") = txtPhoneNo.Text.Trim
            drConnection("UserName") = txtUserName.Text.Trim

            ' Prepay definitions never carry a renewal date.
            If drConnectionDefinition("bPrePay") Then
                drConnection("RenewalDate") = DBNull.Value
            Else
                drConnection("RenewalDate") = dtpConnectionRenewalDate.Value
            End If

            ' For example, a connection on day 29 of a 30-day month bills on day 2 of the next
            ' month. The date is stored as a "dd-MMM-yyyy" string, so the month abbreviation
            ' follows the current culture.
            If dteBillingdate = Nothing Then
                drConnection("BillingDate") = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy")
            Else
                drConnection("BillingDate") = Format(DtpBillingDate.Value, "dd-MMM-yyyy")
            End If
            ' RegisteredDate is the moment of saving, whereas ActivatedDate comes from the
            ' connection date picker.
            drConnection("RegisteredDate") = Now
            drConnection("ActivatedDate") = dtpConnectionDate.Value


            ' The tariff combo's Tag must hold a Product. Otherwise the cast or the pProductID
            ' access throws.
            drConnection("MainTariffID") = CType(cmbTariffSearch.Tag, Product).pProductID


            drConnection("NetworkSaleID") = CStr(mstrNetworkSaleID)

            ' Option Compare Text makes these comparisons case-insensitive. Only those two tariff
            ' type names, in any case, are kept, and anything else is stored as an empty string.
            If Not cmbTariffType.Text.Trim = "Contract" And Not cmbTariffType.Text.Trim = "Pay as you go" Then
                drConnection("PortExsistingTariffType") = ""
            Else
                drConnection("PortExsistingTariffType") = cmbTariffType.Text.Trim
            End If
            ' A Nothing SelectedValue converts to 0 here.
            drConnection("PortExsistingNetworkID") = CType(cmdOtherNetworks.SelectedValue, Integer)
            ' A blank deposit is stored as 0, while non-numeric text makes CDec throw.
            drConnection("Deposit") = CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))
            ' Status 2 is written on every save, edits included.
            drConnection("ConnectionStatusID") = 2
            drConnection("TariffSupplierProductCode") = strTarieffSupplierProductCode
            drConnection("EMEINumber") = strIMEI
            drConnection("SIMSerialNumber") = strSerialNo

            ' The vendor transaction ID is kept only for non-manual sales without a manual credit
            ' check and with process 11 or 13. The manual path also clears strVendorTransactionID
            ' itself, so later code sees it empty.
            If chkManualCreditCheckWithoutConnect.Checked = False And bIsManualSale = False Then

                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    drConnection("NetworkVendorTransactionID") = strVendorTransactionID
                Else
                    drConnection("NetworkVendorTransactionID") = ""
                End If

            Else
                strVendorTransactionID = ""
                drConnection("NetworkVendorTransactionID") = ""
            End If

            ' Stores the index, not the text, so it depends on the combo's item order and is -1
            ' when nothing is selected.
            drConnection("CreditCheckResult") = cmbCreditStatus.SelectedIndex
            drConnection("TariffEbusinessProcessID") = intTariffEbusinessProcessID
            ' Val reads leading digits only, so "3 lines" gives 3 and blank text gives 0.
            drConnection("NumberOfConnection") = Val(txtNumberOfConnectionsRequired.Text)
            drConnection("NetworkID") = iNetworkID

            Dim strSelectedOptions As String = ""
            Dim strServiceOptions As String = ""

            ' Each checked option is matched to its product in the cached tblProduct, and its
            ' IntegSupplierProductCode is appended with a µ terminator, e.g. codes A and B give
            ' "AµBµ". When tblServiceCodeStatus exists, nothing is appended here and that table
            ' supplies the string instead.
            For Each iIndex As Integer In chkTariffOptions.CheckedIndices
                If Not cSession.dsCache Is Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                    ' Each checked item must be a cListItems whose ItemData is a Product.
                    Dim drProducts() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & CType(CType(chkTariffOptions.Items(iIndex), cListItems).ItemData, Product).pProductID.ToString)
                    If drProducts.Length > 0 Then
                        If Not dsTariffAndOptions Is Nothing Then
                            If dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then
                            Else
                                strServiceOptions = strServiceOptions + drProducts(0)("IntegSupplierProductCode") + "µ"
                            End If
                        Else
                            strServiceOptions = strServiceOptions + drProducts(0)("IntegSupplierProductCode") + "µ"
                        End If

                    End If
                End If
            Next

            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then
                    ' Each entry is ServiceCode~status~^ServiceType^µ, with status "1" or "0",
                    ' e.g. "S1~1~^T^µ". The ServiceType is read from each entry's own row.
                    Dim oServiceCodeDr As DataRow() = dsTariffAndOptions.Tables("tblServiceCodeStatus").Select("ProductExist = '1'")
                    ' Only rows flagged ProductExist = '1' contribute. In this branch the loop
                    ' above added nothing, so the string comes from this table alone.
                    If oServiceCodeDr.Length > 0 Then

                        For Each r As DataRow In oServiceCodeDr
                            strServiceOptions = strServiceOptions + r("ServiceCode") + "~" + IIf(r("Status") = True, "1", "0") + "~" + "^" + r("ServiceType") + "^µ"

                        Next
                    End If
                End If
            End If

            ' Stays an empty string when no options qualify.
            drConnection("ServiceOptions") = strServiceOptions

            ' Only the first row of each offer table is used. The FOC and premium amounts come
            ' from form-level fields, not from the offer rows.
            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        drConnection("OfferID") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferID")
                        drConnection("FOCAmount") = dFOCAmountForConnectionTable
                        drConnection("UpgradePremium") = dUpgradePremiumForSale

                        ' The note prefers the offer's Code and falls back to CurrentPricePlanCode
                        ' when Code is null or blank, e.g. "PLAN - description,£10".
                        If IIf(IsDBNull(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")), "", dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) = "" Then
                            drConnection("Note") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("CurrentPricePlanCode") & " - " & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription") & ",£" & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue")
                        Else
                            drConnection("Note") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code") & " - " & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription") & ",£" & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue")
                        End If
                        drConnection("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                        drConnection("IsHandsetAllowed") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")
                        drConnection("Code") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")

                    End If
                End If
                ' Runs after the fetch-offer block, so when both tables have rows these OfferID
                ' and amount values overwrite the earlier ones. Note, IsHandsetAllowed and Code
                ' still come from tblFetchOffer.
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                        drConnection("OfferID") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferID")
                        drConnection("FOCAmount") = dFOCAmountForConnectionTable
                        drConnection("UpgradePremium") = dUpgradePremiumForSale

                        drConnection("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                        drConnection("OfferValue") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferValue")

                    End If
                End If

                Dim dTariffDeposit As Decimal = 0

                ' Payment types come from the first tariff row only.
                If dsTariffAndOptions.Tables.Contains("tblTariff") Then
                    If dsTariffAndOptions.Tables("tblTariff").Rows.Count > 0 Then
                        drConnection("RecurringPaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("RecurringPaymentType")
                        drConnection("UsagePaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("UsagePaymentType")

                        dTariffDeposit = dsTariffAndOptions.Tables("tblTariff").Rows(0)("DepositAmount")

                    End If
                End If


            End If

            ' The web-service lookup runs only for process 13 and only when the customer differs
            ' from the one last checked. This avoids a service call on every save for the same
            ' customer.
            If iCustomerID <> intExistCustomerCheck And intEBusinessProcessID = 13 Then
                Dim it_Check_Existing_Customer As DataSet
                it_Check_Existing_Customer = Calritro.View.Common.Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                If Not it_Check_Existing_Customer Is Nothing Then
                    ' The returned DataSet must contain tblConnection. Its first row's phone
                    ' number, blank when null, is shown on the customer panel.
                    If it_Check_Existing_Customer.Tables("tblConnection").Rows.Count > 0 Then
                        ' A match locks the panel's existing-customer flag on, while no match
                        ' leaves it editable.
                        UcCustomerPanel2.IsExistingCustomer = True
                        UcCustomerPanel2.EnableIsExistingCustomer = False
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(it_Check_Existing_Customer.Tables("tblConnection").Rows(0)("PhoneNumber")), "", it_Check_Existing_Customer.Tables("tblConnection").Rows(0)("PhoneNumber"))
                    Else
                        UcCustomerPanel2.IsExistingCustomer = False
                        UcCustomerPanel2.EnableIsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = ""
                    End If
                End If
            End If

            ' The row is marked existing when the panel says so or when the definition's
            ' connection type is 2, with a null type read as 0.
            If UcCustomerPanel2.IsExistingCustomer = True OrElse IIf(IsDBNull(drConnectionDefinition("ConnectionTypeID")), 0, drConnectionDefinition("ConnectionTypeID")) = 2 Then
                drConnection("ExistingCustomer") = True
            ElseIf UcCustomerPanel2.IsExistingCustomer = False Then
                drConnection("ExistingCustomer") = False
            End If


            drConnection("bOverridenHandsetTariffRestriction") = chkOverrideHTRestrictions.Checked


            ' Edited rows already belong to the table and were changed in place. A new row is
            ' attached only here, after all values are set, so a failure earlier leaves the table
            ' without it.
            If Not bIsEditConnection Then
                dtConnection.Rows.Add(drConnection)
            End If


        Catch ex As Exception
            ' Nothing is handled here, and every failure is passed on to the caller.
            Throw ex

        End Try

    End Function

#End Region
End Class
