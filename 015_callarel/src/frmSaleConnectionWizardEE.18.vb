' Builds or updates a single connection row in dtConnection from the sale wizard's controls and
' the form's state. Missing columns are added to dtConnection first. Offer columns are added only
' when dsTariffAndOptions has rows in tblFetchOffer or tblGetPrice. The object-typed columns are
' added only when their source collection is not Nothing. Edit mode rewrites the existing row
' whose ConnectionID is iConnectionID; otherwise a new row is filled, its ConnectionID is saved in
' iConnectionID, and the row is appended as the last step. Along the way the ExistingCustomer web
' service may be called, and the result updates UcCustomerPanel2 and intExistCustomerCheck. With
' Option Compare Text, every string "=" and "<>" test in this file ignores case.
Option Compare Text

#Region "Imports"

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.ServiceProcess
Imports System.Math

#End Region

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Methods"

    ''' <summary>
    ''' Returns True once the row is written; on any exception the message is shown and the function
    ''' ends with its default value False. The columns are added before NewRow is called because a
    ''' new row only gets the columns the table has at that moment. Columns such as ConnectionID,
    ''' SaleOrderID, PhoneNumber and Note are written but never added here, so dtConnection must
    ''' already have them.
    ''' </summary>
    Private Function SetConnectionData() As Boolean
        Try
            Dim drNewConn, drConnDef As DataRow
            Dim strPhoneNo As String
            Dim colTariffSupplierProductCode As DataColumn
            Dim colEMEINumber As DataColumn
            Dim colSIMSerialNumber As DataColumn
            Dim colServiceOptions As DataColumn
            Dim colCreditCheckResult As DataColumn
            Dim colTariffEbusinessProcessID As DataColumn
            Dim colNumberOfConnection As DataColumn
            Dim colPhoneNumberSimCard As DataColumn
            Dim colRecurringPaymentType As DataColumn
            Dim colUsagePaymentType As DataColumn
            Dim colNetworkID As DataColumn
            Dim colOfferID As DataColumn
            Dim colFOCAmount As DataColumn
            Dim colUpgradePremium As DataColumn
            Dim strServicesQueryCode As String
            Dim strServiceCodeDefinition As String
            Dim drServiceRows As DataRow()
            Dim drServiceRow As DataRow

            ' Each column is added only when it is missing, so a second call (for example when the
            ' same connection is edited again) does not make Columns.Add throw for a duplicate
            ' name. The column type comes from Type.GetType on the type's full name.
            If Not dtConnection.Columns.Contains("TariffSupplierProductCode") Then
                colTariffSupplierProductCode = New DataColumn("TariffSupplierProductCode")
                colTariffSupplierProductCode.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colTariffSupplierProductCode)
            End If

            If Not dtConnection.Columns.Contains("EMEINumber") Then
                colEMEINumber = New DataColumn("EMEINumber")
                colEMEINumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colEMEINumber)
            End If

            If Not dtConnection.Columns.Contains("SIMSerialNumber") Then
                colSIMSerialNumber = New DataColumn("SIMSerialNumber")
                colSIMSerialNumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colSIMSerialNumber)
            End If

            If Not dtConnection.Columns.Contains("ServiceOptions") Then
                colServiceOptions = New DataColumn("ServiceOptions")
                colServiceOptions.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colServiceOptions)
            End If

            ' CreditCheckResult is Int32 because it later receives cmbCreditStatus.SelectedIndex,
            ' not the status text.
            If Not dtConnection.Columns.Contains("CreditCheckResult") Then
                colCreditCheckResult = New DataColumn("CreditCheckResult")
                colCreditCheckResult.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(colCreditCheckResult)
            End If

            If Not dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                colTariffEbusinessProcessID = New DataColumn("TariffEbusinessProcessID")
                colTariffEbusinessProcessID.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(colTariffEbusinessProcessID)
            End If
            If Not dtConnection.Columns.Contains("NumberOfConnection") Then
                colNumberOfConnection = New DataColumn("NumberOfConnection")
                colNumberOfConnection.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(colNumberOfConnection)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                colPhoneNumberSimCard = New DataColumn("PhoneNumberSimCard")
                colPhoneNumberSimCard.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colPhoneNumberSimCard)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                colPhoneNumberSimCard = New DataColumn("PhoneNumberSimCard")
                colPhoneNumberSimCard.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colPhoneNumberSimCard)
            End If
            If Not dtConnection.Columns.Contains("RecurringPaymentType") Then
                colRecurringPaymentType = New DataColumn("RecurringPaymentType")
                colRecurringPaymentType.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colRecurringPaymentType)
            End If

            If Not dtConnection.Columns.Contains("UsagePaymentType") Then
                colUsagePaymentType = New DataColumn("UsagePaymentType")
                colUsagePaymentType.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(colUsagePaymentType)
            End If

            If Not dtConnection.Columns.Contains("NetworkID") Then
                colNetworkID = New DataColumn("NetworkID")
                colNetworkID.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(colNetworkID)
            End If
            ' SimSwapDelay is a string column because it receives cmbSimSwapDelay.Text, or DBNull
            ' when no SIM swap applies.
            If Not dtConnection.Columns.Contains("SimSwapDelay") Then
                Dim ColSimSwapDelay As New DataColumn("SimSwapDelay")
                ColSimSwapDelay.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(ColSimSwapDelay)
            End If

            ' These offer columns are added under the same test (tblFetchOffer exists and has at
            ' least one row) that guards the writes further down, so those writes always find
            ' their columns.
            If dsTariffAndOptions IsNot Nothing Then

                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        If Not dtConnection.Columns.Contains("OfferID") Then
                            colOfferID = New DataColumn("OfferID")
                            colOfferID.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(colOfferID)
                        End If

                        If Not dtConnection.Columns.Contains("FOCAmount") Then
                            colFOCAmount = New DataColumn("FOCAmount")
                            colFOCAmount.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(colFOCAmount)
                        End If

                        If Not dtConnection.Columns.Contains("UpgradePremium") Then
                            colUpgradePremium = New DataColumn("UpgradePremium")
                            colUpgradePremium.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(colUpgradePremium)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                            Dim FOCAmountBeforeDeductMargin As DataColumn

                            FOCAmountBeforeDeductMargin = New DataColumn("FOCAmountBeforeDeductMargin")
                            FOCAmountBeforeDeductMargin.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(FOCAmountBeforeDeductMargin)
                        End If
                        If Not dtConnection.Columns.Contains("IsHandsetAllowed") Then
                            Dim IsHandsetAllowed As DataColumn
                            IsHandsetAllowed = New DataColumn("IsHandsetAllowed")
                            IsHandsetAllowed.DataType = System.Type.GetType("System.Boolean")
                            dtConnection.Columns.Add(IsHandsetAllowed)
                        End If
                        If Not dtConnection.Columns.Contains("Code") Then
                            Dim Code As DataColumn
                            Code = New DataColumn("Code")
                            Code.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(Code)
                        End If
                        If Not dtConnection.Columns.Contains("EarlyUpgradeFee") Then
                            Dim EarlyUpgradeFee As DataColumn
                            EarlyUpgradeFee = New DataColumn("EarlyUpgradeFee")
                            EarlyUpgradeFee.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(EarlyUpgradeFee)
                        End If
                    End If
                End If
            End If
            ' tblGetPrice needs OfferID, FOCAmount, UpgradePremium and
            ' FOCAmountBeforeDeductMargin, the same columns tblFetchOffer uses, and the Contains
            ' checks stop them being added twice when both tables have rows; only OfferValue
            ' belongs to this branch alone.
            If dsTariffAndOptions IsNot Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                        If Not dtConnection.Columns.Contains("OfferID") Then
                            colOfferID = New DataColumn("OfferID")
                            colOfferID.DataType = System.Type.GetType("System.String")
                            dtConnection.Columns.Add(colOfferID)
                        End If

                        If Not dtConnection.Columns.Contains("FOCAmount") Then
                            colFOCAmount = New DataColumn("FOCAmount")
                            colFOCAmount.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(colFOCAmount)
                        End If

                        If Not dtConnection.Columns.Contains("UpgradePremium") Then
                            colUpgradePremium = New DataColumn("UpgradePremium")
                            colUpgradePremium.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(colUpgradePremium)
                        End If
                        If Not dtConnection.Columns.Contains("OfferValue") Then
                            Dim colOfferValue As DataColumn
                            colOfferValue = New DataColumn("OfferValue")
                            colOfferValue.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(colOfferValue)
                        End If
                        If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                            Dim FOCAmountBeforeDeductMargin As DataColumn

                            FOCAmountBeforeDeductMargin = New DataColumn("FOCAmountBeforeDeductMargin")
                            FOCAmountBeforeDeductMargin.DataType = System.Type.GetType("System.Decimal")
                            dtConnection.Columns.Add(FOCAmountBeforeDeductMargin)
                        End If

                    End If
                End If
            End If
            ' ExistingCustomer is always present, because it is written on most paths near the end
            ' whatever the offer data holds.
            If Not dtConnection.Columns.Contains("ExistingCustomer") Then
                Dim ColExistingCustomer As DataColumn
                ColExistingCustomer = New DataColumn("ExistingCustomer")
                ColExistingCustomer.DataType = System.Type.GetType("System.Boolean")
                dtConnection.Columns.Add(ColExistingCustomer)
            End If

            ' The Resulted* columns are Object-typed so that the row can hold references to whole
            ' in-memory collections; each one is added only if its source is not Nothing at this
            ' call.
            If dtTariffPub IsNot Nothing Then
                If Not dtConnection.Columns.Contains("ResultedTariffs") Then
                    Dim colResultedTariffs As DataColumn
                    colResultedTariffs = New DataColumn("ResultedTariffs")
                    colResultedTariffs.DataType = System.Type.GetType("System.Object")
                    dtConnection.Columns.Add(colResultedTariffs)
                End If
            End If
            If listDictionaryServiceOption IsNot Nothing Then
                If Not dtConnection.Columns.Contains("ResultedServices") Then
                    Dim colResultedServices As DataColumn
                    colResultedServices = New DataColumn("ResultedServices")
                    colResultedServices.DataType = System.Type.GetType("System.Object")
                    dtConnection.Columns.Add(colResultedServices)
                End If
            End If

            If pubResultTariff IsNot Nothing Then
                If Not dtConnection.Columns.Contains("ResultedTariffsList") Then
                    Dim colResultedTariffsList As DataColumn
                    colResultedTariffsList = New DataColumn("ResultedTariffsList")
                    colResultedTariffsList.DataType = System.Type.GetType("System.Object")
                    dtConnection.Columns.Add(colResultedTariffsList)
                End If
            End If

            If dtService IsNot Nothing Then
                If Not dtConnection.Columns.Contains("ResultedServicesTable") Then
                    Dim colResultedServicesTable As DataColumn
                    colResultedServicesTable = New DataColumn("ResultedServicesTable")
                    colResultedServicesTable.DataType = System.Type.GetType("System.Object")
                    dtConnection.Columns.Add(colResultedServicesTable)
                End If
            End If
            ' In edit mode the row comes from a filter built as "ConnectionID=" plus the value; if
            ' no row matches, indexing (0) throws and the Catch reports it.
            If bIsEditConnection = True Then
                drNewConn = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            Else
                ' NewRow returns a detached row with the table's defaults, so ConnectionID here is
                ' whatever the column's default or auto-increment setting gives. Storing it in
                ' iConnectionID lets a later edit call find this row through the Select above.
                drNewConn = dtConnection.NewRow
                iConnectionID = drNewConn("ConnectionID")
                drNewConn("SaleOrderID") = iSaleOrderID
            End If
            ' The definition row supplies the ID, the connection type and the prepay flag; as with
            ' the edit lookup, a missing definition throws at (0).
            drConnDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            drNewConn("ConnectionDefinitionID") = drConnDef("ConnectionDefinitionID")
            drNewConn("ConnectionTypeID") = drConnDef("ConnectionTypeID")
            drNewConn("bPrePay") = drConnDef("bPrePay")
            drNewConn("SiteID") = cSession.LogedInSiteID
            drNewConn("EmployeeID") = cSession.LogedInEmployeeID
            ' A customer ID of 0 means no customer and is stored as DBNull: 0 gives DBNull and 42
            ' gives 42.
            drNewConn("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            drNewConn("bActive") = 1
            drNewConn("CreditCheckReference") = txtCreditReference.Text.Trim()
            drNewConn("Reference") = txtAgreementReferenceNo.Text.Trim()
            drNewConn("AlternativeReference") = txtAlternativeAgreementReferenceNo.Text.Trim()

            ' The phone number is chosen in this order: an upgrade with an upgrade type selected,
            ' then a migrate with an upgrade type selected, then any typed PAC (which uses the
            ' porting number), then txtPhoneNo. For example, a plain new connection with a PAC
            ' entered stores txtExistingPortPhoneNo.
            If tConnectionType = mCommon.ConnectionTypes.UPGRADE AndAlso cmbUpgradeType.SelectedValue > 0 Then
                If rbtNewPhoneNo.Checked = True Then
                    strPhoneNo = txtNewPhoneNumber.Text
                ElseIf rbtExistingPhone.Checked Then
                    ' When editing, the combo's displayed text is used. For a new connection the
                    ' selected item must be a DataRowView with a PhoneNumber field; if nothing is
                    ' selected, .Row fails and the Catch reports it.
                    If bIsEditConnection Then
                        strPhoneNo = cmbCalritroExistingPhoneNo.Text
                    Else
                        Dim SalestarExistingPhoneNumberDataRow As DataRow
                        SalestarExistingPhoneNumberDataRow = CType(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView).Row
                        strPhoneNo = SalestarExistingPhoneNumberDataRow("PhoneNumber")
                    End If
                End If

                drNewConn("PhoneNumber") = strPhoneNo
            ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE AndAlso cmbUpgradeType.SelectedValue > 0 Then
                Dim strMigratePhoneNum As String = txtMigratePhoneNumber.Text

                drNewConn("PhoneNumber") = strMigratePhoneNum
                'for PAC validation
            ElseIf Not txtPACNumber.Text.Trim = "" Then
                drNewConn("PhoneNumber") = txtExistingPortPhoneNo.Text.Trim
            Else
                drNewConn("PhoneNumber") = txtPhoneNo.Text.Trim
            End If
            'Save the SIM card phone number received after creating the connection
            If (intTariffEbusinessProcessID = 13 Or intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) And txtPACNumber.Text.Trim <> "" Then
                drNewConn("PhoneNumberSimCard") = strPhoneNoSimCard.Trim
            End If
            drNewConn("ExistingPhoneNumberForPort") = txtExistingPortPhoneNo.Text.Trim
            drNewConn("PACNumber") = txtPACNumber.Text.Trim
            ' An unchecked date picker means no date, so DBNull is stored; a checked one stores
            ' its value.
            drNewConn("PACExpiryDate") = IIf(dtpPACExpiryDate.Checked = True, dtpPACExpiryDate.Value, DBNull.Value)
            drNewConn("PortEstimatedActivationDate") = IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, DBNull.Value)
            drNewConn("ExistingPhoneNumberForUpgrade") = txtPhoneNo.Text.Trim
            drNewConn("UserName") = txtUserName.Text.Trim

            ' Prepay definitions get no renewal date; every other definition takes the renewal
            ' picker's value.
            If drConnDef("bPrePay") Then
                drNewConn("RenewalDate") = DBNull.Value
            Else
                drNewConn("RenewalDate") = dtpConnectionRenewalDate.Value
            End If



            ' Date.MinValue in dteBillingdate means no billing date was chosen, so billing falls
            ' three days after the connection date; a connection on the 29th of a 31-day month
            ' bills on the 1st of the next month. Both branches store text in dd-MMM-yyyy form,
            ' using the current culture's short month name.
            If dteBillingdate = Date.MinValue Then
                drNewConn("BillingDate") = Format(DirectCast(dtpConnectionDate.Value, DateTime).AddDays(3), "dd-MMM-yyyy")
            Else
                drNewConn("BillingDate") = Format(DtpBillingDate.Value, "dd-MMM-yyyy")
            End If
            drNewConn("RegisteredDate") = Date.Now
            drNewConn("ActivatedDate") = dtpConnectionDate.Value
            ' cmbTariffSearch.Tag must hold a Product; any other object makes the CType throw.
            drNewConn("MainTariffID") = CType(cmbTariffSearch.Tag, Product).pProductID

            drNewConn("NetworkSaleID") = mstrNetworkSaleID


            ' Only "Contract" and "Pay as you go" are kept, matched without regard to case under
            ' Option Compare Text; any other text is stored as an empty string.
            If Not (cmbTariffType.Text.Trim = "Contract" Or cmbTariffType.Text.Trim = "Pay as you go") Then
                drNewConn("PortExsistingTariffType") = ""

            Else
                drNewConn("PortExsistingTariffType") = cmbTariffType.Text.Trim
            End If
            ' CInt turns a Nothing SelectedValue into 0.
            drNewConn("PortExsistingNetworkID") = CInt(cmdOtherNetworks.SelectedValue)
            ' An empty deposit label stores 0; any other text goes through CDec and throws if it
            ' is not numeric.
            drNewConn("Deposit") = CDec(IIf(lblDeposit.Text = "", 0, Me.lblDeposit.Text))
            drNewConn("ConnectionStatusID") = ConnectionStatuses.PENDING
            drNewConn("TariffSupplierProductCode") = strTarieffSupplierProductCode
            drNewConn("EMEINumber") = strIMEI
            drNewConn("SIMSerialNumber") = strSerialNo
            drNewConn("EuFee") = GetUnitVAT(EuFee, New Decimal(20))
            ' A SIM swap delay is recorded only for an upgrade or migrate where both an upgrade
            ' type and a SIM are selected; otherwise DBNull is stored.
            If (Me.tConnectionType = mCommon.ConnectionTypes.UPGRADE AndAlso cmbUpgradeType.SelectedValue > 0 AndAlso cmbSIM.SelectedValue > 0) Or (Me.tConnectionType = mCommon.ConnectionTypes.MIGRATE AndAlso cmbUpgradeType.SelectedValue > 0 AndAlso cmbSIM.SelectedValue > 0) Then
                drNewConn("SimSwapDelay") = Me.cmbSimSwapDelay.Text
            Else
                drNewConn("SimSwapDelay") = DBNull.Value
            End If
            ' A manual sale clears both the stored vendor transaction ID and the form field, so
            ' code that reads strVendorTransactionID later also sees it empty. Other sales keep
            ' the ID only for process IDs 11, 13 and EE_EBUSINESS_PROCESS_ID.
            If bIsManualSale = False Then
                If (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13 OrElse intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) Then
                    drNewConn("NetworkVendorTransactionID") = strVendorTransactionID
                Else
                    drNewConn("NetworkVendorTransactionID") = ""
                End If
            Else
                strVendorTransactionID = ""
                drNewConn("NetworkVendorTransactionID") = ""
            End If
            ' The index depends on the combo's item order, and -1 is stored when nothing is
            ' selected.
            drNewConn("CreditCheckResult") = cmbCreditStatus.SelectedIndex
            drNewConn("TariffEbusinessProcessID") = intTariffEbusinessProcessID
            ' Val reads the leading numeric part of the text, so "3 lines" gives 3 and blank or
            ' non-numeric text gives 0.
            drNewConn("NumberOfConnection") = Val(txtNumberOfConnectionsRequired.Text)
            drNewConn("NetworkID") = iNetworkID
            strServicesQueryCode = ""
            strServiceCodeDefinition = ""
            ' Only rows flagged ProductExist = '1' take part. The result is empty when the table
            ' is Nothing, has no rows or has no flagged row.
            If dtServiceCodeStatus IsNot Nothing AndAlso dtServiceCodeStatus.Rows.Count > 0 Then
                drServiceRows = dtServiceCodeStatus.Select("ProductExist = '1'")
                If drServiceRows.Length > 0 Then
                    For Each drServiceRow In drServiceRows
                        ' Each matched service adds code~flag~^type^µ, with flag 1 when Status is
                        ' True. For example, code AB with Status True and type X gives
                        ' "AB~1~^X^µ". ServiceType is read from each matched row.
                        strServiceCodeDefinition = strServiceCodeDefinition + drServiceRow("ServiceCode") + "~" + IIf(drServiceRow("Status") = True, "1", "0") + "~" + "^" + drServiceRow("ServiceType") + "^µ"
                    Next
                End If
            End If
            ' Every entry ends with its own µ terminator, so two services give two concatenated
            ' entries with no extra separator between them.
            drNewConn("ServiceOptions") = strServiceCodeDefinition
            ' Both offer tables can be present. tblGetPrice is handled second, so its OfferID,
            ' FOCAmount, UpgradePremium and FOCAmountBeforeDeductMargin overwrite the values taken
            ' from tblFetchOffer.
            If dsTariffAndOptions IsNot Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        drNewConn("OfferID") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferID")
                        drNewConn("FOCAmount") = Me.dFOCAmountForConnectionTable
                        drNewConn("UpgradePremium") = dUpgradePremiumForSale

                        ' The note's prefix is the offer's Code, or CurrentPricePlanCode when Code
                        ' is DBNull or empty. Code X1, description Promo and value 10 give "X1 -
                        ' Promo," then the ChrW(163) character, then "10". Only the first offer
                        ' row is read.
                        If IIf(IsDBNull(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")), "", dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) = "" Then
                            drNewConn("Note") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("CurrentPricePlanCode") & " - " & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription") & "," & ChrW(163) & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue")
                        Else
                            drNewConn("Note") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code") & " - " & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription") & "," & ChrW(163) & dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue")
                        End If
                        drNewConn("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                        drNewConn("IsHandsetAllowed") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")

                        ' Code is copied as it is, so a DBNull code stays DBNull here even though
                        ' the note fell back to the price plan code.
                        drNewConn("Code") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")
                        drNewConn("EarlyUpgradeFee") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("EarlyUpgradeFee")
                    End If
                End If
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then

                        drNewConn("OfferID") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferID")
                        drNewConn("FOCAmount") = Me.dFOCAmountForConnectionTable
                        drNewConn("UpgradePremium") = dUpgradePremiumForSale
                        drNewConn("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                        drNewConn("OfferValue") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferValue")
                    End If
                End If
            End If



            ' The selected tariff's ProductCode is looked up in the cached tblProduct and matched
            ' to a price plan by PricePlanCode. SingleOrDefault throws if two plans share the
            ' code. If none matches, the payment type columns keep their previous values, which
            ' are DBNull on a new row.
            If pubResultTariff IsNot Nothing AndAlso pubResultTariff.Count > 0 Then
                Dim dr As DataRow()
                dr = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & CType(cmbTariffSearch.Tag, Product).pProductID)
                If dr.Length > 0 Then
                    Dim colPricePlan = (From p In pubResultTariff Where p.PricePlanCode = dr(0)("ProductCode").ToString() Select p).SingleOrDefault
                    If colPricePlan IsNot Nothing Then
                        drNewConn("RecurringPaymentType") = colPricePlan.RecurringPaymentType
                        drNewConn("UsagePaymentType") = colPricePlan.UsagePaymentType
                    End If
                End If
            End If
            drNewConn("Deposit") = CDec(IIf(lblDeposit.Text = "", 0, Me.lblDeposit.Text))
            ' The web service is called only for the EE process and only when the customer differs
            ' from the last one checked. With intExistCustomerCheck at 42, customer 42 skips the
            ' call; customer 43 makes the call and then records 43.
            If Not (iCustomerID = intExistCustomerCheck OrElse intEBusinessProcessID <> EE_EBUSINESS_PROCESS_ID) Then
                Dim ExistDs As DataSet
                ExistDs = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                If ExistDs IsNot Nothing Then
                    ' If the result has no tblConnection table, the row count access fails and the
                    ' Catch reports it. Either branch records the checked customer so the call is
                    ' not repeated.
                    If ExistDs.Tables("tblConnection").Rows.Count > 0 Then
                        ' At least one connection marks the customer as existing, locks that
                        ' setting on the panel and shows the first connection's phone number
                        ' (blank when DBNull).
                        UcCustomerPanel2.IsExistingCustomer = True
                        UcCustomerPanel2.EnableIsExistingCustomer = False
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(ExistDs.Tables("tblConnection").Rows(0)("PhoneNumber")), "", ExistDs.Tables("tblConnection").Rows(0)("PhoneNumber"))
                    Else
                        ' No connections clears the flag and lets the user set it by hand.
                        UcCustomerPanel2.IsExistingCustomer = False
                        UcCustomerPanel2.EnableIsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = ""
                    End If
                End If
            End If
            ' ExistingCustomer is also forced True when the definition's ConnectionTypeID is 2; a
            ' DBNull type counts as 0.
            If UcCustomerPanel2.IsExistingCustomer = True OrElse IIf(IsDBNull(drConnDef("ConnectionTypeID")), 0, drConnDef("ConnectionTypeID")) = 2 Then
                drNewConn("ExistingCustomer") = True
            ElseIf UcCustomerPanel2.IsExistingCustomer = False Then
                drNewConn("ExistingCustomer") = False
            End If
            ' The Resulted* values are written only if their column exists. The columns are added
            ' conditionally, and they stay on the table from earlier calls.
            If dtConnection.Columns.Contains("ResultedTariffs") = True Then
                drNewConn("ResultedTariffs") = dtTariffPub

            End If
            If dtConnection.Columns.Contains("ResultedServices") = True Then
                drNewConn("ResultedServices") = listDictionaryServiceOption

            End If
            If dtConnection.Columns.Contains("ResultedTariffsList") = True Then
                drNewConn("ResultedTariffsList") = pubResultTariff

            End If
            If dtConnection.Columns.Contains("ResultedServicesTable") = True Then
                drNewConn("ResultedServicesTable") = dtService

            End If
            ' Only a new row is added, and only after every field has been set, so a failure
            ' partway through leaves no half-filled new row in the table. An edited row is changed
            ' in place, and any fields already written before a failure stay changed.
            If bIsEditConnection = False Then
                dtConnection.Rows.Add(drNewConn)
            End If
            Return True
        Catch ex As Exception
            ' The Catch shows the message but has no Return, so callers get False.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#End Region

End Class
