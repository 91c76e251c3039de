' Fills one row of dtConnection from the MVNO sale wizard's controls and form-level fields, either
' updating the row for iConnectionID or creating a new row for iSaleOrderID. It first adds any
' missing extra columns to dtConnection, because later assignments write to those columns by name.
' It then copies values from the chosen connection definition, the session, the tariff and offer
' tables in dsTariffAndOptions and the customer panel. Option Compare Text makes string
' comparisons here ignore case, so "contract" matches "Contract".
Option Compare Text

Imports Calritro.View.Common
Imports Salestar.Reports.StarGuide.StarProduct
Imports Salestar.Reports.StarGuide.StarMerchant
Imports Microsoft.Office.Interop.Word
Imports System.Math
Imports System.Web.HttpUtility
Imports callarel.StarMobileService
Imports callarel.ChannelTalkService
Imports callarel.WorldPayService

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

    ''' <summary>
    ''' Builds the connection row in three stages: extend the schema, fill the row from the form,
    ''' then add it to dtConnection only when it is new. Any failure is passed on to the caller, and
    ''' a new row is not added if that happens.
    ''' </summary>
    Private Function SetConnectionData() As Boolean
        Try

            Dim col As DataColumn

            ' Each column is added only when it is absent, so running this method again for an
            ' edit or a second connection does not throw a duplicate-column error. Columns are
            ' typed so that values assigned later are converted to String, Int32, Decimal or
            ' Boolean.
            If Not dtConnection.Columns.Contains("TariffSupplierProductCode") Then
                col = New DataColumn("TariffSupplierProductCode")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("EMEINumber") Then
                col = New DataColumn("EMEINumber")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("SIMSerialNumber") Then
                col = New DataColumn("SIMSerialNumber")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("ServiceOptions") Then
                col = New DataColumn("ServiceOptions")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("CreditCheckResult") Then
                col = New DataColumn("CreditCheckResult")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                col = New DataColumn("TariffEbusinessProcessID")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("NumberOfConnection") Then
                col = New DataColumn("NumberOfConnection")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                col = New DataColumn("PhoneNumberSimCard")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                col = New DataColumn("PhoneNumberSimCard")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("RecurringPaymentType") Then
                col = New DataColumn("RecurringPaymentType")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("UsagePaymentType") Then
                col = New DataColumn("UsagePaymentType")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("NetworkID") Then
                col = New DataColumn("NetworkID")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            ' The offer columns are created under the same condition that later guards writing
            ' tblFetchOffer values. If tblFetchOffer is empty or missing, neither happens.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblFetchOffer") AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                If Not dtConnection.Columns.Contains("OfferID") Then
                    col = New DataColumn("OfferID")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If
                If Not dtConnection.Columns.Contains("FOCAmount") Then
                    col = New DataColumn("FOCAmount")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("UpgradePremium") Then
                    col = New DataColumn("UpgradePremium")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                    col = New DataColumn("FOCAmountBeforeDeductMargin")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("IsHandsetAllowed") Then

                    col = New DataColumn("IsHandsetAllowed")
                    col.DataType = System.Type.GetType("System.Boolean")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("Code") Then
                    col = New DataColumn("Code")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If

            End If
            ' OfferID, FOCAmount, UpgradePremium and FOCAmountBeforeDeductMargin may already exist
            ' from the tblFetchOffer block. The Contains checks let both blocks run together.
            ' OfferValue is created only here.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                If Not dtConnection.Columns.Contains("OfferID") Then
                    col = New DataColumn("OfferID")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If
                If Not dtConnection.Columns.Contains("FOCAmount") Then
                    col = New DataColumn("FOCAmount")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("UpgradePremium") Then
                    col = New DataColumn("UpgradePremium")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("OfferValue") Then
                    col = New DataColumn("OfferValue")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                    col = New DataColumn("FOCAmountBeforeDeductMargin")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

            End If

            ' ExistingCustomer is added without any condition because it is always assigned near
            ' the end of the method.
            If Not dtConnection.Columns.Contains("ExistingCustomer") Then
                col = New DataColumn("ExistingCustomer")
                col.DataType = System.Type.GetType("System.Boolean")
                dtConnection.Columns.Add(col)
            End If

            Dim dr As DataRow
            ' In edit mode the row must already exist. Select(...)(0) throws if no row has that
            ' ConnectionID, and the exception goes to the caller.
            If bIsEditConnection Then
                dr = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            Else
                dr = dtConnection.NewRow()
                ' A new row already carries the ConnectionID that the table's column settings give
                ' it. Storing it in iConnectionID lets later edit calls find this row again with
                ' the Select above.
                iConnectionID = dr("ConnectionID")
                dr("SaleOrderID") = iSaleOrderID
            End If

            ' The definition row decides the connection type and whether the connection is prepay.
            ' A missing iConnectionDefinitionID throws here, before any value is written to dr.
            Dim drNewConnection As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

            dr("ConnectionDefinitionID") = drNewConnection("ConnectionDefinitionID")
            dr("ConnectionTypeID") = drNewConnection("ConnectionTypeID")
            dr("bPrePay") = drNewConnection("bPrePay")
            dr("SiteID") = cSession.LogedInSiteID
            dr("EmployeeID") = cSession.LogedInEmployeeID
            ' A customer ID of 0 means no customer is attached, so the column gets DBNull instead
            ' of 0.
            dr("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            dr("bActive") = 1
            dr("CreditCheckReference") = txtCreditReference.Text.Trim()
            dr("Reference") = txtAgreementReferenceNo.Text.Trim
            dr("AlternativeReference") = txtAlternativeAgreementReferenceNo.Text.Trim()
            dr("PhoneNumber") = txtPhoneNo.Text.Trim()
            ' The SIM card phone number is recorded only for process 13 when a PAC number has been
            ' entered. In other cases the column keeps its previous or default value.
            If intTariffEbusinessProcessID = 13 And Not txtPACNumber.Text.Trim = "" Then
                dr("PhoneNumberSimCard") = strPhoneNoSimCard.Trim
            End If
            dr("ExistingPhoneNumberForPort") = txtExistingPortPhoneNo.Text.Trim
            dr("PACNumber") = txtPACNumber.Text.Trim
            ' When a DateTimePicker's check box is cleared, its date is stored as DBNull rather
            ' than as the picker's visible value.
            dr("PACExpiryDate") = IIf(dtpPACExpiryDate.Checked, dtpPACExpiryDate.Value, DBNull.Value)
            dr("PortEstimatedActivationDate") = IIf(dtpEstimatedActivationDate.Checked, dtpEstimatedActivationDate.Value, DBNull.Value)
            dr("ExistingPhoneNumberForUpgrade") = txtPhoneNo.Text.Trim
            dr("UserName") = txtUserName.Text.Trim()
            ' Prepay connections have no renewal date. Other connections take the renewal date
            ' from the renewal picker.
            If drNewConnection("bPrePay") Then
                dr("RenewalDate") = DBNull.Value
            Else
                dr("RenewalDate") = dtpConnectionRenewalDate.Value
            End If
            ' When no billing date has been set, billing defaults to three days after the
            ' connection date; for example, a connection on the 10th bills on the 13th. The date
            ' is stored as text in dd-MMM-yyyy form.
            If dteBillingdate = DateTime.MinValue Then
                dr("BillingDate") = Format((dtpConnectionDate.Value.AddDays(3)), "dd-MMM-yyyy")
            Else
                dr("BillingDate") = Format((DtpBillingDate.Value), "dd-MMM-yyyy")
            End If
            dr("RegisteredDate") = DateTime.Now
            dr("ActivatedDate") = dtpConnectionDate.Value
            ' cmbTariffSearch.Tag must hold a Product. If it is Nothing or another type, CType
            ' fails and the save stops.
            dr("MainTariffID") = CType(cmbTariffSearch.Tag, Product).pProductID
            dr("NetworkSaleID") = mstrNetworkSaleID
            ' Only the two recognised tariff types are kept. Any other text in the combo is stored
            ' as an empty string.
            If cmbTariffType.Text.Trim = "Contract" Or cmbTariffType.Text.Trim = "Pay as you go" Then
                dr("PortExsistingTariffType") = cmbTariffType.Text.Trim
            Else
                dr("PortExsistingTariffType") = ""
            End If
            dr("PortExsistingNetworkID") = CInt(cmdOtherNetworks.SelectedValue)
            ' An empty deposit box is saved as 0. Text that is not numeric makes CDec throw.
            dr("Deposit") = CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))

            dr("ConnectionStatusID") = 2
            dr("TariffSupplierProductCode") = strTarieffSupplierProductCode
            dr("EMEINumber") = strIMEI
            dr("SIMSerialNumber") = strSerialNo
            ' Every branch stores the agreement reference as NetworkVendorTransactionID. Only
            ' manual sales and manual credit checks also clear strVendorTransactionID.
            If Not chkManualCreditCheckWithoutConnect.Checked And Not bIsManualSale Then
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
                Else
                    dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
                End If
            Else
                strVendorTransactionID = ""
                dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
            End If

            ' The combo's selected position is stored, not its text. With no selection the value
            ' is -1.
            dr("CreditCheckResult") = cmbCreditStatus.SelectedIndex
            dr("TariffEbusinessProcessID") = intTariffEbusinessProcessID
            ' Val reads only a leading number, so "3 lines" gives 3 and text with no leading
            ' digits gives 0.
            dr("NumberOfConnection") = Val(txtNumberOfConnectionsRequired.Text)

            dr("NetworkID") = iNetworkID

            Dim iIndex As Integer

            Dim strSKUNo As String = ""
            Dim strServiceCodePlusStatus As String = ""
            Dim drRows() As DataRow
            ' ServiceOptions is built as a string with µ between entries. Each checked tariff
            ' option is looked up in the cached tblProduct table. Its IntegSupplierProductCode is
            ' appended only when dsTariffAndOptions has no tblServiceCodeStatus; otherwise the
            ' checked items add nothing in this loop.
            For Each iIndex In chkTariffOptions.CheckedIndices

                If cSession.dsCache IsNot Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                    drRows = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & CType(DirectCast(chkTariffOptions.Items.Item(iIndex), cListItems).ItemData, Product).pProductID.ToString())
                    If drRows.Length > 0 Then
                        If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then

                        Else
                            strServiceCodePlusStatus = strServiceCodePlusStatus + drRows(0)("IntegSupplierProductCode") + "µ"

                        End If

                    End If
                End If

            Next

            ' Each service whose ProductExist is '1' is appended as
            ' ServiceCode~Status~^ServiceType^µ, with Status written as 1 or 0. For example, code
            ' A, Status True and type B give "A~1~^B^µ". When the loop above has already added
            ' codes, these entries follow them in the same string.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then
                Dim drSST() As DataRow = dsTariffAndOptions.Tables("tblServiceCodeStatus").Select("ProductExist = '1'")
                If drSST.Length > 0 Then
                    For Each drS As DataRow In drSST
                        strServiceCodePlusStatus = strServiceCodePlusStatus + drS("ServiceCode") + "~" + IIf(drS("Status") = True, "1", "0") + "~" + "^" + drS("ServiceType") + "^µ"
                    Next

                End If
            End If

            dr("ServiceOptions") = (strServiceCodePlusStatus)
            ' Only the first row of each offer, price and tariff table is used. Any further rows
            ' are ignored.
            If Not dsTariffAndOptions Is Nothing Then

                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                    dr("OfferID") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferID")
                    dr("FOCAmount") = dFOCAmountForConnectionTable
                    dr("UpgradePremium") = dUpgradePremiumForSale
                    ' The note starts with Code when it is present and not empty, and falls back
                    ' to CurrentPricePlanCode when it is null or empty. Both forms read as "code -
                    ' description,£value".
                    If IIf(IsDBNull(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")), "", dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) = "" Then
                        dr("Note") = CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("CurrentPricePlanCode")) & " - " & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription")) & ",£" & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue"))

                    Else
                        dr("Note") = CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) & " - " & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription")) & ",£" & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue"))

                    End If

                    dr("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                    dr("IsHandsetAllowed") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")
                    dr("Code") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")
                End If

                ' This block runs after the tblFetchOffer block. When both tables have rows, the
                ' OfferID from tblGetPrice replaces the one from tblFetchOffer, and OfferValue is
                ' set only from this table.
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                    dr("OfferID") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferID")
                    dr("FOCAmount") = dFOCAmountForConnectionTable
                    dr("UpgradePremium") = dUpgradePremiumForSale
                    dr("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                    dr("OfferValue") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferValue")
                End If
                Dim decnetworkDeposit As Decimal = 0
                ' The recurring and usage payment types come from the first tariff row. When
                ' tblTariff is missing or empty, both columns are left unchanged.
                If dsTariffAndOptions.Tables.Contains("tblTariff") AndAlso dsTariffAndOptions.Tables("tblTariff").Rows.Count > 0 Then
                    dr("RecurringPaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("RecurringPaymentType")
                    dr("UsagePaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("UsagePaymentType")
                    decnetworkDeposit = dsTariffAndOptions.Tables("tblTariff").Rows(0)("DepositAmount")
                End If
            End If

            ' The existing-customer web call runs only for process 13, and only when iCustomerID
            ' differs from the last customer checked. intExistCustomerCheck holds that last
            ' customer, so saving again for the same customer skips the call and keeps the panel's
            ' earlier state.
            If (iCustomerID <> intExistCustomerCheck) And intEBusinessProcessID = 13 Then
                Dim dsConnectionInfo As DataSet = oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)

                If Not dsConnectionInfo Is Nothing Then
                    ' Any row in tblConnection marks the customer as existing, fills in their
                    ' first phone number and locks the checkbox. No rows clears the flag and lets
                    ' the user set it.
                    If dsConnectionInfo.Tables("tblConnection").Rows.Count > 0 Then
                        UcCustomerPanel2.IsExistingCustomer = True
                        UcCustomerPanel2.EnableIsExistingCustomer = False
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsConnectionInfo.Tables("tblConnection").Rows(0)("PhoneNumber")), "", dsConnectionInfo.Tables("tblConnection").Rows(0)("PhoneNumber"))

                    Else
                        UcCustomerPanel2.IsExistingCustomer = False
                        UcCustomerPanel2.EnableIsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = ""

                    End If
                End If
            End If

            ' A row is flagged as an existing customer when the panel says so or when the
            ' definition's connection type is 2; a null type counts as 0. Otherwise the flag is
            ' False.
            If UcCustomerPanel2.IsExistingCustomer OrElse IIf(IsDBNull(drNewConnection("ConnectionTypeID")), 0, drNewConnection("ConnectionTypeID")) = 2 Then
                dr("ExistingCustomer") = True

            ElseIf Not UcCustomerPanel2.IsExistingCustomer Then
                dr("ExistingCustomer") = False
            End If

            dr("bOverridenHandsetTariffRestriction") = chkOverrideHTRestrictions.Checked

            ' An edited row already belongs to dtConnection, so only a new row is added. Adding an
            ' edited row again would throw.
            If Not bIsEditConnection Then dtConnection.Rows.Add(dr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
