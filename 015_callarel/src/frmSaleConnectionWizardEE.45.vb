' Restores a saved credit-check record into the connection wizard so a sale can resume without
' running the credit check again. It first validates the customer tabs and saves the customer. It
' then rebuilds a single ContractInfo and its CreditCheck from the first row of
' dsNetworkIntegCreditClassByID and hands the result to SetCreditCheckresults. For NEW_ or MIGRATE
' connections whose restored status is 1, it asks the network service for available plans and
' matches them to the local tariff rows, filling dtTariffPub and pubResultTariff and rebinding
' cmbTariffSearch to them. UPGRADE connections only rebuild the credit-check result. Both paths
' share the form fields ContractInfo, strVendorTransactionID and the progress flags in mCommon,
' and end on the product tab.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "SetTabDetailsForAutoLoad"

    ''' <summary>
    ''' Everything below reads Tables(0).Rows(0) of dsNetworkIntegCreditClassByID, so that table
    ''' must hold at least one row. Rows(0) is first read at the iConnections line, outside the
    ''' inner Try blocks, so an empty table raises an exception that the outer handler rethrows to
    ''' the caller instead of showing a message.
    ''' </summary>
    Private Sub SetTabDetailsForAutoLoad()
        Try
            Dim bvalidate As Boolean
            ' ValidateTabsOnChange is negated, so bvalidate is True when that check returns False,
            ' and the method stops before anything is restored.
            bvalidate = Not ValidateTabsOnChange()

            If bvalidate = True Then

                ' The current tab index is saved in tpPreviousTabPage before the Edit Customer
                ' button is clicked in code, and the method then returns with nothing loaded.
                tpPreviousTabPage = tcConectionWizard.SelectedIndex
                btnEditCustomer.PerformClick()
                tcConectionWizard.TabPages.Item("tpgCustomer").Select()
                Return
            End If
            ' The Then branch is empty on purpose: the method goes on only when the bank details
            ' were both checked (mbBankValided) and found valid (mbBankValid); any other
            ' combination returns to the customer tab.
            If UcCustomerPanel2.mbBankValided = True And UcCustomerPanel2.mbBankValid = True Then
            Else
                tcConectionWizard.TabPages.Item("tpgCustomer").Select()
                Return
            End If

            ' Because the text is trimmed, a phone box holding only spaces counts as empty and
            ' clears both the session phone number and the existing-customer flag.
            If UcCustomerPanel2.txtExistingPhone.Text.Trim() <> "" Then
                ExistingPhoneNoForSession = UcCustomerPanel2.txtExistingPhone.Text.Trim()
                bExistingCustomerToNetWork = True

            Else
                ExistingPhoneNoForSession = String.Empty
                bExistingCustomerToNetWork = False
            End If


            ' This second check uses the same negation as above. A failure sends the user to the
            ' proof tab instead of the customer tab.
            bvalidate = Not ValidateCustomerBeforeSaveUsingControl()
            If bvalidate = True Then
                tcConectionWizard.TabPages.Item("tpgProof").Select()
                Return
            End If

            ' The customer is saved first, and only then are the existing phone list, the panel's
            ' customer details and the contract info reloaded, so these calls see the saved data
            ' before the credit record is restored on top of them.
            UpdateCustomerUsingControl(True)
            LoadCalritroExistingPhoneNo()
            cmbCalritroExistingPhoneNo.Select()
            UcCustomerPanel2.GetCustomerdetails()
            FillContractInfo(False)


            ' oCreditCheckClass stands in for the reply of a credit check. It is filled only from
            ' the stored row, so no credit-check call to the network is made here.
            Dim oCreditCheckClass As New BusinessObjectOutOfContractInfo
            ' A DBNull ConnectionsRequested becomes 0 and any other value is used as is. For
            ' example, a stored 2 gives iConnections = 2, which the NEW_/MIGRATE branch shows in
            ' txtNumberOfConnectionsRequired.
            Dim iConnections As Integer = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested"))

            ' Only NEW_ and MIGRATE reach the plan lookup. UPGRADE rebuilds the credit result
            ' only, and any other connection type skips both branches and goes straight to the
            ' product tab.
            If tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                Try
                    Dim CredintClassLst As New List(Of wsNetworkIntegration.ContractInfo)
                    Dim CredintClass As New wsNetworkIntegration.ContractInfo
                    Dim lstCustomerProof As List(Of CustomerProof)

                    txtNumberOfConnectionsRequired.Text = iConnections
                    ' Each nullable column falls back to 0, "" or False in the same IIf pattern,
                    ' so a missing column value never reaches the ContractInfo as DBNull.
                    CredintClass.ConnectionsRequested = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested"))
                    ' ExternalTransactionID and TransactionID are both read from the one
                    ' NetworkVendorTransactionID column, so they always hold the same value.
                    CredintClass.ExternalTransactionID = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                    CredintClass.TransactionID = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                    ' Status has no DBNull fallback. A null status fails the cast, the catch at
                    ' the end of this branch shows the message and the form is closed.
                    CredintClass.ConnectionStatus = CType(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("Status"), Integer)
                    ' A null threshold becomes 0 and is turned into text before Decimal.Parse, so
                    ' a stored 25.5 parses back to 25.5 under the current culture's number format.
                    CredintClass.MaxMRCThreshold = Decimal.Parse(CType(IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MaxMRCThreshold")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MaxMRCThreshold")), String))
                    CredintClass.ApplyMRCThreshold = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ApplyMRCThreshold")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ApplyMRCThreshold"))

                    CredintClass.CurrentStackId = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CurrentStackId")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CurrentStackId"))
                    CredintClass.UpgradeEligibilityStatus = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("UpgradeEligibilityStatus")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("UpgradeEligibilityStatus"))
                    CredintClass.ConnectionPhoneNo = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PhoneNumber")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PhoneNumber"))
                    CredintClass.MigrationCTN = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MigrationCTN")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MigrationCTN"))
                    CredintClass.ExistingMobile = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ExistingMobile")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ExistingMobile"))
                    CredintClass.bSharerConnection = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("bSharerConnection")) = True, False, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("bSharerConnection"))
                    CredintClass.bExistingCustomer = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("isExistingCustomerToTheNetwork")) = True, False, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("isExistingCustomerToTheNetwork"))
                    CredintClass.mPreviousNetworkID = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PriviousNetworkID")) = True, 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PriviousNetworkID"))
                    Dim CrdtCheck As New CreditCheck
                    ' ToString turns a DBNull credit class into empty text, so CreditClass is
                    ' never Nothing.
                    CrdtCheck.CreditClass = dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CreditClass").ToString
                    CrdtCheck.DepositAmount = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("DepositAmount")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("DepositAmount"))
                    CredintClass.CreditCheck = CrdtCheck
                    CredintClassLst.Add(CredintClass)
                    ' The list holds exactly one ContractInfo, and every later
                    ' BusinessObjectList(0) refers to it.
                    oCreditCheckClass.BusinessObjectList = CredintClassLst.ToArray()


                    ' The stored product selection decides the product panel: "" or "000" hides
                    ' it, and any other value shows it and selects that product. The two If tests
                    ' below are exact opposites, so exactly one of them runs.
                    Dim pi As String = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("SelectedPI")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("SelectedPI"))
                    If pi <> "" And pi <> "000" Then

                        pnlProductInformation.Visible = True
                        cboProductInformation.SelectedValue = pi
                    End If
                    If pi = "" Or pi = "000" Then

                        pnlProductInformation.Visible = False
                    End If
                    ' PaymentTypeID is used as a list position, not as a value. A null becomes -1,
                    ' which leaves the combo with no selection, while an index past the item count
                    ' throws and is handled by the branch's catch.
                    Dim paymentbyID As Integer = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PaymentTypeID")), -1, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PaymentTypeID"))
                    cmbPaymentBy.SelectedIndex = paymentbyID

                    ' All proof checkboxes are cleared first, so only the proofs named in the
                    ' stored record end up marked.
                    For Each dgvRow As DataGridViewRow In dgvProof.Rows()
                        dgvRow.Cells("Select").Value = False
                    Next

                    ' ProofID is a comma-separated list of "proofId|proofTypeId" pairs. For
                    ' example, "12|3,15|4," splits into "12|3", "15|4" and a trailing empty entry.
                    ' The empty entry is skipped, and each pair splits into exactly two parts.
                    ' Entries without exactly two parts are ignored.
                    If Not IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID")) AndAlso dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID") <> "" Then

                        chkProofShowPrevious.Checked = True
                        Dim sProofID As String = dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID").ToString
                        Dim arr As String() = sProofID.Split(",")
                        If arr.Length > 0 Then
                            For Each pr As String In arr
                                If pr = "" Then
                                    Continue For
                                Else
                                    Dim arr1 As String() = pr.Split("|")
                                    If arr1.Length = 2 Then
                                        ' The id is placed into the filter without quotes, so the
                                        ' stored proof ids must be numeric for DataTable.Select to
                                        ' accept the expression.
                                        Dim dr1() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & arr1(0))
                                        If dr1.Length > 0 Then
                                            dr1(0)("Select") = True
                                            dr1(0)("ProofTypeID") = arr1(1)
                                            ' In this branch a proof is added to the applicant
                                            ' only when its id has a matching row in
                                            ' dsProofHolder. The upgrade branch adds it even
                                            ' without a match.
                                            If lstCustomerProof Is Nothing Then
                                                lstCustomerProof = New List(Of CustomerProof)
                                            End If


                                            If CredintClass.Applicant Is Nothing Then
                                                Dim cust As New Customer
                                                CredintClass.Applicant = cust
                                            End If
                                            Dim proof As New CustomerProof
                                            proof.ProofID = arr1(0)
                                            proof.ProofType = arr1(1)
                                            lstCustomerProof.Add(proof)
                                        End If
                                    End If
                                End If

                            Next
                            ' Applicant is created only after at least one proof is added, so
                            ' whenever Applicant exists, lstCustomerProof is non-empty and its
                            ' ToArray cannot fail.
                            If CredintClass.Applicant IsNot Nothing Then
                                CredintClass.Applicant.Proofs = lstCustomerProof.ToArray
                            End If
                        End If
                        'show Allcustomers proof,mark checkboxes and proofs types from Db record
                    End If
                    ' ErrorCode copies the status only for 1, 3, 7 and 6. Any other status leaves
                    ' ErrorCode at the value the object was created with.
                    oCreditCheckClass.IsError = False
                    If CredintClass.ConnectionStatus = 1 Then
                        oCreditCheckClass.ErrorCode = 1
                    ElseIf CredintClass.ConnectionStatus = 3 Then
                        oCreditCheckClass.ErrorCode = 3

                    ElseIf CredintClass.ConnectionStatus = 7 Then
                        oCreditCheckClass.ErrorCode = 7
                    ElseIf CredintClass.ConnectionStatus = 6 Then
                        oCreditCheckClass.ErrorCode = 6
                    End If

                    cmbCreditStatus.SelectedValue = dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("Status")


                    If Not oCreditCheckClass Is Nothing Then
                        ' strVendorTransactionID is set before SetCreditCheckresults runs, so that
                        ' call and anything it triggers see the restored transaction id.
                        strVendorTransactionID = oCreditCheckClass.BusinessObjectList(0).TransactionID
                        SetCreditCheckresults(oCreditCheckClass)
                    End If

                    ' The credit-check tab shows the restored result while plans load. The last
                    ' line of the method moves the wizard on to the product tab.
                    tcConectionWizard.SelectedTab = tpgCreditCheck

                    ' dtStartTime is the baseline for the elapsed times written by each logMessage
                    ' call below.
                    Dim dtStartTime As DateTime = System.DateTime.Now
                    Dim dd As DateTime

                    Dim msgError As String
                    Dim bFoundError As Boolean = False
                    lstProofIDCreditCheck = Nothing
                    Dim bSuccess As Boolean = False
                    Dim bSale As Boolean = False

                    ' The service settings come from the session's eBusiness process row with ID
                    ' 14. Without that row there is no service address, so the method stops.
                    Dim drProcess() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=14")
                    If drProcess.Length > 0 Then

                        service = New Calritro.View.Common.wsNetworkIntegration.NetworkService
                        ' The web-service proxy timeout is in milliseconds, so 600000 lets
                        ' GetAvailablePlans block for up to ten minutes.
                        service.Timeout = 600000
                        service.Url = IIf(IsDBNull(drProcess(0)("AddressToSend")) = True, "", CStr(drProcess(0)("AddressToSend").ToString))
                        Dim iReSendAttempts As Integer = IIf(IsDBNull(drProcess(0)("ReSendAttempts")) = True, 0, CStr(drProcess(0)("ReSendAttempts").ToString))
                        ' The address, login and password are kept in form-level fields next to
                        ' the proxy configured above.
                        strWsTPointNetwrokServiceURL = IIf(IsDBNull(drProcess(0)("AddressToSend")) = True, "", CStr(drProcess(0)("AddressToSend").ToString))

                        strWsTPointNetwrokServiceUserName = IIf(IsDBNull(drProcess(0)("LoginID")) = True, "", drProcess(0)("LoginID"))
                        strWsTPointNetwrokServicePassword = IIf(IsDBNull(drProcess(0)("Password")) = True, "", drProcess(0)("Password"))


                    Else
                        ' Exit Sub leaves from inside the Try, so the final switch to the product
                        ' tab does not happen when the process row is missing.
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub

                    End If
                    ' Plans are fetched only when the restored status is 1. For any other status
                    ' the credit result alone is shown and the tariff combo is left as it was.
                    If oCreditCheckClass.BusinessObjectList(0).ConnectionStatus = 1 Then
                        Try


                            ' The restored transaction ids are copied into the form's ContractInfo
                            ' because that object is what GetAvailablePlans sends to the network.
                            ContractInfo.ExternalTransactionID = oCreditCheckClass.BusinessObjectList(0).ExternalTransactionID
                            ContractInfo.TransactionID = oCreditCheckClass.BusinessObjectList(0).TransactionID
                            strCreditClass = oCreditCheckClass.BusinessObjectList(0).CreditCheck.CreditClass

                            mboolWaitResponse = False
                            ' The abort flag is raised and then cleared so that it is False when
                            ' the new progress thread starts. The Finally below raises it again to
                            ' end that window.
                            mCommon.gbAbortPregressThread = True
                            'start get available price plan 
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Getting available price plans..."
                            mCommon.gbShowTPointLog = False

                            ' The progress window runs on its own thread because the service call
                            ' below blocks the UI thread. DoEvents lets the form repaint before
                            ' that call starts.
                            Dim trd1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            trd1.Start()
                            Application.DoEvents()

                            logMessage("Getting Available Plans Started " & (System.DateTime.Now - dtStartTime).ToString & " Elapsed")

                            Dim result As BusinessObjectOutOfPricePlan = service.GetAvailablePlans(EE_NETWORK_ID, ContractInfo, serAuth, netAuth)
                            logMessage("Getting Available Plans ends " & (System.DateTime.Now - dtStartTime).ToString & " Elapsed")
                            Application.DoEvents()
                            ' A missing result and an error result both show a message and close
                            ' the form. Close does not leave this method, so the check below keeps
                            ' the mapping from running on a failed result.
                            If result Is Nothing OrElse result.IsError Then

                                If Not result Is Nothing Then
                                    oCreditCheckClass.IsError = True
                                End If
                                mCommon.MsgBox(If(result Is Nothing, "No price plans were returned by the network.", result.Status.ToString), MsgBoxStyle.Information, "calritro connect")
                                mCommon.gbAbortPregressThread = False
                                Me.Close()

                            End If

                            If Not result Is Nothing AndAlso Not result.IsError Then

                                ' An empty plan list skips the mapping, so cmbTariffSearch keeps
                                ' its current data source.
                                If result.BusinessObjectList.Length > 0 Then

                                    Dim bIsExceptionThrown As Boolean = False
                                    Dim bSuspendDebugEvent As Boolean = False
                                    Dim dtTariff As New DataTable("tblTariff")
                                    ' The combo's source is treated as a DataView. ToTable returns
                                    ' a new table, so the columns added below and the values
                                    ' written into rows never change the combo's current list.
                                    dtTariff = cmbTariffSearch.DataSource.ToTable
                                    If Not dtTariff.Columns.Contains("OnOffCost") Then dtTariff.Columns.Add("OnOffCost", System.Type.GetType("System.Decimal"))
                                    If Not dtTariff.Columns.Contains("DepositAmount") Then dtTariff.Columns.Add("DepositAmount", System.Type.GetType("System.Decimal"))

                                    dtTariffPub = Nothing
                                    ' Clone copies only the schema. The first row of the current
                                    ' tariff list is always imported as the first entry of
                                    ' dtTariffPub, before any matched plan. An empty tariff list
                                    ' makes Rows(0) throw, which is handled by the branch's catch.
                                    dtTariffPub = dtTariff.Clone
                                    dtTariffPub.ImportRow(dtTariff.Rows(0))
                                    logMessage("17230 Maping Tariffs Started" & (System.DateTime.Now - dtStartTime).ToString & " Elapsed")

                                    ' With a product shown and selected, only tariffs that fit
                                    ' that product are matched. Otherwise every tariff row is
                                    ' tried, and the MRC threshold is applied as well.
                                    If (cboProductInformation.Visible = True AndAlso cboProductInformation.SelectedValue IsNot Nothing AndAlso cboProductInformation.DataSource IsNot Nothing) Then

                                        Dim iProductID As String = cboProductInformation.SelectedValue
                                        Dim itProductInfo As DataTable = cboProductInformation.DataSource
                                        ' ProductID is placed into the filter unquoted, so the
                                        ' selected value must be numeric.
                                        Dim dr() As DataRow = itProductInfo.Select("ProductID =" & iProductID)

                                        If dr IsNot Nothing AndAlso dr.Length > 0 Then
                                            ' For a non-SIM-only product, rows with HandsetOption
                                            ' other than 1 are matched, ordered by MonthlyCharge
                                            ' from highest to lowest. A MaxMrc above 0 also caps
                                            ' the monthly charge: MaxMrc 30 keeps rows at 30 or
                                            ' below and drops a row at 30.01.
                                            Dim bSimOnly As Boolean = IIf(IsDBNull(dr(0)("bSimOnly")) = True, False, dr(0)("bSimOnly"))
                                            Dim MaxMrc As Decimal = IIf(IsDBNull(dr(0)("MaxMrc")) = True, 0, dr(0)("MaxMrc"))

                                            If bSimOnly = False Then

                                                Dim drData() As DataRow
                                                If MaxMrc > 0 Then
                                                    drData = dtTariff.Select("HandsetOption <>1And MonthlyCharge <=" & MaxMrc, "MonthlyCharge DESC")
                                                Else
                                                    drData = dtTariff.Select("HandsetOption <>1", "MonthlyCharge DESC")
                                                End If

                                                If drData.Length = 0 Then
                                                Else

                                                    ' CopyToDataTable makes a separate table, so the
                                                    ' OnOffCost and DepositAmount written into r stay
                                                    ' out of dtTariff and reach dtTariffPub only through
                                                    ' ImportRow.
                                                    Dim tbtariff As DataTable = drData.CopyToDataTable

                                                    Dim pricePlanToImport As PricePlan
                                                    For Each r As DataRow In tbtariff.Rows

                                                        ' Rows without a supplier product code are skipped.
                                                        ' The code is parsed as a decimal and compared with
                                                        ' each plan's MinimumLineRental, so a code of "25"
                                                        ' matches a plan whose MinimumLineRental is 25.00. A
                                                        ' non-numeric code, or two plans with the same
                                                        ' value, throws, which shows the message and closes
                                                        ' the form.
                                                        If IIf(IsDBNull(r("IntegSupplierProductCode")) = True, "", r("IntegSupplierProductCode").ToString.Trim()) <> "" Then
                                                            ' The connection type is already NEW_ or MIGRATE in
                                                            ' this branch, so PopulateShare decides whether to
                                                            ' filter on sharing. chkSharer then chooses
                                                            ' shareable plans or non-shareable plans.
                                                            If (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) AndAlso PopulateShare Then
                                                                If chkSharer.Checked Then

                                                                    pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = True AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                                Else

                                                                    pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = False AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                                End If
                                                            Else
                                                                pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                            End If
                                                            If pricePlanToImport IsNot Nothing Then

                                                                ' The plan's costs are written into the tariff row
                                                                ' before it is imported, so the published row
                                                                ' carries them. In return, the plan takes its
                                                                ' Description and RecurringCost from the tariff row,
                                                                ' with a null MonthlyCharge giving 0.
                                                                r("OnOffCost") = pricePlanToImport.OnOffCost
                                                                r("DepositAmount") = pricePlanToImport.DepositAmount
                                                                pricePlanToImport.Description = r("name")
                                                                dtTariffPub.ImportRow(r)
                                                                pricePlanToImport.RecurringCost = IIf(IsDBNull(r("MonthlyCharge")) = True, 0, r("MonthlyCharge"))
                                                                ' pubResultTariff is created on first use, and this
                                                                ' method only appends to it.
                                                                If pubResultTariff Is Nothing Then
                                                                    pubResultTariff = New List(Of PricePlan)
                                                                End If
                                                                pubResultTariff.Add(pricePlanToImport)
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Product "0000" adds no HandsetOption 1 tariffs. Any
                                            ' other product adds them after the first group,
                                            ' whether or not it is SIM-only, again from the
                                            ' highest monthly charge down.
                                            If iProductID <> "0000" Then
                                                Dim drdata0() As DataRow = dtTariff.Select("HandsetOption =1", "MonthlyCharge DESC")

                                                If drdata0.Length = 0 Then
                                                Else

                                                    Dim tbtariff0 As DataTable = drdata0.CopyToDataTable

                                                    Dim pricePlanToImport As PricePlan
                                                    For Each r As DataRow In tbtariff0.Rows

                                                        If IIf(IsDBNull(r("IntegSupplierProductCode")) = True, "", r("IntegSupplierProductCode").ToString.Trim()) <> "" Then
                                                            If (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) AndAlso PopulateShare Then
                                                                If chkSharer.Checked Then

                                                                    pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = True AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                                Else

                                                                    pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = False AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                                End If
                                                            Else
                                                                pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                            End If

                                                            If pricePlanToImport IsNot Nothing Then
                                                                r("OnOffCost") = pricePlanToImport.OnOffCost
                                                                r("DepositAmount") = pricePlanToImport.DepositAmount
                                                                pricePlanToImport.Description = r("name")
                                                                dtTariffPub.ImportRow(r)
                                                                pricePlanToImport.RecurringCost = IIf(IsDBNull(r("MonthlyCharge")) = True, 0, r("MonthlyCharge"))
                                                                If pubResultTariff Is Nothing Then
                                                                    pubResultTariff = New List(Of PricePlan)
                                                                End If
                                                                pubResultTariff.Add(pricePlanToImport)


                                                            End If
                                                        End If
                                                    Next


                                                End If
                                            End If
                                        End If

                                    Else
                                        ' If Product Type is not selected then all the available Plans will be added in the Tariff Data Grid
                                        Dim dr() As DataRow = dtTariff.Select(Nothing, "MonthlyCharge DESC")
                                        ' Rows come ordered by MonthlyCharge, highest first, and
                                        ' the same code-to-MinimumLineRental matching as above is
                                        ' used.
                                        For Each r As DataRow In dr
                                            If IIf(IsDBNull(r("IntegSupplierProductCode")) = True, "", r("IntegSupplierProductCode").ToString.Trim()) <> "" Then
                                                Dim pricePlanToImport As PricePlan
                                                If (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) AndAlso PopulateShare Then
                                                    If chkSharer.Checked Then

                                                        pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = True AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                    Else

                                                        pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.IsShareAble = False AndAlso pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()
                                                    End If
                                                Else

                                                    pricePlanToImport = result.BusinessObjectList.Where(Function(pricePlanOne) pricePlanOne.MinimumLineRental = decimal.Parse(Convert.ToString(r("IntegSupplierProductCode")))).SingleOrDefault()

                                                End If

                                                If pricePlanToImport IsNot Nothing Then

                                                    r("OnOffCost") = pricePlanToImport.OnOffCost
                                                    r("DepositAmount") = pricePlanToImport.DepositAmount
                                                    pricePlanToImport.Description = r("name")
                                                    ' RecurringCost is set before the threshold test
                                                    ' because the test compares against it. The row is
                                                    ' imported into dtTariffPub even when the threshold
                                                    ' then leaves the plan out of pubResultTariff.
                                                    pricePlanToImport.RecurringCost = IIf(IsDBNull(r("MonthlyCharge")) = True, 0, r("MonthlyCharge"))
                                                    dtTariffPub.ImportRow(r)
                                                    If pubResultTariff Is Nothing Then
                                                        pubResultTariff = New List(Of PricePlan)
                                                    End If
                                                    ' Option Compare Text makes this test
                                                    ' case-insensitive, so "y" also turns the threshold
                                                    ' on. With it on, a plan costing 0 is never added. A
                                                    ' nonzero plan is added when txtMaxMRC, with the
                                                    ' currency symbol removed, parses and is either 0 or
                                                    ' less, or at least the plan's cost. For a max of
                                                    ' 40, a 35 plan is added and a 45 plan is not.
                                                    ' Unparseable text adds no plan.
                                                    If ApplyMRCThreshold = "Y" Then
                                                        If pricePlanToImport.RecurringCost <> 0 Then

                                                            Dim strRecurringCost As String = CStr(pricePlanToImport.RecurringCost)
                                                            Dim testNumber As Decimal = -99
                                                            If Decimal.TryParse(strRecurringCost, testNumber) = True Then


                                                                Dim strMaxMRC As String = txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")
                                                                Dim testNumber2 As Decimal = -99
                                                                If Decimal.TryParse(strMaxMRC, testNumber2) = True Then

                                                                    If Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then
                                                                        If Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) >= pricePlanToImport.RecurringCost Then
                                                                            pubResultTariff.Add(pricePlanToImport)

                                                                        End If
                                                                    Else
                                                                        pubResultTariff.Add(pricePlanToImport)
                                                                    End If
                                                                End If


                                                            End If

                                                        End If
                                                    Else
                                                        pubResultTariff.Add(pricePlanToImport)

                                                    End If

                                                End If
                                            End If


                                        Next
                                    End If
                                    ' The combo is rebound to dtTariffPub only after all rows are
                                    ' imported. It shows Name and returns ProductID.
                                    logMessage("17258 Mapping Tariffs Ends" & (System.DateTime.Now - dtStartTime).ToString & " Elapsed")
                                    cmbTariffSearch.DataSource = dtTariffPub.DefaultView
                                    cmbTariffSearch.DisplayMember = "Name"
                                    cmbTariffSearch.ValueMember = "ProductID"

                                End If
                            End If

                        Catch ex As Exception
                            ' The Finally below runs before the rethrown exception reaches the
                            ' branch's catch, so the wait and progress flags are reset even on
                            ' failure.
                            Throw ex
                        Finally
                            mboolWaitResponse = False
                            mCommon.gbAbortPregressThread = True
                        End Try
                        ' After the plans are mapped, the vendor transaction id is set again from
                        ' the same restored ContractInfo.
                        strVendorTransactionID = oCreditCheckClass.BusinessObjectList(0).TransactionID
                    End If

                Catch ex As Exception

                    ' Any failure in the NEW_/MIGRATE path shows its message and closes the form.
                    ' Execution still continues to the final tab switch.
                    mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                    Me.Close()

                End Try

            ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                Try
                    Dim CredintClassLst As New List(Of wsNetworkIntegration.ContractInfo)
                    Dim CredintClass As New wsNetworkIntegration.ContractInfo
                    Dim lstCustomerProof As List(Of CustomerProof)
                    Dim IscheckSuccess As String
                    Dim IscheckError As String
                    CredintClass.ConnectionsRequested = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ConnectionsRequested"))
                    CredintClass.ExternalTransactionID = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                    CredintClass.TransactionID = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                    CredintClass.ConnectionStatus = CType(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("Status"), Integer)
                    CredintClass.MaxMRCThreshold = Decimal.Parse(CType(IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MaxMRCThreshold")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("MaxMRCThreshold")), String))
                    CredintClass.ApplyMRCThreshold = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ApplyMRCThreshold")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ApplyMRCThreshold"))
                    CredintClass.CurrentStackId = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CurrentStackId")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CurrentStackId"))
                    CredintClass.UpgradeEligibilityStatus = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("UpgradeEligibilityStatus")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("UpgradeEligibilityStatus"))
                    CredintClass.ConnectionPhoneNo = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PhoneNumber")) = True, "", dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("PhoneNumber"))
                    ' The proof list uses the same "proofId|proofTypeId" comma-separated format as
                    ' in the NEW_/MIGRATE branch.
                    If Not IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID")) AndAlso dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID") <> "" Then
                        Dim sProofID As String = dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("ProofID").ToString
                        Dim arr As String() = sProofID.Split(",")
                        If arr.Length > 0 Then
                            For Each pr As String In arr
                                If pr = "" Then
                                    Continue For
                                Else
                                    Dim arr1 As String() = pr.Split("|")
                                    If arr1.Length = 2 Then
                                        Dim dr1() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & arr1(0))
                                        If dr1.Length > 0 Then
                                            dr1(0)("Select") = True
                                            dr1(0)("ProofTypeID") = arr1(1)
                                        End If

                                        ' Unlike the NEW_/MIGRATE branch, each well-formed pair
                                        ' becomes a CustomerProof even when dsProofHolder has no
                                        ' matching row. Only the grid marking depends on a match.
                                        If lstCustomerProof Is Nothing Then
                                            lstCustomerProof = New List(Of CustomerProof)
                                        End If

                                        If CredintClass.Applicant Is Nothing Then
                                            Dim cust As New Customer
                                            CredintClass.Applicant = cust
                                        End If
                                        Dim proof As New CustomerProof
                                        proof.ProofID = arr1(0)
                                        proof.ProofType = arr1(1)
                                        lstCustomerProof.Add(proof)


                                    End If
                                End If

                            Next
                            If CredintClass.Applicant IsNot Nothing Then
                                CredintClass.Applicant.Proofs = lstCustomerProof.ToArray
                            End If
                        End If
                        'show Allcustomers proof,mark checkboxes and proofs types from Db record
                    End If
                    Dim CrdtCheck As New CreditCheck
                    ' Credit class and deposit are read here with the same null fallbacks as above.
                    CrdtCheck.CreditClass = dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("CreditClass").ToString
                    CrdtCheck.DepositAmount = IIf(IsDBNull(dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("DepositAmount")), 0, dsNetworkIntegCreditClassByID.Tables(0).Rows(0)("DepositAmount"))
                    CredintClass.CreditCheck = CrdtCheck
                    CredintClassLst.Add(CredintClass)
                    oCreditCheckClass.BusinessObjectList = CredintClassLst.ToArray()
                    oCreditCheckClass.IsError = False
                    ' Status 3 has no ErrorCode mapping here, unlike the NEW_/MIGRATE branch, so
                    ' it keeps the value the object was created with.
                    If CredintClass.ConnectionStatus = 1 Then
                        oCreditCheckClass.ErrorCode = 1
                    ElseIf CredintClass.ConnectionStatus = 7 Then
                        oCreditCheckClass.ErrorCode = 7
                    ElseIf CredintClass.ConnectionStatus = 6 Then
                        oCreditCheckClass.ErrorCode = 6
                    End If
                    ' The restored ids are copied into ContractInfo here too, so later steps of
                    ' the wizard work on the resumed transaction.
                    ContractInfo.ExternalTransactionID = oCreditCheckClass.BusinessObjectList(0).ExternalTransactionID
                    ContractInfo.TransactionID = oCreditCheckClass.BusinessObjectList(0).TransactionID
                    If Not oCreditCheckClass Is Nothing Then
                        strVendorTransactionID = oCreditCheckClass.BusinessObjectList(0).TransactionID
                        SetCreditCheckresults(oCreditCheckClass)
                    End If
                Catch ex As Exception

                    mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                    Me.Close()
                End Try
            End If
            ' Reached after either branch, including after a caught error has already called
            ' Close. It is skipped only when the method returned earlier or exited because the
            ' process row was missing.
            tcConectionWizard.SelectedTab = tpgProduct


        Catch ex As Exception
            ' Exceptions from the validation and save steps, or from reading the first row,
            ' propagate to the caller without a message being shown here.
            Throw ex


        End Try
    End Sub

#End Region


End Class
