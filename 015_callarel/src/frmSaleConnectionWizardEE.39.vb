Option Compare Text

Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Common
Imports System.Threading
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Returns False on every early exit and on any exception, after showing a message. When
    ''' bGetServiceOnly is True, it fills only the ContractInfo header (transaction IDs, connection
    ''' type, branch code, handset option), returns True and sends nothing to the network. A False
    ''' argument runs the full check, which can block for a long time, show modal dialogs, and
    ''' re-enter itself through the StartNewCreditCheck label.
    ''' </summary>
    Private Function EECreditCheck(Optional ByVal bGetServiceOnly As Boolean = False) As Boolean
        Dim RecompletedCreditCheck As DataRow
        Dim objResCurrentaddress As DataRow
        Dim objResPreviousaddress As DataRow
        Dim CreditCheckHistory As DataSet
        Try
            ' Start time for the log lines below, which append the time elapsed since this point.
            Dim dtStarts As DateTime = DateTime.Now
            Dim NewcreditCheck As Boolean = False
            logMessage("--------------------------------------------------------------------------------------------")
            logMessage("16257 EE New Credit Check Started")

            ' Clears the list of proof IDs from the last run; it is rebuilt only when an approved
            ' response returns proofs.
            lstProofIDCreditCheck = Nothing
            Dim boolProcessComplete As Boolean = False
            Dim boolgetsSelectedReSendAttempts As Boolean = False
            ' Without a configured process row for this ID, the method has no endpoint or service
            ' login and stops before any network call.
            Dim dtResEBusinessProcess() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=14")
            ' DoEvents, called throughout, pumps the window message queue so the form repaints
            ' during this long synchronous method. It can also run other event handlers of this
            ' form partway through.
            Application.DoEvents()
            If dtResEBusinessProcess.Length > 0 Then

                service = New NetworkService
                ' Timeout is in milliseconds: 10 × 60000 = 600000, so each web call may take up to
                ' 10 minutes before it fails into the outer Catch.
                service.Timeout = 10 * 60000
                service.Url = IIf(IsDBNull(dtResEBusinessProcess(0)("AddressToSend")), "", dtResEBusinessProcess(0)("AddressToSend").ToString())
                Dim iResendAttempts As Integer = IIf(IsDBNull(dtResEBusinessProcess(0)("ReSendAttempts")), 0, dtResEBusinessProcess(0)("ReSendAttempts").ToString())
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(dtResEBusinessProcess(0)("AddressToSend")), "", dtResEBusinessProcess(0)("AddressToSend").ToString())
                ' These form-level strings feed serAuth below, but only the first time serAuth is
                ' created.
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(dtResEBusinessProcess(0)("LoginID")), "", dtResEBusinessProcess(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(dtResEBusinessProcess(0)("Password")), "", dtResEBusinessProcess(0)("Password"))
            Else
                ' The wait flag and the progress abort flag are set before the modal message box,
                ' as on other exit paths that show a message.
                mboolWaitResponse = False
                gbAbortPregressThread = True
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            Application.DoEvents()
            ' netAuth is cached on the form, so the network credentials are fetched once per form
            ' instance. The returned tblNetworkIntegDetail table must have at least one row, or
            ' the outer Catch ends the check. Its DealerCode later starts each generated
            ' transaction ID, and its UserName and Password are copied into ContractInfo.Dealer
            ' and DealerPersonCode.
            If netAuth Is Nothing Then
                Dim dsNetworkpass As DataSet = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
                netAuth = New Authentication()
                netAuth.UserName = IIf(IsDBNull(dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsNetworkpass.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            Application.DoEvents()
            ' Also cached: after the first call, later changes to the process row's LoginID or
            ' Password are not reflected in serAuth.
            If serAuth Is Nothing Then
                serAuth = New Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            Application.DoEvents()
            ' Val reads leading digits and gives 0 for blank or non-numeric text: "3" gives 3,
            ' "3x" also gives 3.
            ContractInfo.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)
            ' A null CustomerTypeID becomes 0. Enum.Parse accepts the numeric text of the value,
            ' so a number with no named member still parses rather than failing.
            Dim lCustomerType As Object = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            ContractInfo.ConsumerType = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.CustomerType), lCustomerType)
            ContractInfo.OptOut = False
            Application.DoEvents()
            ' For a new connection, only rows tied to the current tariff's eBusiness process are
            ' searched. In edit mode, any connection row qualifies. In both cases the first
            ' non-blank NetworkVendorTransactionID is reused, and boolgetsSelectedReSendAttempts
            ' switches the method to the QueryStatus path.
            If bIsEditConnection = False Then
                If Not IsNothing(dtConnection) AndAlso dtConnection.Rows.Count > 0 Then
                    Dim dtResTransaction() As DataRow = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    For Each dtres As DataRow In dtResTransaction
                        If Not IsDBNull(dtres("NetworkVendorTransactionID")) Then
                            If dtres("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dtres("NetworkVendorTransactionID")), "", dtres("NetworkVendorTransactionID"))
                                boolgetsSelectedReSendAttempts = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If Not IsNothing(dtConnection) AndAlso dtConnection.Rows.Count > 0 Then
                    For Each dtres As DataRow In dtConnection.Rows
                        If Not IsDBNull(dtres("NetworkVendorTransactionID")) Then
                            If dtres("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dtres("NetworkVendorTransactionID")), "", dtres("NetworkVendorTransactionID"))
                                boolgetsSelectedReSendAttempts = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If

            Application.DoEvents()
            Dim strTransactionID As String = ""
            ' No stored transaction, so a fresh ID is made from the network dealer code, the
            ' workstation ID and the current tick count. Ticks make repeated calls on the same
            ' workstation differ. In service-only mode the field keeps whatever value it already
            ' had.
            If Not boolgetsSelectedReSendAttempts AndAlso Not bGetServiceOnly Then
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString
            End If
            ' Caps the ID at 25 characters, keeping the leading ones. For example, a 6-character
            ' dealer code, a 3-character workstation ID and an 18-digit tick count make 27
            ' characters; Mid keeps the first 25, dropping the last two tick digits.
            If strVendorTransactionID.Length > 25 AndAlso bGetServiceOnly = False Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' strTransactionID keeps this locally built ID. strVendorTransactionID is later
            ' replaced by the network's external ID, and the referral query sends both joined by
            ' "|".
            strTransactionID = strVendorTransactionID
            Application.DoEvents()
            If dtResEBusinessProcess.Length > 0 Then
                ' Creates an empty tblSupplierSite cache with four columns on first use. The
                ' column order matters, because the Rows.Add call below fills values by position.
                If cSession.dsSupplierSite Is Nothing Then
                    cSession.dsSupplierSite = New DataSet()
                    Dim dtSupplierSite As DataTable
                    dtSupplierSite = New DataTable("tblSupplierSite")
                    dtSupplierSite.Columns.Add("SiteID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("ProductID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                    dtSupplierSite.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                    cSession.dsSupplierSite.Merge(dtSupplierSite)
                End If
                If Not cSession.dsSupplierSite Is Nothing Then
                    ' A cache hit supplies the branch code without a web call. On a miss, the site
                    ' code is fetched for the process row's SupplierID and the logged-in site,
                    ' then cached.
                    Dim dtSupplier() As DataRow = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = " & EE_EBUSINESS_PROCESS_ID.ToString())
                    If dtSupplier.Length > 0 Then
                        ContractInfo.BranchCode = IIf(IsDBNull(dtSupplier(0)("SupplierSiteCode")), "", dtSupplier(0)("SupplierSiteCode"))
                    Else
                        ' SupplierID is converted with CInt, so a null SupplierID on the process
                        ' row throws and ends in the outer Catch.
                        Dim dsres As DataSet = Common.oWS.GetSupplierSiteCode(0, CInt(dtResEBusinessProcess(0)("SupplierID")), cSession.LogedInSiteID, cSession.DealerCode)
                        Application.DoEvents()
                        If Not dsres Is Nothing AndAlso dsres.Tables.Contains("tblSupplierSite") AndAlso dsres.Tables("tblSupplierSite").Rows.Count > 0 Then
                            ' Values go in column order: SiteID, a null ProductID,
                            ' SupplierSiteCode (blank if null), and the process ID used for the
                            ' lookup above. The next call for this process then hits the cache. If
                            ' the service returns no rows, BranchCode is left unchanged.
                            cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, System.DBNull.Value, IIf(IsDBNull(dsres.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsres.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), EE_EBUSINESS_PROCESS_ID)
                            ContractInfo.BranchCode = IIf(IsDBNull(dsres.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsres.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode"))
                        End If
                    End If
                End If
            End If

            Application.DoEvents()
            ' The transaction ID sent to the network is the reused or freshly generated (and
            ' truncated) ID.
            ContractInfo.TransactionID = strVendorTransactionID
            ' The network dealer credentials travel inside the contract as well as in netAuth.
            ContractInfo.Dealer = netAuth.UserName
            ContractInfo.DealerPersonCode = netAuth.Password
            ' The product information selection is sent as DealerContactName only for new or
            ' migrating connections where the existing customer box is unticked.
            If (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) And chkExistingCustomerf.Checked = False Then
                ContractInfo.DealerContactName = cboProductInformation.SelectedValue
            End If
            ' Maps the wizard connection type to the numeric code sent to the network. A type not
            ' listed here leaves ContractInfo.ConnectionType as it was.
            If tConnectionType = ConnectionTypes.NEW_ Then
                ContractInfo.ConnectionType = 1
            ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
                ContractInfo.ConnectionType = 2
            ElseIf tConnectionType = ConnectionTypes.PREPAY Then
                ContractInfo.ConnectionType = 4
            ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
                ' The three migrate tests are separate Ifs, not ElseIf, so if more than one
                ' matches the upgrade type value, the last match decides the code. With no match,
                ' the code stays unchanged.
                If cmbUpgradeType.SelectedValue = 5 Then
                    ContractInfo.ConnectionType = 5
                End If
                If cmbUpgradeType.SelectedValue = EE_NETWORK_ID Then
                    ContractInfo.ConnectionType = 6
                End If
                If cmbUpgradeType.SelectedValue = 4 Then
                    ContractInfo.ConnectionType = 7
                End If
            End If
            Application.DoEvents()
            ' Service-only mode ends here, after the header fields and handset option are set. No
            ' applicant, address or payment data is built, and no request is sent.
            If bGetServiceOnly Then
                ContractInfo.ExternalTransactionID = strVendorTransactionID
                ContractInfo.TransactionID = strVendorTransactionID
                ' cmbTariffSearch.Tag must hold a Product; any other value makes the cast throw
                ' into the outer Catch.
                Dim dtResServiceProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CStr(CType(cmbTariffSearch.Tag, Product).pProductID))
                If dtResServiceProduct.Length > 0 Then
                    ' A product HandsetOption of 1 is sent as 2. Every other value, including null
                    ' (read as -1), is sent as 1. The full path below repeats this mapping.
                    Dim iServiceHandsetOption As Integer = IIf(IsDBNull(dtResServiceProduct(0)("HandsetOption")), -1, dtResServiceProduct(0)("HandsetOption"))
                    If iServiceHandsetOption = 1 Then
                        ContractInfo.HandsetOption = 2
                    Else
                        ContractInfo.HandsetOption = 1
                    End If
                End If
                Return True
            End If
            ' Builds the applicant record from the customer panel. Title is passed through
            ' GetTitle, and TitleName keeps the upper-cased text.
            Dim objApplicant As New Customer()
            objApplicant.Title = GetTitle(UcCustomerPanel2.Title.Trim())
            objApplicant.TitleName = UcCustomerPanel2.Title.Trim().ToUpper()
            objApplicant.FirstName = UcCustomerPanel2.mstrFirstName
            objApplicant.LastName = UcCustomerPanel2.mstrSurName
            objApplicant.Phone = mstrPhoneNumber
            Application.DoEvents()
            ' Only "Female" and "Male" (in any case, under Option Compare Text) set Gender; other
            ' text leaves the Customer default.
            If UcCustomerPanel2.mstrGender = "Female" Then
                objApplicant.Gender = 0
            ElseIf UcCustomerPanel2.mstrGender = "Male" Then
                objApplicant.Gender = 1
            End If
            ' MiddleName comes from the first contact flagged as primary. If there is no Contact
            ' table, no rows, or no primary row, it is left unset.
            If Not (UcCustomerPanel2.mdsCustomer Is Nothing OrElse Not UcCustomerPanel2.mdsCustomer.Tables.Contains("Contact") OrElse UcCustomerPanel2.mdsCustomer.Tables("Contact").Rows.Count <= 0) Then
                Dim drPrimaryContact() As DataRow = UcCustomerPanel2.mdsCustomer.Tables("Contact").Select("bPrimaryContact = 1")
                If drPrimaryContact.Length > 0 Then
                    objApplicant.MiddleName = drPrimaryContact(0)("MiddleName")
                End If
            End If
            Application.DoEvents()
            ' For an existing network customer, the current phone number is sent as a single
            ' Connection so the network can link the account.
            objApplicant.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
            If UcCustomerPanel2.IsExistingCustomer = True Then
                Dim lstconnection As New List(Of Connection)
                Dim objconnection As New Connection()
                objconnection.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
                lstconnection.Add(objconnection)
                objApplicant.Connections = lstconnection.ToArray
            End If
            Application.DoEvents()
            ' Reads the first tblCustomer row directly, so the customer dataset must have loaded
            ' that table with at least one row. Null numeric fields become 0 and null text becomes
            ' "".
            objApplicant.TradingAsType = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
            objApplicant.Company = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
            objApplicant.CompanyVATNo = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
            objApplicant.EmployeeCountID = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))
            ' A DBNull employment status falls back to 0 before it is parsed into
            ' EmploymentStatusType below.
            Dim lEmploymentStatusID As Object = IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID), 0, UcCustomerPanel2.mintEmploymentStatusID)
            Dim objBankDetails As New BankAccount()
            objBankDetails.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
            objBankDetails.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim()
            objBankDetails.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim()
            ' Time with bank is given in months and turned into a start date. For example, 30
            ' months gives a date two years and six months before now. At 0 months, AccountSince
            ' is left at its default.
            If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                Dim dtvar As DateTime = System.DateTime.Now.AddMonths(-UcCustomerPanel2.mintTotalMonthsTimeWithBank)
                objBankDetails.AccountSince = dtvar
            End If
            objApplicant.BankAccount = objBankDetails
            objApplicant.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.EmploymentStatusType), lEmploymentStatusID)
            If UcCustomerPanel2.mintTotalMonthsTimeWithEmployer > 0 Then
                Dim dtvar As DateTime = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mintTotalMonthsTimeWithEmployer), System.DateTime.Now)
                objApplicant.CurrentEmploymentDateSince = dtvar
            End If
            ' DOBSpecified is set so the date of birth is always serialized with the request.
            objApplicant.DOB = UcCustomerPanel2.mstrDateofBirth
            objApplicant.DOBSpecified = True
            ' Only proofs ticked in the grid are sent. Each one costs a
            ' ListProofFieldValueForProof call, so proof count directly affects how long this step
            ' takes.
            Dim lstCustomerProof As New List(Of CustomerProof)
            If Not dgvProof.DataSource Is Nothing Then
                ' The grid's DataSource must enumerate DataRowView items, such as a DataView; a
                ' plain list of another type fails the cast.
                For Each dtv As DataRowView In dgvProof.DataSource
                    'Only get the selected proofs
                    If dtv("Select") = False Then
                        Continue For
                    End If
                    Dim objProof As New CustomerProof()
                    objProof.ProofID = IIf(IsDBNull(dtv("ProofID")), Nothing, dtv("ProofID"))
                    objProof.ProofType = IIf(IsDBNull(dtv("ProofTypeID")), Nothing, dtv("ProofTypeID"))
                    objProof.ProofCategory = IIf(IsDBNull(dtv("ProofCategoryID")), Nothing, dtv("ProofCategoryID"))
                    objProof.ProofDescription = IIf(IsDBNull(dtv("Description")), Nothing, dtv("Description"))
                    Application.DoEvents()
                    ' Field values come from the stored proof. Any matching row in
                    ' dtProofFieldValueClone (same ProofID and ProofFieldID) then overrides the
                    ' value, so values held locally on the form take precedence.
                    Dim dsproofdetail As DataSet = Common.oWS.ListProofFieldValueForProof(dtv("ProofID"), cSession.DealerCode)
                    If Not dsproofdetail Is Nothing Then
                        If (dsproofdetail.Tables("tblProofFieldValue").Rows.Count > 0) Then
                            Dim lstproofdetail As New List(Of CustomerProofDetail)
                            For Each drproofdetail As DataRow In dsproofdetail.Tables("tblProofFieldValue").Rows
                                Dim objproofdetails As New CustomerProofDetail()
                                objproofdetails.ProofData = IIf(IsDBNull(drproofdetail("ProofFieldValue")), "", drproofdetail("ProofFieldValue"))
                                If Not dtProofFieldValueClone Is Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                    Dim dtRes As DataRow() = dtProofFieldValueClone.Select("ProofID = " & drproofdetail("ProofID") & "AND ProofFieldID = " & drproofdetail("ProofFieldID"))
                                    If dtRes.Length > 0 Then
                                        ' Both branches give the same result: the clone's value,
                                        ' or "" when it is null. So the listed field IDs are
                                        ' treated like every other field.
                                        If dtRes(0)("ProofFieldID") = 5 OrElse dtRes(0)("ProofFieldID") = 34 OrElse dtRes(0)("ProofFieldID") = 204 OrElse dtRes(0)("ProofFieldID") = 210 OrElse dtRes(0)("ProofFieldID") = 216 OrElse dtRes(0)("ProofFieldID") = 209 OrElse dtRes(0)("ProofFieldID") = 215 Then
                                            If Not IsDBNull(dtRes(0)("ProofFieldValue")) Then
                                                objproofdetails.ProofData = dtRes(0)("ProofFieldValue")
                                            Else
                                                objproofdetails.ProofData = IIf(IsDBNull(dtRes(0)("ProofFieldValue")), "", dtRes(0)("ProofFieldValue"))
                                            End If
                                        Else
                                            objproofdetails.ProofData = IIf(IsDBNull(dtRes(0)("ProofFieldValue")), "", dtRes(0)("ProofFieldValue"))
                                        End If
                                    End If
                                End If
                                ' The detail type is the ProofFieldID from the service row, not
                                ' from the override row.
                                objproofdetails.ProofDetailTypeID = IIf(IsDBNull(drproofdetail("ProofFieldID")), "", drproofdetail("ProofFieldID"))
                                lstproofdetail.Add(objproofdetails)
                            Next
                            objProof.ProofDetails = lstproofdetail.ToArray()
                        End If
                    End If
                    ' LastUpdatedDate uses UpdatedDate when present, otherwise CreatedDate.
                    If Not IsDBNull(dtv("UpdatedDate")) Then
                        objProof.LastUpdatedDate = dtv("UpdatedDate")
                    Else
                        objProof.LastUpdatedDate = dtv("CreatedDate")
                    End If
                    lstCustomerProof.Add(objProof)
                    Application.DoEvents()
                Next
            End If

            objApplicant.Proofs = lstCustomerProof.ToArray()

            objApplicant.ContactText = UcCustomerPanel2.mboolAllowEEtoCommunicateViaText
            objApplicant.ContactEmail = UcCustomerPanel2.mboolAllowEEtoCommunicateViaEmail
            objApplicant.ContactUsageInfomation = UcCustomerPanel2.mboolbAllowEEtoCommunicateViaUsageInformation
            ' Only "Yes" or "No" sets IsCreditCardHolder; any other answer leaves the default.
            If UcCustomerPanel2.OwnsCreditCard = "Yes" Then
                objApplicant.IsCreditCardHolder = True
            ElseIf UcCustomerPanel2.OwnsCreditCard = "No" Then
                objApplicant.IsCreditCardHolder = False
            End If
            ContractInfo.Applicant = objApplicant
            Application.DoEvents()

            ' Rows 0, 1 and 2 of the panel's address table are taken as the current, previous and
            ' earlier addresses. When a row is missing but the matching city text is filled, a new
            ' detached row (never added to the table) stands in. These variables only signal that
            ' an address is present; the values sent come from the panel's m-prefixed fields.
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 0 Then
                objResCurrentaddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(0)
            ElseIf UcCustomerPanel2.mCurrentCity <> "" Then
                objResCurrentaddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow()
            End If
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 1 Then
                objResPreviousaddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(1)
            ElseIf UcCustomerPanel2.mPreviousCity <> "" Then
                objResPreviousaddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow()
            End If
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 2 Then
                RecompletedCreditCheck = UcCustomerPanel2.mdsAddress.Tables(0).Rows(2)
            ElseIf UcCustomerPanel2.mPreviousPreviousCity <> "" Then
                RecompletedCreditCheck = UcCustomerPanel2.mdsAddress.Tables(0).NewRow()
            End If

            Application.DoEvents()
            ' Tests the form's own mCurrentCity field together with the panel row, not the panel's
            ' mCurrentCity.
            If mCurrentCity <> "" Or objResCurrentaddress IsNot Nothing Then
                Dim objCurrentaddress As New Address()
                objCurrentaddress.HouseName = UcCustomerPanel2.mCurrentHouseName
                objCurrentaddress.AddressLine1 = UcCustomerPanel2.mCurrentAddressLine1
                objCurrentaddress.AddressLine2 = UcCustomerPanel2.mCurrentAddressLine2
                objCurrentaddress.AddressLine3 = UcCustomerPanel2.mCurrentAddressLine3
                objCurrentaddress.AddressLine4 = UcCustomerPanel2.mCurrentAddressLine4
                objCurrentaddress.PostCode = UcCustomerPanel2.mCurrentPostCode
                objCurrentaddress.City = UcCustomerPanel2.mCurrentCity
                objCurrentaddress.Country = UcCustomerPanel2.mCurrentCountryID
                Dim objResident As Object
                objResident = UcCustomerPanel2.ResidentialStatus
                ' ResidentialStatus is parsed into ResidentialStatusType; text that matches no
                ' member throws into the outer Catch.
                objCurrentaddress.Status = [Enum].Parse(GetType(ResidentialStatusType), objResident)
                objCurrentaddress.StatusSpecified = True
                ' Months at the address become DateSince, as with time with bank. When the value
                ' is 0, DateSince is set to now but DateSinceSpecified is False, so the serializer
                ' leaves the date out.
                If UcCustomerPanel2.mCurrentFrom > 0 Then
                    Dim dtvar As DateTime = DateAdd(DateInterval.Month, -UcCustomerPanel2.mCurrentFrom, System.DateTime.Now)
                    objCurrentaddress.DateSince = dtvar
                    objCurrentaddress.DateSinceSpecified = True
                Else
                    objCurrentaddress.DateSince = System.DateTime.Now
                    objCurrentaddress.DateSinceSpecified = False
                End If
                ' The address key chosen in a multiple address prompt is attached only while the
                ' state is Current. The state is cleared as soon as the current address has been
                ' built.
                If EnumMultipleAddressState = MultipleAddressState.Current Then
                    objCurrentaddress.AddressKey = strAddressKey
                End If
                EnumMultipleAddressState = MultipleAddressState.NoState
                ContractInfo.CurrentAddress = objCurrentaddress
            End If
            Application.DoEvents()
            ' The previous address is sent as a one-element PreviousAddresses array. It is built
            ' when the panel has previous city text or a second address row.
            If UcCustomerPanel2.mPreviousCity <> "" Or objResPreviousaddress IsNot Nothing Then
                Dim objPreviousaddress As New Address()
                objPreviousaddress.HouseName = UcCustomerPanel2.mPreviousHouseName
                objPreviousaddress.AddressLine1 = UcCustomerPanel2.mPreviousAddressLine1
                objPreviousaddress.AddressLine2 = UcCustomerPanel2.mPreviousAddressLine2
                objPreviousaddress.AddressLine3 = UcCustomerPanel2.mPreviousAddressLine3
                objPreviousaddress.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
                objPreviousaddress.PostCode = UcCustomerPanel2.mPreviousPostCode
                objPreviousaddress.City = UcCustomerPanel2.mPreviousCity
                objPreviousaddress.Country = UcCustomerPanel2.mPreviousCountryID
                If UcCustomerPanel2.mPreviousFrom > 0 Then
                    Dim dtvar As DateTime = DateAdd(DateInterval.Month, -UcCustomerPanel2.mPreviousFrom, System.DateTime.Now)
                    objPreviousaddress.DateSince = dtvar
                    objPreviousaddress.DateSinceSpecified = True
                Else
                    objPreviousaddress.DateSince = System.DateTime.Now
                    objPreviousaddress.DateSinceSpecified = False
                End If
                ' The key is attached here only when the state still reads Previous at this point.
                If EnumMultipleAddressState = MultipleAddressState.Previous Then
                    objPreviousaddress.AddressKey = strAddressKey
                End If
                EnumMultipleAddressState = MultipleAddressState.NoState
                ContractInfo.PreviousAddresses = New Address() {objPreviousaddress}
            End If
            Application.DoEvents()
            ' Payment combo index 1 sends method code 1 with no bank details. Any other index
            ' sends code 5 with the panel's bank account, which carries the sort code in SortCode
            ' rather than BranchIdentifier.
            Dim objpayment As New Payment()
            If cmbPaymentBy.SelectedIndex = 1 Then
                objpayment.PaymentMethod = 1
            Else
                objpayment.PaymentMethod = 5
                Dim objbankAccount As New BankAccount()
                objbankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
                objbankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim()
                objbankAccount.SortCode = UcCustomerPanel2.BankSortCode.Trim()
                If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                    Dim uctimeWithBank As Date
                    uctimeWithBank = DateAdd(DateInterval.Month, -UcCustomerPanel2.mintTotalMonthsTimeWithBank, System.DateTime.Now)
                    objbankAccount.AccountSince = uctimeWithBank
                End If
                objpayment.BankAccount = objbankAccount
            End If
            ContractInfo.paymentInformation = objpayment
            ' Hides the multiple address selector before a new request. The address-match handling
            ' below shows it again when needed.
            gbMultipleAddress.Visible = False
            Application.DoEvents()
            ' Same handset mapping as the service-only path, now for the full request.
            Dim dtResProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CStr(CType(cmbTariffSearch.Tag, Product).pProductID))
            If dtResProduct.Length > 0 Then
                Dim iHandsetOption As Integer = IIf(IsDBNull(dtResProduct(0)("HandsetOption")), -1, dtResProduct(0)("HandsetOption"))
                If iHandsetOption = 1 Then
                    ContractInfo.HandsetOption = 2
                Else
                    ContractInfo.HandsetOption = 1
                End If
            End If
            ContractInfo.ConnectionPhoneNo = txtPhoneNo.Text
            Application.DoEvents()
            ' Starts empty. It is replaced by a service response on most paths, but the reuse path
            ' fills its BusinessObjectList by hand from the stored history.
            Dim businessobjectOutofContractinfo As New BusinessObjectOutOfContractInfo()
            ' A stored vendor transaction skips vetting entirely and only asks the network for
            ' that transaction's status.
            If Not boolgetsSelectedReSendAttempts Then
' Target of the multiple address handling below. A jump here re-reads history and re-vets with
' ContractInfo as patched in place; the applicant and address build above is not repeated.
StartNewCreditCheck:
                Application.DoEvents()
                logMessage("16692 Data Initialization Compleated and Proceeding to check the credit check history " & (DateTime.Now - dtStarts).ToString() & "Elapsed")
                ' Earlier checks for this customer, network and connection type; a non-empty first
                ' table offers to reuse the most recent row.
                CreditCheckHistory = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode, tConnectionType)
                logMessage("16694 credit check history population compleated" & (DateTime.Now - dtStarts).ToString() & "Elapsed")
                Application.DoEvents()
                If CreditCheckHistory.Tables(0).Rows.Count > 0 Then
                    'get the results from recentcreditcheck
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    Dim ConnectionsRequested As Integer = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("ConnectionsRequested")), 0, CreditCheckHistory.Tables(0).Rows(0)("ConnectionsRequested"))
                    Dim result As DialogResult
                    ' After a multiple address selection, the prompt is skipped and a new check is
                    ' forced. The flag is cleared, so only one prompt is skipped.
                    If bMultipleAddressSelectionClicked Then
                        result = Windows.Forms.DialogResult.No
                        bMultipleAddressSelectionClicked = False
                    Else
                        result = MessageBox.Show("The customer has already been credit checked for " & ConnectionsRequested & " connection/s. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    End If
                    ' No: run a new check. The abort flag is cleared, then the progress window is
                    ' started on its own thread while this thread makes the blocking service call.
                    If result = Windows.Forms.DialogResult.No Then
                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        Dim LaunchProgressWindow As New Thread(AddressOf ShowProgressWindow)
                        LaunchProgressWindow.Start()
                        logMessage("16726 Credit check started " & (DateTime.Now - dtStarts).ToString() & "Elapsed")
                        ' At least one ticked proof is required. With none, the button is
                        ' re-enabled, the timer is stopped and the method returns before calling
                        ' the network.
                        Dim intProof As Integer
                        If ContractInfo.Applicant Is Nothing Then
                            intProof = 0
                        Else
                            If ContractInfo.Applicant.Proofs Is Nothing Then
                                intProof = 0
                            Else
                                intProof = ContractInfo.Applicant.Proofs.Count
                            End If
                        End If
                        If intProof = 0 Then
                            gbAbortPregressThread = True
                            MsgBox("No proof(s) submitted", MsgBoxStyle.Information, "calritro connect")
                            btnCreditCheck.Enabled = True
                            tmrCreditCheck.Stop()
                            Return False
                        End If
                        ' Sends the full contract. NewcreditCheck marks that this call produced a
                        ' fresh result, which decides below whether a referral offers to wait or
                        ' close the sale.
                        businessobjectOutofContractinfo = service.VetConsumer(EE_NETWORK_ID, ContractInfo, serAuth, netAuth)
                        logMessage("16728 Credit check completed " & (DateTime.Now - dtStarts).ToString() & "Elapsed")
                        NewcreditCheck = True

                    ElseIf result = Windows.Forms.DialogResult.Yes Then
                        ' Yes: rebuilds a single ContractInfo from the history row instead of
                        ' calling VetConsumer. boolProcessComplete makes later saves update that
                        ' history record (NetworkIntegCreditCheckID) rather than create a new one.
                        Try
                            boolProcessComplete = True
                            Dim lstContracinfo As New List(Of ContractInfo)
                            Dim objContractInfo As New ContractInfo()
                            Dim lstPreviousProofs As List(Of CustomerProof)
                            ' Restores the connection count the stored result covered, so the form
                            ' matches the reused decision.
                            txtNumberOfConnectionsRequired.Text = CStr(ConnectionsRequested)
                            objContractInfo.ConnectionsRequested = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("ConnectionsRequested")), 0, CreditCheckHistory.Tables(0).Rows(0)("ConnectionsRequested"))
                            objContractInfo.ExternalTransactionID = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", CreditCheckHistory.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            objContractInfo.TransactionID = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", CreditCheckHistory.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            objContractInfo.ConnectionStatus = CreditCheckHistory.Tables(0).Rows(0)("Status")
                            ' Null numeric fields become 0 and null text fields become "". Status
                            ' and CreditClass are read without a null check, so a null Status
                            ' fails the conversion and lands in the Catch below.
                            objContractInfo.MaxMRCThreshold = Decimal.Parse(IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("MaxMRCThreshold")), 0, CreditCheckHistory.Tables(0).Rows(0)("MaxMRCThreshold")))
                            objContractInfo.ApplyMRCThreshold = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("ApplyMRCThreshold")), "", CreditCheckHistory.Tables(0).Rows(0)("ApplyMRCThreshold"))
                            objContractInfo.CurrentStackId = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("CurrentStackId")), "", CreditCheckHistory.Tables(0).Rows(0)("CurrentStackId"))
                            objContractInfo.UpgradeEligibilityStatus = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("UpgradeEligibilityStatus")), "", CreditCheckHistory.Tables(0).Rows(0)("UpgradeEligibilityStatus"))
                            Dim objcreditcheck As New CreditCheck()
                            objcreditcheck.CreditClass = CreditCheckHistory.Tables(0).Rows(0)("CreditClass").ToString
                            objcreditcheck.DepositAmount = CDec(IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0).Item("DepositAmount")), 0, CreditCheckHistory.Tables(0).Rows(0).Item("DepositAmount")))
                            objContractInfo.CreditCheck = objcreditcheck
                            lstContracinfo.Add(objContractInfo)

                            businessobjectOutofContractinfo.BusinessObjectList = lstContracinfo.ToArray()
                            ' A stored product information value other than blank or "000" is
                            ' re-selected and its panel is shown.
                            Dim strSelectedPI As String = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0)("SelectedPI")), "", CreditCheckHistory.Tables(0).Rows(0)("SelectedPI"))
                            If strSelectedPI <> "" AndAlso strSelectedPI <> "000" Then
                                pnlProductInformation.Visible = True
                                cboProductInformation.SelectedValue = strSelectedPI
                            End If
                            ' PaymentTypeID is used directly as the payment combo index. A null
                            ' value leaves the current choice in place.
                            Dim iPaymentType As Integer = IIf(IsDBNull(CreditCheckHistory.Tables(0).Rows(0).Item("PaymentTypeID")), cmbPaymentBy.SelectedIndex, CreditCheckHistory.Tables(0).Rows(0).Item("PaymentTypeID"))
                            cmbPaymentBy.SelectedIndex = iPaymentType
                            ' Unticks every proof first, so only proofs named in the stored result
                            ' end up selected.
                            For Each dr As DataGridViewRow In dgvProof.Rows
                                dr.Cells("Select").Value = False
                            Next
                            ' ProofID holds comma-separated "id|type" pairs. For example,
                            ' "12|3,15|7," splits into "12|3", "15|7" and a trailing "" that is
                            ' skipped.
                            If Not IsDBNull(CreditCheckHistory.Tables(0).Rows(0).Item("ProofID")) AndAlso CreditCheckHistory.Tables(0).Rows(0).Item("ProofID") <> "" Then
                                chkProofShowPrevious.Checked = True
                                Dim strProofIds As String() = CreditCheckHistory.Tables(0).Rows(0).Item("ProofID").ToString.Split(",")
                                If strProofIds.Length > 0 Then
                                    For Each proofid As String In strProofIds
                                        If proofid = "" Then
                                            Continue For
                                        End If
                                        Dim strProof As String() = proofid.Split("|")
                                        ' Pairs without exactly two parts are ignored. A pair
                                        ' whose ID is not in dsProofHolder is also ignored. A
                                        ' matched pair is ticked in the holder, gets the stored
                                        ' proof type, and is recorded as a CustomerProof on the
                                        ' rebuilt applicant.
                                        If strProof.Length = 2 Then
                                            Dim dtres As DataRow() = dsProofHolder.Tables(0).Select("ProofID =" & strProof(0))
                                            If dtres.Length > 0 Then
                                                dtres(0)("Select") = True
                                                dtres(0)("ProofTypeID") = strProof(1)
                                                If lstPreviousProofs Is Nothing Then
                                                    lstPreviousProofs = New List(Of CustomerProof)
                                                End If
                                                If objContractInfo.Applicant Is Nothing Then
                                                    Dim objSaveApplicant As New Customer()
                                                    objContractInfo.Applicant = objSaveApplicant
                                                End If
                                                Dim objSaveProofDetails As New CustomerProof()
                                                objSaveProofDetails.ProofID = CInt(strProof(0))
                                                objSaveProofDetails.ProofType = CInt(strProof(1))
                                                lstPreviousProofs.Add(objSaveProofDetails)
                                            End If
                                        End If
                                    Next
                                    ' Applicant is only created when a pair matched, and the list
                                    ' is created at the same point, so the list is never Nothing
                                    ' here.
                                    If Not objContractInfo.Applicant Is Nothing Then
                                        objContractInfo.Applicant.Proofs = lstPreviousProofs.ToArray()
                                    End If
                                End If

                            End If
                            ' Sets the error code to match the stored status for 1, 6 and 7. Other
                            ' statuses leave the default code, which affects the referral branch
                            ' and the control locking further down.
                            businessobjectOutofContractinfo.IsError = False
                            If objContractInfo.ConnectionStatus = 1 Then
                                businessobjectOutofContractinfo.ErrorCode = 1
                            ElseIf objContractInfo.ConnectionStatus = 7 Then
                                businessobjectOutofContractinfo.ErrorCode = 7
                            ElseIf objContractInfo.ConnectionStatus = 6 Then
                                businessobjectOutofContractinfo.ErrorCode = 6
                            End If
                        Catch ex As Exception
                            ' Any failure while reusing the stored row falls back to a fresh
                            ' VetConsumer with the already built contract.
                            MsgBox("The previous credit result cannot be used for this connection type. Customer will be credit checked again", MsgBoxStyle.Information, "calritro connect")
                            businessobjectOutofContractinfo = service.VetConsumer(EE_NETWORK_ID, ContractInfo, serAuth, netAuth)
                        End Try

                    Else
                        ' Cancel ends the check without contacting the network.
                        Return False
                    End If
                Else
                    ' No history: the same proof-count rule applies before the first VetConsumer
                    ' call.
                    logMessage("16821 Credit check started " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                    Dim intProof As Integer
                    If ContractInfo.Applicant Is Nothing Then
                        intProof = 0
                    Else
                        If ContractInfo.Applicant.Proofs Is Nothing Then
                            intProof = 0
                        Else
                            intProof = ContractInfo.Applicant.Proofs.Count
                        End If
                    End If
                    If intProof = 0 Then
                        gbAbortPregressThread = True
                        MsgBox("No proof(s) submitted", MsgBoxStyle.Information, "calritro connect")
                        btnCreditCheck.Enabled = True
                        tmrCreditCheck.Stop()
                        Return False
                    End If
                    businessobjectOutofContractinfo = service.VetConsumer(EE_NETWORK_ID, ContractInfo, serAuth, netAuth)
                    logMessage("16823 Credit check started " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                    NewcreditCheck = True
                End If
                Application.DoEvents()
            Else
                Application.DoEvents()
                logMessage("16830 Query Status Started " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                ' Resend path: queries the stored transaction by its vendor ID only; no new
                ' contract is sent.
                businessobjectOutofContractinfo = service.QueryStatus(EE_NETWORK_ID, strVendorTransactionID, serAuth, netAuth)
                logMessage("16832 Query Status Completed " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                Application.DoEvents()
            End If
            ' From here the response drives everything. Code below indexes BusinessObjectList(0)
            ' directly, so a non-error response is expected to contain at least one contract.
            If Not businessobjectOutofContractinfo Is Nothing Then
                If Not businessobjectOutofContractinfo.IsError Then
                    Application.DoEvents()
                    ' Makes TransactionID match the network's external ID. strVendorTransactionID
                    ' follows it, so later saves and queries use the network's reference.
                    businessobjectOutofContractinfo.BusinessObjectList(0).TransactionID = businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID
                    strVendorTransactionID = businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID
                    logMessage("16843 Saving the Integ Transaction Detail Started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                    ' Saves the transaction details straight away, before any referral wait or
                    ' prompt below.
                    SaveNetworkIntegTransaction(businessobjectOutofContractinfo, strVendorTransactionID)
                    logMessage("16845 Saving the Integ Transaction Detail Ends" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                    Dim strExternalid As String = ""
                    If businessobjectOutofContractinfo.BusinessObjectList.Length > 0 Then
                        strExternalid = businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID
                    End If
                    ' ErrorCode 6 or 7 are the codes this method treats as a referral awaiting a
                    ' decision, as the prompt below states.
                    If businessobjectOutofContractinfo.ErrorCode = 6 Or businessobjectOutofContractinfo.ErrorCode = 7 Then
                        ' A blank count is read as 0; non-numeric text makes Integer.Parse throw
                        ' into the outer Catch.
                        Dim iConnectionsrequest As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim = "", 0, txtNumberOfConnectionsRequired.Text))
                        ' Fills in a missing external ID and a zero connection count from local
                        ' values, so the saved referral record is complete.
                        If Not businessobjectOutofContractinfo Is Nothing AndAlso businessobjectOutofContractinfo.BusinessObjectList.Length > 0 Then
                            If businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID = strExternalid
                            End If
                            If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = iConnectionsrequest
                            End If
                        End If
                        'call save with new transaction id result
                        logMessage("16864 Saving the Integ Transaction Detail Error started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        SaveNetworkIntegTransaction(businessobjectOutofContractinfo, strVendorTransactionID)
                        logMessage("16866 Saving the Integ Transaction Detail error ends" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        ' Only a fresh check offers to wait or close the sale. A reused or resent
                        ' transaction goes straight to a single status query.
                        If NewcreditCheck = True Then
                            gbAbortPregressThread = True
                            Dim res As DialogResult = MessageBox.Show("Credit check is referred and the system will automatically check for a decision in 10 minutes. If you do not want to wait, close the sale and re-try in 10 minutes. Do you want to close the sale?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If res = Windows.Forms.DialogResult.Yes Then
                                ' Closing the sale saves the credit check record before cancelling
                                ' the form. The stored history record is updated when a previous
                                ' result was reused; otherwise -1 asks for a new record. Nothing
                                ' is saved when no history was read.
                                Dim iCreditCheckID As Integer = -1

                                If Not CreditCheckHistory Is Nothing Then
                                    If CreditCheckHistory.Tables(0).Rows.Count > 0 Then
                                        If boolProcessComplete Then
                                            iCreditCheckID = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, CInt(CreditCheckHistory.Tables(0).Rows(0)("NetworkIntegCreditCheckID")))
                                        Else
                                            iCreditCheckID = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, -1)
                                        End If
                                    Else
                                        iCreditCheckID = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, -1)
                                    End If
                                End If
                                ' Cancels the whole sale through the form's cancel handler; the
                                ' method then returns False.
                                btnCancel_Click(Nothing, Nothing)
                                Return False
                            ElseIf res = Windows.Forms.DialogResult.Cancel Then
                                ' Cancel skips the status query and tariff mapping, and only saves
                                ' and displays the referral result.
                                GoTo SaveIntegDetails
                            ElseIf res = Windows.Forms.DialogResult.No Then
                                ' No: the progress window runs on its own thread while this thread
                                ' waits.
                                gbAbortPregressThread = False
                                gsProgressMessage = "Performing credit check..."
                                gbShowTPointLog = False
                                Dim LaunchProgressWindow As New Thread(AddressOf ShowProgressWindow)
                                LaunchProgressWindow.Start()
                                logMessage("Sleeping the current thread " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                                ' Blocks the calling thread for 600000 ms, which is 10 minutes,
                                ' the delay the prompt announces, before asking the network again.
                                Thread.Sleep(600000)
                                logMessage("Current thread recumed " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                                businessobjectOutofContractinfo = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                logMessage("16897 Quering the status started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                                ' The query key is the local ID and the network's external ID
                                ' joined by "|", for example "A|B". The resend path above sends
                                ' only the vendor ID.
                                businessobjectOutofContractinfo = service.QueryStatus(EE_NETWORK_ID, strTransactionID & "|" & strVendorTransactionID, serAuth, netAuth)
                                logMessage("16899 Quering the status ends " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                                Application.DoEvents()

                                gbAbortPregressThread = True

                                ' After the wait: a non-error, non-referral result shows its
                                ' status text (except code 1). A still-referred result gets the
                                ' same default-filling as before. An error with status text clears
                                ' the transaction ID so the next call starts over, then returns
                                ' False.
                                If Not businessobjectOutofContractinfo Is Nothing Then
                                    If Not businessobjectOutofContractinfo.IsError Then
                                        If businessobjectOutofContractinfo.ErrorCode <> 6 And businessobjectOutofContractinfo.ErrorCode <> 7 Then
                                            ' And evaluates both sides here; neither side
                                            ' dereferences Status, so a Nothing Status is
                                            ' tolerated.
                                            If Not businessobjectOutofContractinfo.Status Is Nothing And businessobjectOutofContractinfo.ErrorCode <> 1 Then
                                                MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            End If
                                        End If
                                        If businessobjectOutofContractinfo.ErrorCode = 6 Or businessobjectOutofContractinfo.ErrorCode = 7 Then
                                            If Not businessobjectOutofContractinfo Is Nothing AndAlso businessobjectOutofContractinfo.BusinessObjectList.Length > 0 Then
                                                If businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                    businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID = strExternalid
                                                End If
                                                If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                    businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = iConnectionsrequest
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Not businessobjectOutofContractinfo.Status Is Nothing AndAlso businessobjectOutofContractinfo.IsError Then
                                            strVendorTransactionID = ""
                                            MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without a fresh check there is no wait: the status is queried at
                            ' once with the same combined key.
                            businessobjectOutofContractinfo = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo
                            Application.DoEvents()
                            logMessage("16934 Quering the status Started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                            businessobjectOutofContractinfo = service.QueryStatus(EE_NETWORK_ID, strTransactionID & "|" & strVendorTransactionID, serAuth, netAuth)
                            logMessage("16936 Quering the status ends " & (DateTime.Now - dtStarts).ToString() & " Elapsed")

                            Application.DoEvents()
                            If Not businessobjectOutofContractinfo Is Nothing Then
                                If Not businessobjectOutofContractinfo.IsError Then
                                    If businessobjectOutofContractinfo.ErrorCode <> 6 And businessobjectOutofContractinfo.ErrorCode <> 7 Then
                                        If Not businessobjectOutofContractinfo.Status Is Nothing And businessobjectOutofContractinfo.ErrorCode <> 1 Then
                                            gbAbortPregressThread = True
                                            MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                        End If
                                    End If
                                    If businessobjectOutofContractinfo.ErrorCode = 6 Or businessobjectOutofContractinfo.ErrorCode = 7 Then
                                        If Not businessobjectOutofContractinfo Is Nothing AndAlso businessobjectOutofContractinfo.BusinessObjectList.Length > 0 Then
                                            If businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID = strExternalid
                                            End If
                                            If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested = iConnectionsrequest
                                            End If
                                        End If
                                    End If
                                Else
                                    If Not businessobjectOutofContractinfo.Status Is Nothing AndAlso businessobjectOutofContractinfo.IsError Then
                                        strVendorTransactionID = ""
                                        gbAbortPregressThread = True
                                        MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                        Return False
                                    End If
                                End If
                            End If

                        End If
                        ' Saves whatever the status query returned. A non-empty contract list then
                        ' continues to the normal result handling; an empty list goes straight to
                        ' the final save and display.
                        Application.DoEvents()
                        logMessage("16970 Saving the Integ Transaction Detail Started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        SaveNetworkIntegTransaction(businessobjectOutofContractinfo, strVendorTransactionID)
                        logMessage("16972 Saving the Integ Transaction Detail Ends" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        Application.DoEvents()
                        If Not businessobjectOutofContractinfo Is Nothing Then
                            If businessobjectOutofContractinfo.BusinessObjectList.Length > 0 Then
                                GoTo NuUcCustomerPanalClick
                            End If
                        End If
                        GoTo SaveIntegDetails
                    End If
NuUcCustomerPanalClick:
                    ' Shows the network status text unless the code is 1 or 3 or the text is
                    ' blank. The progress abort flag is raised whenever a status is present and
                    ' the code is not 1.
                    If Not businessobjectOutofContractinfo.Status Is Nothing And businessobjectOutofContractinfo.ErrorCode <> 1 Then
                        gbAbortPregressThread = True
                        If businessobjectOutofContractinfo.Status.ToString.Trim <> "" AndAlso businessobjectOutofContractinfo.ErrorCode <> 3 Then
                            MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                    ' ConnectionStatus 10 means the network matched several current addresses, as
                    ' the message says. The user picks one, ContractInfo and the panel are
                    ' updated, the customer is saved, and the whole check runs again from
                    ' StartNewCreditCheck.
                    If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 10 Then
                        MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        'handle here for MultipleAddress
                        Dim frmmultipleAdd As New Calritro.View.Customer.frmMultipleAddresses()
                        Dim objAd As Address
                        lstMultipleAdd = New List(Of Address)()
                        ' The candidates come from the first contact of the first returned
                        ' applicant; that path must be populated for this status.
                        For Each d As Address In businessobjectOutofContractinfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(d)
                        Next
                        frmmultipleAdd.ListAddress = lstMultipleAdd
                        frmmultipleAdd.StartPosition = FormStartPosition.CenterParent
                        frmmultipleAdd.ShowDialog()
                        objAd = frmmultipleAdd.Address
                        frmmultipleAdd.Dispose()
                        ' bCmbMultipleAddressEvent is off while the selector combo is rebound and
                        ' its value set, and turned back on afterwards.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        ' The selector shows the candidates by display text, keyed by AddID. The
                        ' user's choice is matched back to a row by AddressKey.
                        Dim dtAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim dtres As DataRow() = dtAddress.Select("AddressKey = '" & objAd.AddressKey & "'")
                        If dtres.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = dtres(0)("AddID")
                        End If
                        ' Marks the current address as the one a later full build should attach
                        ' the selected key to.
                        EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True
                        ' Patches ContractInfo directly, because the GoTo below skips the address
                        ' build and re-sends this same object.
                        ContractInfo.CurrentAddress.AddressKey = objAd.AddressKey
                        Dim sll As Address
                        ' Copies the chosen candidate's fields into both the customer panel and
                        ' ContractInfo. CurrentClicked is called first, before the panel's address
                        ' properties are set.
                        For Each sll In lstMultipleAdd
                            If sll.AddressKey = objAd.AddressKey Then
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = sll.PostCode
                                UcCustomerPanel2.AddressLine1 = sll.AddressLine1
                                UcCustomerPanel2.HouseName = sll.HouseName
                                UcCustomerPanel2.AddressLine2 = sll.AddressLine2
                                UcCustomerPanel2.AddressLine3 = sll.AddressLine3
                                UcCustomerPanel2.AddressLine4 = sll.AddressLine4
                                UcCustomerPanel2.City = sll.City
                                UcCustomerPanel2.State = sll.State

                                ContractInfo.CurrentAddress.PostCode = sll.PostCode
                                ContractInfo.CurrentAddress.AddressLine1 = sll.AddressLine1
                                ContractInfo.CurrentAddress.HouseName = sll.HouseName
                                ContractInfo.CurrentAddress.AddressLine2 = sll.AddressLine2
                                ContractInfo.CurrentAddress.AddressLine3 = sll.AddressLine3
                                ContractInfo.CurrentAddress.AddressLine4 = sll.AddressLine4
                                ContractInfo.CurrentAddress.City = sll.City
                                ContractInfo.CurrentAddress.State = sll.State

                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        logMessage("17052 Updating the customer started " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        ' Saves the corrected address to the customer record before the retry.
                        UpdateCustomerUsingControl(True)
                        logMessage("17054 Updating the customer ends " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        ' The retry re-reads history. bMultipleAddressSelectionClicked is not set
                        ' in this method, so the reuse prompt may be shown again.
                        GoTo StartNewCreditCheck
                    End If
                    ' ConnectionStatus 11 is the same flow for the previous address. If
                    ' ContractInfo has no previous address yet, one holding only the chosen key is
                    ' created before its fields are filled.
                    If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 11 Then
                        MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        'handle here for MultipleAddress
                        Dim frmmultipleAdd As New Calritro.View.Customer.frmMultipleAddresses()
                        Dim objAd As Address
                        lstMultipleAdd = New List(Of Address)()
                        For Each d As Address In businessobjectOutofContractinfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(d)
                        Next
                        frmmultipleAdd.ListAddress = lstMultipleAdd
                        frmmultipleAdd.StartPosition = FormStartPosition.CenterParent
                        frmmultipleAdd.ShowDialog()
                        objAd = frmmultipleAdd.Address
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dtAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim dtres As DataRow() = dtAddress.Select("AddressKey = '" & objAd.AddressKey & "'")
                        If dtres.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = dtres(0)("AddID")
                        End If
                        EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True
                        Application.DoEvents()
                        If Not frmmultipleAdd Is Nothing Then
                            frmmultipleAdd.Dispose()
                        End If
                        If ContractInfo.PreviousAddresses Is Nothing Then
                            Dim oPrevAd As New Address()
                            oPrevAd.AddressKey = objAd.AddressKey
                            ContractInfo.PreviousAddresses = New Address() {oPrevAd}
                        Else
                            ContractInfo.PreviousAddresses(0).AddressKey = objAd.AddressKey
                        End If
                        Application.DoEvents()
                        Dim prev As Address
                        For Each prev In lstMultipleAdd
                            If prev.AddressKey = objAd.AddressKey Then

                                ' PreviousClicked is called before the panel's address properties
                                ' are set; the values mirror the current address case.
                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = prev.PostCode
                                UcCustomerPanel2.AddressLine1 = prev.AddressLine1
                                UcCustomerPanel2.HouseName = prev.HouseName
                                UcCustomerPanel2.AddressLine2 = prev.AddressLine2
                                UcCustomerPanel2.AddressLine3 = prev.AddressLine3
                                UcCustomerPanel2.AddressLine4 = prev.AddressLine4
                                UcCustomerPanel2.City = prev.City
                                UcCustomerPanel2.State = prev.State
                                ContractInfo.PreviousAddresses(0).PostCode = prev.PostCode
                                ContractInfo.PreviousAddresses(0).AddressLine1 = prev.AddressLine1
                                ContractInfo.PreviousAddresses(0).AddressLine2 = prev.AddressLine2
                                ContractInfo.PreviousAddresses(0).AddressLine3 = prev.AddressLine3
                                ContractInfo.PreviousAddresses(0).AddressLine4 = prev.AddressLine4

                                ContractInfo.PreviousAddresses(0).City = prev.City
                                ContractInfo.PreviousAddresses(0).State = prev.State
                                ContractInfo.PreviousAddresses(0).HouseName = prev.HouseName
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        logMessage("Updating the customer starts " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        UpdateCustomerUsingControl(True)
                        logMessage("Updating the customer ends " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        GoTo StartNewCreditCheck
                    End If
                    ' Status 1 branch: if the network granted fewer connections than the text box
                    ' asks for, the box is lowered to the granted number. For example, a request
                    ' for 3 with 2 granted sets it to "2", and the network's message is shown.
                    If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 1 Then
                        If txtNumberOfConnectionsRequired.Text <> "" Then
                            Dim numberofconnection As Integer = Convert.ToInt32(txtNumberOfConnectionsRequired.Text)
                            ' The text box was checked only for blank, so non-numeric text makes
                            ' Convert.ToInt32 throw into the outer Catch.
                            If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested < numberofconnection Then
                                txtNumberOfConnectionsRequired.Text = businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionsRequested.ToString()
                                gbAbortPregressThread = True
                                If Not businessobjectOutofContractinfo.BusinessObjectList(0).Message Is Nothing AndAlso Not businessobjectOutofContractinfo.BusinessObjectList(0).Message.Message Is Nothing Then
                                    MessageBox.Show("EE Service Response:" & businessobjectOutofContractinfo.BusinessObjectList(0).Message.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                gbAbortPregressThread = False
                                gsProgressMessage = "Performing credit check..."
                                gbShowTPointLog = False
                                Dim LaunchProgressWindow As New Thread(AddressOf ShowProgressWindow)
                                LaunchProgressWindow.Start()
                            End If
                        End If
                        ' Proofs returned with the approval are recorded in lstProofIDCreditCheck,
                        ' and their proof types are written back to the local proof holder.
                        If Not businessobjectOutofContractinfo.BusinessObjectList(0).Applicant Is Nothing Then
                            If Not businessobjectOutofContractinfo.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso businessobjectOutofContractinfo.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                                For Each objp As CustomerProof In businessobjectOutofContractinfo.BusinessObjectList(0).Applicant.Proofs
                                    If lstProofIDCreditCheck Is Nothing Then
                                        lstProofIDCreditCheck = New List(Of Integer)
                                    End If
                                    lstProofIDCreditCheck.Add(objp.ProofID)
                                    Dim dtres As DataRow() = dsProofHolder.Tables(0).Select("ProofID =" & objp.ProofID)
                                    If dtres.Length > 0 Then
                                        dtres(0)("ProofTypeID") = objp.ProofType
                                    End If
                                Next
                            End If
                        End If

                    End If
                    ' For statuses 1, 3, 6 and 7, the credit check is saved when history was read.
                    ' That is every path except a resent transaction. The stored history record is
                    ' updated only when it was reused.
                    Dim boolVetConsumer As Integer = -1
                    If (businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 1 OrElse businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 6 OrElse businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 3 OrElse businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 7) AndAlso Not CreditCheckHistory Is Nothing Then
                        If CreditCheckHistory.Tables(0).Rows.Count > 0 Then
                            If boolProcessComplete Then
                                boolVetConsumer = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, CInt(CreditCheckHistory.Tables(0).Rows(0)("NetworkIntegCreditCheckID")))
                            Else
                                boolVetConsumer = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, -1)
                            End If
                        Else
                            boolVetConsumer = SaveNetworkIntegCreditCheck(businessobjectOutofContractinfo, -1)
                        End If
                    End If
                    ' Status 1: the external ID and credit class are kept, then the available
                    ' price plans are fetched under a new progress window.
                    If businessobjectOutofContractinfo.BusinessObjectList(0).ConnectionStatus = 1 Then
                        ContractInfo.ExternalTransactionID = businessobjectOutofContractinfo.BusinessObjectList(0).ExternalTransactionID
                        strCreditClass = businessobjectOutofContractinfo.BusinessObjectList(0).CreditCheck.CreditClass
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        gbAbortPregressThread = False
                        gsProgressMessage = "Getting available price plans..."
                        gbShowTPointLog = False
                        Dim LaunchProgressWindow As New Thread(AddressOf ShowProgressWindow)
                        LaunchProgressWindow.Start()
                        Application.DoEvents()
                        logMessage("Getting Available Plans Started " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        Dim businessobjectAvailableTariff As BusinessObjectOutOfPricePlan = service.GetAvailablePlans(EE_NETWORK_ID, ContractInfo, serAuth, netAuth)
                        logMessage("Getting Available Plans ends " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        Application.DoEvents()
                        ' A missing or failed plan response ends the check. IsError is marked on
                        ' the main result only when a plan response actually came back.
                        If businessobjectAvailableTariff Is Nothing OrElse businessobjectAvailableTariff.IsError Then
                            If Not businessobjectAvailableTariff Is Nothing Then
                                businessobjectOutofContractinfo.IsError = True
                            End If
                            MsgBox(If(businessobjectAvailableTariff Is Nothing, "No price plans were returned by the network.", businessobjectAvailableTariff.Status.ToString()), MsgBoxStyle.Information, "calritro connect")
                            Return False
                        Else
                            If Not businessobjectAvailableTariff Is Nothing AndAlso Not businessobjectAvailableTariff.IsError Then
                                If businessobjectAvailableTariff.BusinessObjectList.Length > 0 Then

                                    Dim boolresult As Boolean = False
                                    Dim boolstarts As Boolean = False
                                    Dim twddtTariffPub As New DataTable("tblTariff")
                                    ' Works on a copy of the tariff combo's current view; the
                                    ' DataSource must be a DataView for ToTable to apply. The two
                                    ' cost columns are added when absent so each matched row can
                                    ' carry the network's figures.
                                    Dim dtTariff As DataTable = cmbTariffSearch.DataSource.ToTable
                                    If Not dtTariff.Columns.Contains("OnOffCost") Then dtTariff.Columns.Add("OnOffCost", Type.GetType("System.Decimal"))
                                    If Not dtTariff.Columns.Contains("DepositAmount") Then dtTariff.Columns.Add("DepositAmount", Type.GetType("System.Decimal"))
                                    ' The published table keeps the source's schema and always
                                    ' starts with its first row. Each matched tariff is appended
                                    ' after it.
                                    dtTariffPub = Nothing
                                    dtTariffPub = dtTariff.Clone()
                                    dtTariffPub.ImportRow(dtTariff.Rows(0))

                                    logMessage("17230 Maping Tariffs Started" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                                    ' With a product information choice visible, that product's
                                    ' SIM-only flag and MaxMrc decide which tariffs are matched.
                                    ' Otherwise every tariff is matched, and an optional threshold
                                    ' applies.
                                    If cboProductInformation.Visible = True AndAlso cboProductInformation.SelectedValue IsNot Nothing AndAlso cboProductInformation.DataSource IsNot Nothing Then
                                        Dim strSupplierProductCode As String = CStr(cboProductInformation.SelectedValue)
                                        Dim productTable As DataTable = DirectCast(cboProductInformation.DataSource, DataTable)
                                        ' The product table is filtered on ProductID using the
                                        ' selected value, so the selected value must be that
                                        ' product's ID.
                                        Dim Result As DataRow() = productTable.Select("ProductID =" & strSupplierProductCode)
                                        If Result IsNot Nothing AndAlso Result.Length > 0 Then
                                            Dim simOnly As Boolean = IIf(IsDBNull(Result(0)("bSimOnly")), False, Result(0)("bSimOnly"))
                                            Dim maxMrc As Decimal = IIf(IsDBNull(Result(0)("MaxMrc")), 0, Result(0)("MaxMrc"))
                                            If simOnly = False Then
                                                Dim drrResult As DataRow()
                                                ' Non-SIM-only products match tariffs whose
                                                ' HandsetOption is not 1, capped by MaxMrc when it
                                                ' is above 0. For example, MaxMrc 40 keeps tariffs
                                                ' at 40 and 30 but drops one at 45. A MaxMrc of 0
                                                ' means no cap.
                                                If maxMrc > 0 Then
                                                    drrResult = dtTariff.Select("HandsetOption <>1And MonthlyCharge <=" & maxMrc, "MonthlyCharge DESC")
                                                Else
                                                    drrResult = dtTariff.Select("HandsetOption <>1", "MonthlyCharge DESC")
                                                End If
                                                If drrResult.Length <> 0 Then
                                                    ' CopyToDataTable gives detached copies, so the cost
                                                    ' columns written below change only the copies that
                                                    ' get imported, not dtTariff.
                                                    Dim dtPublicPlan As DataTable = drrResult.CopyToDataTable()
                                                    For Each dbsRow As DataRow In dtPublicPlan.Rows
                                                        If IIf(IsDBNull(dbsRow("IntegSupplierProductCode")), "", dbsRow("IntegSupplierProductCode").ToString.Trim) <> "" Then
                                                            Dim objPricePlan As PricePlan = Nothing
                                                            ' Plans are matched by code. For new or migrate
                                                            ' connections with share population and the sharer
                                                            ' box ticked, the network code is PricePlanCode plus
                                                            ' PlanGroupCode. Corporate plans never match.
                                                            If ((tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) AndAlso PopulateShare) Then
                                                                If chkSharer.Checked Then
                                                                    ' SingleOrDefault throws if two non-corporate plans
                                                                    ' share a code; the outer Catch then ends the check.
                                                                    objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode + PlanGroupCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                                Else
                                                                    objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                                End If
                                                            Else
                                                                objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                            End If
                                                            ' A matched plan takes its description and monthly
                                                            ' charge (0 if null) from the tariff row. The tariff
                                                            ' row takes the network's on/off cost and deposit.
                                                            ' The row is published and the plan is appended to
                                                            ' pubResultTariff.
                                                            If Not objPricePlan Is Nothing Then
                                                                dbsRow("OnOffCost") = objPricePlan.OnOffCost
                                                                dbsRow("DepositAmount") = objPricePlan.DepositAmount
                                                                objPricePlan.Description = dbsRow("name")
                                                                dtTariffPub.ImportRow(dbsRow)
                                                                objPricePlan.RecurringCost = IIf(IsDBNull(dbsRow("MonthlyCharge")), 0, dbsRow("MonthlyCharge"))
                                                                ' pubResultTariff is created on first use and only
                                                                ' appended to here; this method never clears it.
                                                                If pubResultTariff Is Nothing Then
                                                                    pubResultTariff = New List(Of PricePlan)
                                                                End If
                                                                pubResultTariff.Add(objPricePlan)
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Unless the selected code is "0000", tariffs with
                                            ' HandsetOption 1 are matched too, with no MaxMrc cap.
                                            ' A SIM-only product therefore gets only this group.
                                            If strSupplierProductCode <> "0000" Then
                                                Dim drrResult As DataRow() = dtTariff.Select("HandsetOption =1", "MonthlyCharge DESC")
                                                If drrResult.Length <> 0 Then
                                                    Dim dtPublicPlan As DataTable = drrResult.CopyToDataTable()
                                                    For Each dbsRow As DataRow In dtPublicPlan.Rows
                                                        If IIf(IsDBNull(dbsRow("IntegSupplierProductCode")), "", dbsRow("IntegSupplierProductCode").ToString.Trim) <> "" Then
                                                            Dim objPricePlan As PricePlan = Nothing
                                                            If (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) AndAlso PopulateShare Then
                                                                If chkSharer.Checked Then
                                                                    objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode + PlanGroupCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                                Else
                                                                    objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                                End If
                                                            Else
                                                                objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                            End If
                                                            If Not objPricePlan Is Nothing Then
                                                                dbsRow("OnOffCost") = objPricePlan.OnOffCost
                                                                dbsRow("DepositAmount") = objPricePlan.DepositAmount
                                                                objPricePlan.Description = dbsRow("name")
                                                                objPricePlan.RecurringCost = IIf(IsDBNull(dbsRow("MonthlyCharge")), 0, dbsRow("MonthlyCharge"))
                                                                dtTariffPub.ImportRow(dbsRow)
                                                                If pubResultTariff Is Nothing Then
                                                                    pubResultTariff = New List(Of PricePlan)
                                                                End If
                                                                pubResultTariff.Add(objPricePlan)

                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If

                                    Else

                                        Dim drrResult As DataRow()
                                        ' No product information choice: every tariff is tried,
                                        ' highest monthly charge first.
                                        drrResult = dtTariff.Select(Nothing, "MonthlyCharge DESC")
                                        For Each dbsRow As DataRow In drrResult
                                            If IIf(IsDBNull(dbsRow("IntegSupplierProductCode")), "", dbsRow("IntegSupplierProductCode").ToString.Trim) <> "" Then
                                                Dim objPricePlan As PricePlan = Nothing
                                                If (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) AndAlso PopulateShare Then
                                                    If chkSharer.Checked Then
                                                        objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode + PlanGroupCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                    Else
                                                        objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                    End If
                                                Else
                                                    objPricePlan = (From Pl As PricePlan In businessobjectAvailableTariff.BusinessObjectList Where Pl.PricePlanCode = dbsRow("IntegSupplierProductCode") AndAlso Pl.CorporateCustomerTariff = False).SingleOrDefault()
                                                End If
                                                If Not objPricePlan Is Nothing Then
                                                    dbsRow("OnOffCost") = objPricePlan.OnOffCost
                                                    dbsRow("DepositAmount") = objPricePlan.DepositAmount
                                                    objPricePlan.Description = dbsRow("name")
                                                    objPricePlan.RecurringCost = IIf(IsDBNull(dbsRow("MonthlyCharge")), 0, dbsRow("MonthlyCharge"))
                                                    dtTariffPub.ImportRow(dbsRow)
                                                    If pubResultTariff Is Nothing Then
                                                        pubResultTariff = New List(Of PricePlan)
                                                    End If
                                                    ' With ApplyMRCThreshold "Y", a matched plan is
                                                    ' still published in the combo, but it joins
                                                    ' pubResultTariff only if its non-zero cost is
                                                    ' within txtMaxMRC. For example, a maximum of 35
                                                    ' after removing the currency symbol keeps a 30 plan
                                                    ' and skips a 40 plan.
                                                    If (CStr(ApplyMRCThreshold) = "Y") Then
                                                        ' TryParse is used only as a numeric test; the
                                                        ' parsed value is discarded. A zero-cost plan is
                                                        ' never added under the threshold.
                                                        If objPricePlan.RecurringCost <> 0 AndAlso Decimal.TryParse(objPricePlan.RecurringCost, -99) Then
                                                            ' If the maximum text does not parse, no plan is
                                                            ' added. A maximum of 0 or less adds every
                                                            ' non-zero-cost plan.
                                                            If Decimal.TryParse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, ""), -99) Then
                                                                If Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then
                                                                    If Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) >= objPricePlan.RecurringCost Then
                                                                        pubResultTariff.Add(objPricePlan)
                                                                    End If
                                                                Else
                                                                    pubResultTariff.Add(objPricePlan)
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        pubResultTariff.Add(objPricePlan)
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                    logMessage("17258 Mapping Tariffs Ends" & (DateTime.Now - dtStarts).ToString() & " Elapsed")

                                    ' Rebinds the tariff combo to the published rows, so only the
                                    ' first row and network-matched tariffs stay selectable.
                                    cmbTariffSearch.DataSource = dtTariffPub.DefaultView
                                    cmbTariffSearch.DisplayMember = "Name"
                                    cmbTariffSearch.ValueMember = "ProductID"
                                End If
                            End If
                        End If
                    End If

' Final step for every handled response, including a referral cancel or an empty status result:
' save the transaction, then show the result on the form.
SaveIntegDetails:
                    If Not businessobjectOutofContractinfo Is Nothing Then
                        logMessage("17268 Saving the Network integ details " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        SaveNetworkIntegTransaction(businessobjectOutofContractinfo, strVendorTransactionID)
                        logMessage("17270 Saving the network integ details ends and populating credit check results" & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                        SetCreditCheckresults(businessobjectOutofContractinfo)
                        logMessage("17272 Credit check result population completed " & (DateTime.Now - dtStarts).ToString() & " Elapsed")
                    End If
                End If
            Else
                ' Reached when the service returned no response object; the transaction ID is
                ' cleared so the next call builds a new one.
                strVendorTransactionID = ""
                If Not businessobjectOutofContractinfo.Status Is Nothing AndAlso businessobjectOutofContractinfo.IsError Then
                    gbAbortPregressThread = True
                    MsgBox(businessobjectOutofContractinfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If
            ' Code 1 locks the proof grid, the proof buttons and the payment combo, so the inputs
            ' behind the decision can no longer be edited here.
            If Not businessobjectOutofContractinfo Is Nothing AndAlso businessobjectOutofContractinfo.ErrorCode = 1 Then
                dgvProof.ReadOnly = True
                btnProofSaveAdd.Enabled = False
                btnProofBrowse.Enabled = False
                btnProofAcquire.Enabled = False
                cmbPaymentBy.Enabled = False
            ElseIf Not businessobjectOutofContractinfo Is Nothing AndAlso businessobjectOutofContractinfo.IsError Then
                ' An error response clears the transaction, passes the status text to
                ' NewBankValidator and returns False.
                strVendorTransactionID = ""
                gbAbortPregressThread = True
                NewBankValidator(businessobjectOutofContractinfo.Status.ToString())
                Return False
            End If
            logMessage("17299 EE New Credit Check Completed")
            logMessage((DateTime.Now - dtStarts).ToString() & " Taken for Complete the credit Check")
            ' Clears the reuse flag so the next run does not update the old history record by
            ' mistake.
            boolProcessComplete = False
        Catch ex As Exception
            ' Any exception ends the check: the progress window is signalled, the transaction and
            ' sale IDs are cleared, the error is logged with the sale ID, and its message is
            ' shown.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString())
            mstrNetworkSaleID = ""
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function


End Class
