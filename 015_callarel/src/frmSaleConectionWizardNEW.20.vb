' Runs a network credit check for the customer on the current sale, then asks the network web
' service for the price plans and service options it will allow, and ticks the matching local
' tariff and options on the form. Configuration comes from the session's eBusiness process and
' supplier-site tables. Credentials are cached in the form fields netAuth and serAuth. The
' transaction ID lives in strVendorTransactionID across calls, and each stage is persisted through
' SaveNetworkIntegTransaction and SaveNetworkIntegCreditCheck. A progress window runs on a second
' thread, driven by the shared flags gbAbortPregressThread and gsProgressMessage. Labels with GoTo
' send control back to the credit check after an address is picked, or straight to the price plans
' when only services are wanted. Option Compare Text makes every string = and <> in the file
' case-insensitive, so "female" matches "Female".
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.wsNetworkIntegration

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase
    ''' <summary>
    ''' Builds a ContractInfo from the form and submits it for vetting, or queries an earlier check,
    ''' then resolves the tariff. With bGetServiceOnly True, no applicant, address or payment data
    ''' is gathered and no credit check runs. Control jumps to GetPricePlans, and the existing
    ''' transaction ID is used as it stands without being generated or shortened. Every failure
    ''' shows a message box and returns False. A success path falls through to the end of the Try.
    ''' </summary>
    Private Function TMobileCreditCheck(Optional ByVal bGetServiceOnly As Boolean = False) As Boolean
        Try
            ' Cleared at the start so proof IDs from an earlier run do not carry over. The list is
            ' rebuilt only when a check comes back PASSED with proofs attached.
            lstProofIDCreditCheck = Nothing
            Dim bNetworkIntegCreditCheckExists As Boolean = False
            Dim bDoCreditCheck As Boolean = False
            ' The endpoint URL and login come from the session's eBusiness process row whose
            ' EBusinessProcessID is 13. With no such row the method stops at the message below.
            ' Only the first matching row is read.
            Dim drEBusinessProcess As DataRow() = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            ' Application.DoEvents is called between steps throughout the method. The window keeps
            ' repainting and handling input while the synchronous web calls and data work run on
            ' the UI thread. Queued user events can therefore run in the middle of this method.
            Application.DoEvents()
            If drEBusinessProcess.Length > 0 Then
                ' The proxy is created again on every call, so an address changed in the process
                ' row takes effect the next time a check starts.
                service = New NetworkService()
                service.Url = IIf(IsDBNull(drEBusinessProcess(0)("AddressToSend")), "", drEBusinessProcess(0)("AddressToSend").ToString())
                Dim ReSendAttempts As Integer = IIf(IsDBNull(drEBusinessProcess(0)("ReSendAttempts")), 0, drEBusinessProcess(0)("ReSendAttempts").ToString)
                ' These three form fields keep the endpoint and login. The login feeds serAuth
                ' below, but only when serAuth has not yet been built.
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(drEBusinessProcess(0)("AddressToSend")), "", drEBusinessProcess(0)("AddressToSend").ToString)
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(drEBusinessProcess(0)("LoginID")), "", drEBusinessProcess(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(drEBusinessProcess(0)("Password")), "", drEBusinessProcess(0)("Password"))
            Else
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            Application.DoEvents()
            ' netAuth is built on the first call only and then kept on the form, so the lookup
            ' with argument 5 and the dealer code runs once per form instance. Row 0 of
            ' tblNetworkIntegDetail must exist. An empty table raises an exception that ends in
            ' the Catch block.
            If netAuth Is Nothing Then
                Dim NetworkIntegratePassword As DataSet = Common.oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New Authentication()
                netAuth.UserName = IIf(IsDBNull(NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", NetworkIntegratePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            Application.DoEvents()
            ' serAuth is also built once. It keeps the dealer code and the login read on the first
            ' call, even if the process row changes later.
            If serAuth Is Nothing Then
                serAuth = New Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            Dim objContractInfo = New ContractInfo()
            Application.DoEvents()
            ' Val reads the leading number and gives 0 for blank or non-numeric text. For example,
            ' "3 lines" becomes 3.
            objContractInfo.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)
            ' A DBNull customer type falls back to 0. Enum.Parse receives the value as text, so an
            ' ID of 2 becomes "2" and parses to the CustomerType whose numeric value is 2.
            Dim ConsumerType = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0)("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0)("CustomerTypeID"))
            objContractInfo.ConsumerType = [System].Enum.Parse(GetType(CustomerType), ConsumerType)
            objContractInfo.OptOut = False
            Application.DoEvents()
            ' An existing network transaction ID on a connection row means a credit check was
            ' already submitted. The method then only queries its status instead of vetting again.
            ' A new connection looks only at rows for the current tariff's eBusiness process; an
            ' edit looks at every current row.
            If Not bIsEditConnection Then
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    ' The ID is quoted as a string literal inside the DataTable filter expression.
                    ' The first row with a non-blank NetworkVendorTransactionID wins.
                    Dim Drows As DataRow() = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    For Each dr As DataRow In Drows
                        If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                            If dr("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")), "", dr("NetworkVendorTransactionID"))
                                bNetworkIntegCreditCheckExists = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    ' Select with no filter or sort and the CurrentRows state returns every row
                    ' that is not deleted, in table order.
                    For Each dr As DataRow In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                            If dr("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")), "", dr("NetworkVendorTransactionID"))
                                bNetworkIntegCreditCheckExists = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            Application.DoEvents()
            Dim strProcessisgTarrifTariffID As String = ""
            ' A fresh ID is the network dealer code, then the workstation ID, then the current
            ' tick count. For example, a 6-character dealer code and a 3-character workstation ID
            ' followed by an 18-digit tick value give 27 characters.
            If Not bNetworkIntegCreditCheckExists AndAlso Not bGetServiceOnly Then
                strVendorTransactionID = Me.netAuth.DealerCode & cSession.LogedInWorkstationID & Date.Now.Ticks.ToString
            End If
            ' The ID is cut to its first 25 characters. In the example above, the two lowest tick
            ' digits are dropped.
            If strVendorTransactionID.Length > 25 AndAlso Not bGetServiceOnly Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' This snapshot keeps the ID as it was sent. strVendorTransactionID is later replaced
            ' by the network's external ID, and the status queries after a referral join the two
            ' with a "|".
            strProcessisgTarrifTariffID = strVendorTransactionID
            Application.DoEvents()
            If drEBusinessProcess.Length > 0 Then
                ' tblSupplierSite is a session-wide cache. The first call creates it empty with
                ' SiteID, ProductID, SupplierSiteCode and EBusinessProcessID columns, so the
                ' Select below can run before any data exists.
                If cSession.dsSupplierSite Is Nothing Then
                    cSession.dsSupplierSite = New DataSet()
                    Dim dtSupplierSite As DataTable = New DataTable("tblSupplierSite")
                    dtSupplierSite.Columns.Add("SiteID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("ProductID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                    dtSupplierSite.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))

                    ' Merging a table into the empty DataSet adds a table of the same name and
                    ' schema to it.
                    cSession.dsSupplierSite.Merge(dtSupplierSite)
                End If
                If Not cSession.dsSupplierSite Is Nothing Then
                    ' The cached site code for process 13 becomes the branch code. Only the first
                    ' cached row is used, whatever its SiteID.
                    Dim drSupplierSite As DataRow() = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")
                    If drSupplierSite.Length > 0 Then
                        objContractInfo.BranchCode = IIf(IsDBNull(drSupplierSite(0)("SupplierSiteCode")), "", drSupplierSite(0)("SupplierSiteCode"))
                    Else
                        ' On a cache miss the site code is fetched from the web service using the
                        ' process row's SupplierID and the logged-in site. When a row comes back,
                        ' it is added to the cache with the values in column order: site, a null
                        ' product, code, 13. When nothing comes back, BranchCode stays unset and
                        ' nothing is cached, so the next call asks again.
                        Dim dsSupplierSiteNetwork As DataSet = Common.oWS.GetSupplierSiteCode(0, CInt(drEBusinessProcess(0)("SupplierID")), cSession.LogedInSiteID, cSession.DealerCode)
                        Application.DoEvents()
                        If Not dsSupplierSiteNetwork Is Nothing AndAlso dsSupplierSiteNetwork.Tables.Contains("tblSupplierSite") AndAlso dsSupplierSiteNetwork.Tables("tblSupplierSite").Rows.Count > 0 Then
                            cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierSiteNetwork.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsSupplierSiteNetwork.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), 13)
                            objContractInfo.BranchCode = IIf(IsDBNull(dsSupplierSiteNetwork.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsSupplierSiteNetwork.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode"))
                        End If
                    End If
                End If
            End If
            Application.DoEvents()
            ' The casts reach the TransactionInfo members of the same object. The dealer and
            ' dealer person fields are filled from netAuth's UserName and Password.
            CType(objContractInfo, TransactionInfo).TransactionID = strVendorTransactionID
            CType(objContractInfo, [TransactionInfo]).Dealer = netAuth.UserName
            CType(objContractInfo, [TransactionInfo]).DealerPersonCode = netAuth.Password
            ' The four wizard connection types map one to one onto the web service enum. Any other
            ' value leaves ConnectionType at its default.
            If tConnectionType = ConnectionTypes.NEW_ Then
                objContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.CONNECTION
            ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
                objContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.UPGRADE
            ElseIf tConnectionType = ConnectionTypes.PREPAY Then
                objContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.PREPAY
            ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
                objContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.MIGRATE
            End If
            Application.DoEvents()
            ' In service-only mode the stored ID is sent as both the external and the internal
            ' transaction ID, so the price plan request refers to the earlier check.
            If bGetServiceOnly Then
                objContractInfo.ExternalTransactionID = strVendorTransactionID
                objContractInfo.TransactionID = strVendorTransactionID
                ' The tariff combo's Tag must hold a Product. Any other object makes CType throw,
                ' and control passes to the Catch block.
                Dim drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
                If drProduct.Length > 0 Then
                    ' A DBNull HandsetOption becomes -1. Only the value 1 requests a handset;
                    ' every other value, -1 included, sends DONTREQUIRE.
                    Dim HandsetOption As Integer = IIf(IsDBNull(drProduct(0)("HandsetOption")), -1, drProduct(0)("HandsetOption"))
                    If HandsetOption = 1 Then
                        objContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.REQUIRE
                    Else
                        objContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.DONTREQUIRE
                    End If
                End If
                ' Jumps past the applicant, address, payment and credit check steps straight to
                ' the price plan request inside the PASSED branch further down.
                GoTo GetPricePlans
            Else
                Dim applicant = New Customer()
                ' Title is passed through GetTitle for the enum value and also sent upper-cased as
                ' free text.
                applicant.Title = GetTitle(UcCustomerPanel2.Title.Trim)
                applicant.TitleName = UcCustomerPanel2.Title.Trim.ToUpper
                applicant.FirstName = UcCustomerPanel2.mstrFirstName
                applicant.LastName = UcCustomerPanel2.mstrSurName
                applicant.Phone = UcCustomerPanel2.mstrPhoneNumber
                Application.DoEvents()
                ' Thanks to Option Compare Text, "male" or "MALE" also match. Any other text
                ' leaves Gender unset.
                If UcCustomerPanel2.mstrGender = "Female" Then
                    applicant.Gender = Gender.FEMALE
                ElseIf UcCustomerPanel2.mstrGender = "Male" Then
                    applicant.Gender = Gender.MALE
                End If
                Application.DoEvents()
                ' An existing network customer is sent with one Connection that carries only the
                ' existing phone number.
                applicant.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
                If UcCustomerPanel2.IsExistingCustomer Then
                    Dim lstconnection As New List(Of Connection)
                    Dim newconnection As New Connection
                    newconnection.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
                    lstconnection.Add(newconnection)
                    applicant.Connections = lstconnection.ToArray
                End If
                Application.DoEvents()
                ' The trading and company details come from row 0 of tblCustomer. DBNull becomes 0
                ' for the IDs and "" for the text fields.
                applicant.TradingAsType = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
                applicant.Company = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
                applicant.CompanyVATNo = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
                applicant.EmployeeCountID = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))
                Dim EmploymentStatusID = IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID), 0, UcCustomerPanel2.mintEmploymentStatusID)

                'bANK DETAILS
                Dim objBankAccount As BankAccount = New BankAccount()

                ' The bank details are trimmed before sending. The sort code goes into
                ' BranchIdentifier here and into SortCode on the direct-debit account below.
                objBankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
                objBankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
                objBankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim
                ' Months with the bank are turned back into a start date. For example, 18 months
                ' gives the date 18 months before now. Zero or less leaves AccountSince unset.
                If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                    Dim dtAccountSince As Date = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mintTotalMonthsTimeWithBank), Date.Now)
                    objBankAccount.AccountSince = dtAccountSince
                End If
                applicant.BankAccount = objBankAccount
                ' The employment status ID is parsed the same way as the customer type: its
                ' numeric text is turned into an EmploymentStatusType value.
                applicant.Status = [System].Enum.Parse(GetType(EmploymentStatusType), EmploymentStatusID)
                If UcCustomerPanel2.mintTotalMonthsTimeWithEmployer > 0 Then
                    Dim dtAddedToClub As Date = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mintTotalMonthsTimeWithEmployer), Date.Now)
                    applicant.CurrentEmploymentDateSince = dtAddedToClub
                End If
                ' DOBSpecified tells the web service serializer to write the DOB element. Optional
                ' value-type fields in .NET service proxies are only sent when their Specified
                ' flag is True.
                applicant.DOB = UcCustomerPanel2.mstrDateofBirth
                applicant.DOBSpecified = True
                Dim applicantProofList As New List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProof)
                ' Only grid rows whose Select cell is True become proofs. Each selected proof
                ' costs one web service call to fetch its field values.
                If Not dgvProof.DataSource Is Nothing Then
                    For Each row As DataRowView In dgvProof.DataSource

                        If row("Select") = False Then
                            Continue For
                        Else
                            Dim CustomerProof As Calritro.View.Common.wsNetworkIntegration.CustomerProof = New Calritro.View.Common.wsNetworkIntegration.CustomerProof
                            CustomerProof.ProofID = IIf(IsDBNull(row("ProofID")), Nothing, row("ProofID"))
                            CustomerProof.ProofType = IIf(IsDBNull(row("ProofTypeID")), Nothing, row("ProofTypeID"))
                            CustomerProof.ProofCategory = IIf(IsDBNull(row("ProofCategoryID")), Nothing, row("ProofCategoryID"))
                            CustomerProof.ProofDescription = IIf(IsDBNull(row("Description")), Nothing, row("Description"))
                            Application.DoEvents()
                            Dim dsProofFieldValue = Common.oWS.ListProofFieldValueForProof(row("ProofID"), cSession.DealerCode)
                            If Not dsProofFieldValue Is Nothing Then

                                If dsProofFieldValue.Tables("tblProofFieldValue").Rows.Count > 0 Then
                                    Dim ProofDetailList As New List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProofDetail)
                                    For Each dr As DataRow In dsProofFieldValue.Tables("tblProofFieldValue").Rows
                                        Dim ProofDetail = New Calritro.View.Common.wsNetworkIntegration.CustomerProofDetail()
                                        ProofDetail.ProofData = IIf(IsDBNull(dr("ProofFieldValue")), "", dr("ProofFieldValue"))
                                        ' A value held in dtProofFieldValueClone for the same
                                        ' ProofID and ProofFieldID replaces the value from the web
                                        ' service. This lets unsaved edits on the form win.
                                        If Not dtProofFieldValueClone Is Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                            Dim dr1() As DataRow = dtProofFieldValueClone.Select("ProofID = " & dr("ProofID") & "AND ProofFieldID = " & dr("ProofFieldID"))
                                            If dr1.Length > 0 Then
                                                ProofDetail.ProofData = IIf(IsDBNull(dr1(0)("ProofFieldValue")), "", dr1(0)("ProofFieldValue"))
                                            End If
                                        End If
                                        ProofDetail.ProofDetailTypeID = IIf(IsDBNull(dr("ProofFieldID")), "", dr("ProofFieldID"))
                                        ProofDetailList.Add(ProofDetail)
                                    Next
                                    CustomerProof.ProofDetails = ProofDetailList.ToArray
                                End If
                            End If

                            ' When there is no update date, the proof's creation date is used
                            ' instead.
                            If Not IsDBNull(row("UpdatedDate")) Then
                                CustomerProof.LastUpdatedDate = row("UpdatedDate")
                            Else
                                CustomerProof.LastUpdatedDate = row("CreatedDate")
                            End If

                            applicantProofList.Add(CustomerProof)
                            Application.DoEvents()
                        End If
                    Next
                End If
                applicant.Proofs = applicantProofList.ToArray
                ' Only "Yes" and "No", in any case, set the flag. Any other text leaves
                ' IsCreditCardHolder at its default.
                If UcCustomerPanel2.OwnsCreditCard = "Yes" Then
                    applicant.IsCreditCardHolder = True
                ElseIf UcCustomerPanel2.OwnsCreditCard = "No" Then
                    applicant.IsCreditCardHolder = False
                End If
                objContractInfo.Applicant = applicant
                Dim CInfo As DataRow
                Dim PrevAdd As DataRow
                Dim PrevPrevAdd As DataRow
                Application.DoEvents()
                ' Rows 0, 1 and 2 of the address table are the current, previous and
                ' previous-previous addresses. When a row is missing but its city field is filled,
                ' an unattached NewRow stands in, so the matching block below still runs. For
                ' example, with one row and a non-blank mPreviousCity, PrevAdd is a blank new row
                ' and a previous address is sent.
                If Me.mdsAddress.Tables(0).Rows.Count > 0 Then
                    CInfo = Me.mdsAddress.Tables(0).Rows(0)
                Else
                    If mCurrentCity <> "" Then
                        CInfo = mdsAddress.Tables(0).NewRow()
                    End If
                End If
                If Me.mdsAddress.Tables(0).Rows.Count > 1 Then
                    PrevAdd = Me.mdsAddress.Tables(0).Rows(1)
                Else
                    If mPreviousCity <> "" Then
                        PrevAdd = mdsAddress.Tables(0).NewRow()
                    End If
                End If
                If Me.mdsAddress.Tables(0).Rows.Count > 2 Then
                    PrevPrevAdd = Me.mdsAddress.Tables(0).Rows(2)
                Else
                    If mPreviousPreviousCity <> "" Then
                        PrevPrevAdd = mdsAddress.Tables(0).NewRow()
                    End If
                End If
                Application.DoEvents()
                ' The row only decides whether an address is sent. The sent values come from the
                ' form fields and the customer panel, not from the row.
                If mCurrentCity <> "" Or Not CInfo Is Nothing Then
                    Dim address1 = New wsNetworkIntegration.Address()
                    address1.HouseName = UcCustomerPanel2.mCurrentHouseName
                    address1.AddressLine1 = mCurrentAddressLine1
                    address1.AddressLine2 = mCurrentAddressLine2
                    address1.AddressLine3 = mCurrentAddressLine3
                    address1.AddressLine4 = UcCustomerPanel2.mCurrentAddressLine4
                    address1.PostCode = UcCustomerPanel2.mCurrentPostCode
                    address1.City = mCurrentCity
                    address1.Country = UcCustomerPanel2.mCurrentCountryID
                    Dim residentialStatus = UcCustomerPanel2.ResidentialStatus
                    ' ResidentialStatus is parsed into ResidentialStatusType, and StatusSpecified
                    ' makes the serializer include it.
                    address1.Status = [System].Enum.Parse(GetType(ResidentialStatusType), residentialStatus)
                    address1.StatusSpecified = True
                    ' With zero months the date is still filled, but DateSinceSpecified is False,
                    ' so the serializer leaves DateSince out of the request.
                    If UcCustomerPanel2.mCurrentFrom > 0 Then
                        Dim dtAddedToClub As Date = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mCurrentFrom), Date.Now)
                        address1.DateSince = dtAddedToClub
                        address1.DateSinceSpecified = True
                    Else
                        address1.DateSince = Date.Now
                        address1.DateSinceSpecified = False
                    End If
                    ' The address key chosen earlier from a multiple-match list is attached only
                    ' while the state says Current.
                    If Me.EnumMultipleAddressState = MultipleAddressState.Current Then
                        address1.AddressKey = Me.strAddressKey
                    End If
                    ' The state is reset to NoState here whether or not the key was used.
                    Me.EnumMultipleAddressState = MultipleAddressState.NoState
                    objContractInfo.CurrentAddress = address1
                End If
                Application.DoEvents()
                If mPreviousCity <> "" Or Not PrevAdd Is Nothing Then
                    Dim address2 = New wsNetworkIntegration.Address()
                    address2.HouseName = UcCustomerPanel2.mPreviousHouseName
                    address2.AddressLine1 = mPreviousAddressLine1
                    address2.AddressLine2 = mPreviousAddressLine2
                    address2.AddressLine3 = mPreviousAddressLine3
                    address2.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
                    address2.PostCode = UcCustomerPanel2.mPreviousPostCode
                    address2.City = mPreviousCity
                    address2.Country = UcCustomerPanel2.mPreviousCountryID
                    If UcCustomerPanel2.mPreviousFrom > 0 Then
                        Dim dtAddedToClub As Date = DateAdd(DateInterval.Month, (-UcCustomerPanel2.mPreviousFrom), Date.Now)
                        address2.DateSince = dtAddedToClub
                        address2.DateSinceSpecified = True
                    Else
                        address2.DateSince = Date.Now
                        address2.DateSinceSpecified = False
                    End If
                    If Me.EnumMultipleAddressState = MultipleAddressState.Previous Then
                        address2.AddressKey = Me.strAddressKey
                    End If
                    Me.EnumMultipleAddressState = MultipleAddressState.NoState
                    ' The previous addresses are sent as a one-element array. Only the previous
                    ' address filled in here is included.
                    objContractInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {address2}
                End If
                Application.DoEvents()

                Dim objpaymentIfo = New Payment
                ' Invoice billing sends no bank details. Direct debit copies the applicant's bank
                ' account again, with its sort code in SortCode.
                If optInvoice.Checked = True Then
                    objpaymentIfo.PaymentMethod = PaymentMethod.ArreasBilledViaInvoice
                Else
                    objpaymentIfo.PaymentMethod = PaymentMethod.DirectDebit
                    Dim objDebitBankAccount As BankAccount = New BankAccount()

                    objDebitBankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
                    objDebitBankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
                    objDebitBankAccount.SortCode = UcCustomerPanel2.BankSortCode.Trim
                    If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                        Dim dtAccountSince As Date = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mintTotalMonthsTimeWithBank), Date.Now)
                        objDebitBankAccount.AccountSince = dtAccountSince
                    End If

                    objpaymentIfo.BankAccount = objDebitBankAccount
                End If
                objContractInfo.paymentInformation = objpaymentIfo
                ' The multiple-address picker is hidden before each new request. It is shown again
                ' only when the response reports multiple address matches.
                gbMultipleAddress.Visible = False
                Application.DoEvents()
                Dim drProduct1 = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
                If drProduct1.Length > 0 Then
                    Dim HandsetOption As Integer = IIf(IsDBNull(drProduct1(0)("HandsetOption")), -1, drProduct1(0)("HandsetOption"))
                    If HandsetOption = 1 Then
                        objContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.REQUIRE
                    Else
                        objContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.DONTREQUIRE
                    End If
                End If
            End If

            ' The connection phone number is set on both the service-only and the full path.
            objContractInfo.ConnectionPhoneNo = txtPhoneNo.Text
            Application.DoEvents()
            ' This starts as an empty result, so the "retrieve previous result" branch can fill
            ' BusinessObjectList itself without a web call.
            Dim dsCreditCheck As New BusinessObjectOutOfContractInfo
            ' This stays Nothing on the status-query path. The credit check record save further
            ' down is then skipped, because it requires this list.
            Dim dsCreditCheckList As DataSet
            If Not bNetworkIntegCreditCheckExists Then
' Re-entry point after the user picks the right address from a multiple-match response. The
' contract built above is reused as it is, with only its address fields patched.
SaleCredit:
                Application.DoEvents()
                ' Looks up earlier credit checks stored for this customer and network before a new
                ' check is spent.
                dsCreditCheckList = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                Application.DoEvents()
                If dsCreditCheckList.Tables(0).Rows.Count > 0 Then
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    Dim iConnectionsConverved As Integer = IIf(IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCreditCheckList.Tables(0).Rows(0)("ConnectionsRequested"))
                    ' Yes rebuilds the result from the stored row without calling the network. No
                    ' runs a new check. Cancel returns False.
                    Dim drResult As DialogResult = MessageBox.Show("The customer has already been credit checked for " & iConnectionsConverved & " connection/s. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If drResult = Windows.Forms.DialogResult.No Then
                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        ' The progress window is started on its own thread before the blocking
                        ' VetConsumer call, so it can show while this thread waits.
                        Dim objthread As New Threading.Thread(AddressOf ShowProgressWindow)
                        objthread.Start()
                        dsCreditCheck = service.VetConsumer(5, objContractInfo, serAuth, netAuth)
                        bDoCreditCheck = True
                    ElseIf drResult = Windows.Forms.DialogResult.Yes Then
                        ' The stored row is turned into a one-element BusinessObjectList shaped
                        ' like a live VetConsumer response. The rest of the method treats both
                        ' sources the same way. The connections textbox is also reset to the
                        ' stored count.
                        Dim objlst As New List(Of ContractInfo)
                        Dim objContractInfo1 = New ContractInfo
                        txtNumberOfConnectionsRequired.Text = iConnectionsConverved
                        objContractInfo1.ConnectionsRequested = IIf(IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCreditCheckList.Tables(0).Rows(0)("ConnectionsRequested"))
                        CType(objContractInfo1, [TransactionInfo]).ExternalTransactionID = IIf(IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCreditCheckList.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                        CType(objContractInfo1, [TransactionInfo]).TransactionID = IIf(IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCreditCheckList.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                        ' The stored Status column is cast to an integer and treated as a
                        ' NetworkConnectionStatus value.
                        CType(objContractInfo1, [TransactionInfo]).ConnectionStatus = CInt(dsCreditCheckList.Tables(0).Rows(0)("Status"))

                        Dim objCreditCheck = New wsNetworkIntegration.CreditCheck()
                        objCreditCheck.CreditClass = dsCreditCheckList.Tables(0).Rows(0)("CreditClass").ToString
                        objCreditCheck.DepositAmount = IIf(IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("DepositAmount")), 0, dsCreditCheckList.Tables(0).Rows(0)("DepositAmount"))
                        objContractInfo1.CreditCheck = objCreditCheck
                        objlst.Add(objContractInfo1)
                        dsCreditCheck.BusinessObjectList = objlst.ToArray
                        ' Every proof tick is cleared, so only the proofs recorded with the
                        ' earlier check end up selected.
                        For Each gvRow As DataGridViewRow In dgvProof.Rows
                            gvRow.Cells("Select").Value = False
                        Next
                        ' The stored ProofID text holds comma-separated "proofID|proofTypeID"
                        ' pairs. For example, "12|3,15|4" selects proof 12 with type 3 and proof
                        ' 15 with type 4. Empty entries, such as the one after a trailing comma,
                        ' are skipped, as is any entry that does not split into exactly two parts.
                        If Not IsDBNull(dsCreditCheckList.Tables(0).Rows(0)("ProofID")) Then
                            If dsCreditCheckList.Tables(0).Rows(0)("ProofID") <> "" Then
                                chkProofShowPrevious.Checked = True
                                Dim Data As String = dsCreditCheckList.Tables(0).Rows(0)("ProofID").ToString()
                                Dim splData() As String = Data.Split(",")
                                Dim lstProof As List(Of wsNetworkIntegration.CustomerProof)
                                If splData.Length > 0 Then
                                    For Each strRow As String In splData
                                        If strRow = "" Then
                                            Continue For
                                        End If
                                        Dim splstrRow() As String = strRow.Split("|")
                                        If splstrRow.Length = 2 Then
                                            ' Only proofs present in dsProofHolder are marked and
                                            ' added. An ID not found there is dropped without a
                                            ' message.
                                            Dim dr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & splstrRow(0))
                                            If dr.Length > 0 Then
                                                dr(0)("Select") = True
                                                dr(0)("ProofTypeID") = splstrRow(1)
                                                If lstProof Is Nothing Then
                                                    lstProof = New List(Of wsNetworkIntegration.CustomerProof)
                                                End If
                                                If objContractInfo1.Applicant Is Nothing Then
                                                    Dim _applicant = New Customer()
                                                    objContractInfo1.Applicant = _applicant
                                                End If
                                                Dim newProof As New wsNetworkIntegration.CustomerProof()
                                                newProof.ProofID = CInt(splstrRow(0))
                                                newProof.ProofType = CInt(splstrRow(1))
                                                lstProof.Add(newProof)
                                            End If
                                        End If
                                    Next
                                    ' Applicant is created in the same step that creates lstProof,
                                    ' so a non-Nothing Applicant means at least one proof was
                                    ' matched.
                                    If objContractInfo1.Applicant IsNot Nothing Then
                                        objContractInfo1.Applicant.Proofs = lstProof.ToArray
                                    End If
                                End If
                            End If
                        End If
                        ' ErrorCode mirrors the stored status for PASSED, DECLINED and REFERRED,
                        ' so the checks below behave as they would for a live response. Any other
                        ' status leaves ErrorCode at its default.
                        dsCreditCheck.IsError = False
                        If CType(objContractInfo1, [TransactionInfo]).ConnectionStatus = NetworkConnectionStatus.PASSED Then
                            dsCreditCheck.ErrorCode = NetworkConnectionStatus.PASSED
                        ElseIf CType(objContractInfo1, [TransactionInfo]).ConnectionStatus = NetworkConnectionStatus.DECLINED Then
                            dsCreditCheck.ErrorCode = NetworkConnectionStatus.DECLINED
                        ElseIf CType(objContractInfo1, [TransactionInfo]).ConnectionStatus = NetworkConnectionStatus.REFERRED Then
                            dsCreditCheck.ErrorCode = NetworkConnectionStatus.REFERRED
                        End If
                    Else
                        Return False
                    End If
                Else
                    ' With no earlier check on record, the new check runs straight away without a
                    ' prompt.
                    dsCreditCheck = service.VetConsumer(5, objContractInfo, serAuth, netAuth)
                    bDoCreditCheck = True
                End If
                Application.DoEvents()
            Else
                Application.DoEvents()
                ' A check already exists for this connection, so its current result is fetched by
                ' transaction ID instead of vetting again.
                dsCreditCheck = service.QueryStatus(5, strVendorTransactionID, serAuth, netAuth)
                Application.DoEvents()
            End If
            If Not dsCreditCheck Is Nothing Then
                If Not dsCreditCheck.IsError Then
                    Application.DoEvents()
                    ' From here on, the network's external ID is the transaction ID. It is written
                    ' back into the result and into strVendorTransactionID before the first save.
                    dsCreditCheck.BusinessObjectList(0).TransactionID = dsCreditCheck.BusinessObjectList(0).ExternalTransactionID
                    strVendorTransactionID = dsCreditCheck.BusinessObjectList(0).ExternalTransactionID
                    SaveNetworkIntegTransaction(dsCreditCheck, strVendorTransactionID)
                    Dim ExternalTransactionID = ""
                    If dsCreditCheck.BusinessObjectList.Length > 0 Then
                        ExternalTransactionID = dsCreditCheck.BusinessObjectList(0).ExternalTransactionID
                    End If
                    ' REFERRED and DECLINED are handled here. PASSED and other codes fall through
                    ' to the status handling below.
                    If dsCreditCheck.ErrorCode = NetworkConnectionStatus.REFERRED Or dsCreditCheck.ErrorCode = NetworkConnectionStatus.DECLINED Then
                        ' A blank connections box counts as 0.
                        Dim ConnectionsRequested As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim = "", 0, txtNumberOfConnectionsRequired.Text))
                        ' Missing fields in the response are filled from what was sent, so the
                        ' saved transaction keeps the external ID and the connection count.
                        If Not dsCreditCheck Is Nothing AndAlso dsCreditCheck.BusinessObjectList.Length > 0 Then
                            If dsCreditCheck.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                dsCreditCheck.BusinessObjectList(0).ExternalTransactionID = ExternalTransactionID
                            End If
                            If dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = ConnectionsRequested
                            End If
                        End If
                        SaveNetworkIntegTransaction(dsCreditCheck, strVendorTransactionID)
                        ' bDoCreditCheck is True only when VetConsumer was called in this run.
                        ' Results retrieved from a stored row or by status query go to the
                        ' immediate re-query in the Else branch instead.
                        If bDoCreditCheck = True Then
                            gbAbortPregressThread = True
                            ' Yes saves the credit check, cancels the sale and returns False.
                            ' Cancel goes straight to saving and showing the current result. No
                            ' waits ten minutes and queries again.
                            Dim drConfirmResult As DialogResult = MessageBox.Show("Credit check is referred and the system will automatically check for a decision in 10 minutes. If you do not want to wait, close the sale and re-try in 10 minutes. Do you want to close the sale?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If drConfirmResult = Windows.Forms.DialogResult.Yes Then
                                Dim NetworkIntegCreditCheckID As Integer = -1
                                If Not dsCreditCheckList Is Nothing Then
                                    If dsCreditCheckList.Tables(0).Rows.Count > 0 Then
                                        ' The existing NetworkIntegCreditCheckID is passed when an
                                        ' earlier check was listed; otherwise -1 is passed.
                                        NetworkIntegCreditCheckID = SaveNetworkIntegCreditCheck(dsCreditCheck, dsCreditCheckList.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                                    Else
                                        NetworkIntegCreditCheckID = SaveNetworkIntegCreditCheck(dsCreditCheck, -1)
                                    End If
                                End If
                                btnCancel_Click(Nothing, Nothing)
                                Return False
                            ElseIf drConfirmResult = Windows.Forms.DialogResult.Cancel Then
                                ' Skips the wait and the re-query. The referred or declined result
                                ' is saved and shown as it stands.
                                GoTo SaleCreditCheckResults
                            ElseIf drConfirmResult = Windows.Forms.DialogResult.No Then
                                gbAbortPregressThread = False
                                gsProgressMessage = "Performing credit check..."
                                gbShowTPointLog = False
                                Dim objthread As New Threading.Thread(AddressOf ShowProgressWindow)
                                objthread.Start()
                                ' 600000 milliseconds is 600 seconds, the ten minutes promised in
                                ' the prompt. The calling thread waits that long, while the
                                ' progress thread started just above keeps running.
                                System.Threading.Thread.Sleep(600000)
                                dsCreditCheck = New BusinessObjectOutOfContractInfo
                                Application.DoEvents()
                                ' The status key joins the ID sent with the ID returned. For
                                ' example, if "ABC123" was sent and "N789" came back, the key is
                                ' "ABC123|N789".
                                dsCreditCheck = service.QueryStatus(5, strProcessisgTarrifTariffID & "|" & strVendorTransactionID, serAuth, netAuth)
                                Application.DoEvents()
                                If Not dsCreditCheck Is Nothing Then
                                    If Not dsCreditCheck.IsError Then
                                        ' A status message is shown only for a result that is not
                                        ' referred, declined or passed and that carries a Status.
                                        If dsCreditCheck.ErrorCode <> NetworkConnectionStatus.REFERRED AndAlso dsCreditCheck.ErrorCode <> NetworkConnectionStatus.DECLINED Then
                                            If Not dsCreditCheck.Status Is Nothing And dsCreditCheck.ErrorCode <> NetworkConnectionStatus.PASSED Then
                                                gbAbortPregressThread = True
                                                MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                            End If
                                        End If
                                        ' A result that is still referred or declined gets the
                                        ' same filling of missing fields as above, before it is
                                        ' saved.
                                        If dsCreditCheck.ErrorCode = NetworkConnectionStatus.REFERRED Or dsCreditCheck.ErrorCode = NetworkConnectionStatus.DECLINED Then
                                            If Not dsCreditCheck Is Nothing AndAlso dsCreditCheck.BusinessObjectList.Length > 0 Then
                                                If dsCreditCheck.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                    dsCreditCheck.BusinessObjectList(0).ExternalTransactionID = ExternalTransactionID
                                                End If
                                                If dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                    dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = ConnectionsRequested
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' A failed re-query clears the transaction ID, so the next
                                        ' call starts a new transaction, and the method stops.
                                        If Not dsCreditCheck.Status Is Nothing AndAlso dsCreditCheck.IsError Then
                                            strVendorTransactionID = ""
                                            gbAbortPregressThread = True
                                            MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Results that were not vetted in this run are queried again at once
                            ' with the same combined key, with no wait.
                            dsCreditCheck = New BusinessObjectOutOfContractInfo
                            Application.DoEvents()
                            dsCreditCheck = service.QueryStatus(5, strProcessisgTarrifTariffID & "|" & strVendorTransactionID, serAuth, netAuth)
                            Application.DoEvents()
                            If Not dsCreditCheck Is Nothing Then
                                If Not dsCreditCheck.IsError Then
                                    If dsCreditCheck.ErrorCode <> NetworkConnectionStatus.REFERRED AndAlso dsCreditCheck.ErrorCode <> NetworkConnectionStatus.DECLINED Then
                                        If Not dsCreditCheck.Status Is Nothing And dsCreditCheck.ErrorCode <> NetworkConnectionStatus.PASSED Then
                                            gbAbortPregressThread = True
                                            MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                        End If
                                    End If
                                    If dsCreditCheck.ErrorCode = NetworkConnectionStatus.REFERRED Or dsCreditCheck.ErrorCode = NetworkConnectionStatus.DECLINED Then
                                        If Not dsCreditCheck Is Nothing AndAlso dsCreditCheck.BusinessObjectList.Length > 0 Then
                                            If dsCreditCheck.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                dsCreditCheck.BusinessObjectList(0).ExternalTransactionID = ExternalTransactionID
                                            End If
                                            If dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                dsCreditCheck.BusinessObjectList(0).ConnectionsRequested = ConnectionsRequested
                                            End If
                                        End If
                                    End If
                                Else
                                    If Not dsCreditCheck.Status Is Nothing AndAlso dsCreditCheck.IsError Then
                                        strVendorTransactionID = ""
                                        gbAbortPregressThread = True
                                        MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                        Application.DoEvents()
                        ' The re-queried result is saved under the current ID before it is acted
                        ' on.
                        SaveNetworkIntegTransaction(dsCreditCheck, strVendorTransactionID)
                        Application.DoEvents()
                        ' A response with at least one business object goes on to the status
                        ' handling. An empty one skips to the end without saving credit check
                        ' results.
                        If Not dsCreditCheck Is Nothing AndAlso dsCreditCheck.BusinessObjectList.Length > 0 Then
                            GoTo SaleCreditCheckStatus
                        End If
                        GoTo SaleCreditCheckEnd
                    End If
' This is reached by falling through for non-referred results, or by the jump above after a
' re-query.
SaleCreditCheckStatus:
                    ' A non-PASSED result with a blank Status, or with ErrorCode 3, shows no
                    ' message here.
                    If Not dsCreditCheck.Status Is Nothing And dsCreditCheck.ErrorCode <> NetworkConnectionStatus.PASSED Then
                        gbAbortPregressThread = True
                        If dsCreditCheck.Status.ToString.Trim <> "" AndAlso dsCreditCheck.ErrorCode <> 3 Then
                            MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                    ' The network could not pick one current address. The candidates come from the
                    ' first contact of the returned applicant, and the user picks one in a dialog.
                    If CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.MULTIPLE_ADDRESS_MATCHES Then
                        MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        Dim frmMultipleAddresses As New Calritro.View.Customer.frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        For Each objAddress As wsNetworkIntegration.Address In dsCreditCheck.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(objAddress)
                        Next
                        frmMultipleAddresses.ListAddress = lstMultipleAdd
                        frmMultipleAddresses.StartPosition = FormStartPosition.CenterParent
                        frmMultipleAddresses.ShowDialog()
                        Dim objAddress1 As wsNetworkIntegration.Address = frmMultipleAddresses.Address
                        ' bCmbMultipleAddressEvent is cleared while the combo is rebound and its
                        ' value is set, and it is raised again once the state is set.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        Dim dtAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        ' The chosen address is found in the prepared table by its AddressKey,
                        ' which is quoted inside the filter. With no match the combo keeps its
                        ' default selection.
                        Dim drAddress As DataRow() = dtAddress.Select("AddressKey = '" & objAddress1.AddressKey & "'")
                        If drAddress.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = drAddress(0)("AddID")
                        End If
                        ' Setting the state to Current lets a later fresh build of the contract
                        ' attach the stored address key to the current address.
                        Me.EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True
                        ' The chosen key and address lines are written straight into the contract
                        ' already built, because the jump to SaleCredit does not rebuild it.
                        objContractInfo.CurrentAddress.AddressKey = objAddress1.AddressKey
                        For Each objAddres As wsNetworkIntegration.Address In lstMultipleAdd
                            If objAddres.AddressKey = objAddress1.AddressKey Then
                                ' The panel is switched to its current-address view before its
                                ' address properties are set, so the chosen values land in the
                                ' current address.
                                Me.UcCustomerPanel2.CurrentClicked()
                                Me.UcCustomerPanel2.PostCode = objAddres.PostCode
                                Me.UcCustomerPanel2.AddressLine1 = objAddres.AddressLine1
                                Me.UcCustomerPanel2.HouseName = objAddres.HouseName
                                Me.UcCustomerPanel2.AddressLine2 = objAddres.AddressLine2
                                Me.UcCustomerPanel2.AddressLine3 = objAddres.AddressLine3
                                Me.UcCustomerPanel2.AddressLine4 = objAddres.AddressLine4
                                Me.UcCustomerPanel2.City = objAddres.City
                                Me.UcCustomerPanel2.State = objAddres.State
                                objContractInfo.CurrentAddress.PostCode = objAddres.PostCode
                                objContractInfo.CurrentAddress.AddressLine1 = objAddres.AddressLine1
                                objContractInfo.CurrentAddress.HouseName = objAddres.HouseName
                                objContractInfo.CurrentAddress.AddressLine2 = objAddres.AddressLine2
                                objContractInfo.CurrentAddress.AddressLine3 = objAddres.AddressLine3
                                objContractInfo.CurrentAddress.AddressLine4 = objAddres.AddressLine4
                                objContractInfo.CurrentAddress.City = objAddres.City
                                objContractInfo.CurrentAddress.State = objAddres.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        frmMultipleAddresses.Dispose()
                        ' The panel edits are saved back to the customer before the check runs
                        ' again.
                        UpdateCustomerUsingControl(True)
                        ' Runs the credit check again with the corrected address. This goes back
                        ' through the earlier-check lookup, so the retrieve-or-recheck prompt can
                        ' appear again.
                        GoTo SaleCredit
                    ElseIf CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.MULTIPLE_PREVIOUS_ADDRESS_MATCHES Then
                        MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        Dim frmMultipleAddresses As New Calritro.View.Customer.frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        For Each objAddress As wsNetworkIntegration.Address In dsCreditCheck.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(objAddress)
                        Next
                        frmMultipleAddresses.ListAddress = lstMultipleAdd
                        frmMultipleAddresses.StartPosition = FormStartPosition.CenterParent
                        frmMultipleAddresses.ShowDialog()
                        Dim objAddress1 As wsNetworkIntegration.Address = frmMultipleAddresses.Address
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dtAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim drAddress As DataRow() = dtAddress.Select("AddressKey = '" & objAddress1.AddressKey & "'")
                        If drAddress.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = drAddress(0)("AddID")
                        End If
                        ' Works like the current-address case, but with the Previous state and the
                        ' panel's previous-address view.
                        Me.EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True
                        Application.DoEvents()
                        If Not frmMultipleAddresses Is Nothing Then
                            frmMultipleAddresses.Dispose()
                        End If
                        ' When no previous address was sent, one is created holding only the
                        ' chosen key. The address lines copied below then fill it in.
                        If objContractInfo.PreviousAddresses Is Nothing Then
                            Dim mobjCurrentAddress = New wsNetworkIntegration.Address()
                            mobjCurrentAddress.AddressKey = objAddress1.AddressKey
                            objContractInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {mobjCurrentAddress}
                        Else
                            objContractInfo.PreviousAddresses(0).AddressKey = objAddress1.AddressKey
                        End If
                        Application.DoEvents()
                        For Each objAddres As wsNetworkIntegration.Address In lstMultipleAdd
                            If objAddres.AddressKey = objAddress1.AddressKey Then
                                Me.UcCustomerPanel2.PreviousClicked()
                                Me.UcCustomerPanel2.PostCode = objAddres.PostCode
                                Me.UcCustomerPanel2.AddressLine1 = objAddres.AddressLine1
                                Me.UcCustomerPanel2.HouseName = objAddres.HouseName
                                Me.UcCustomerPanel2.AddressLine2 = objAddres.AddressLine2
                                Me.UcCustomerPanel2.AddressLine3 = objAddres.AddressLine3
                                Me.UcCustomerPanel2.AddressLine4 = objAddres.AddressLine4
                                Me.UcCustomerPanel2.City = objAddres.City
                                Me.UcCustomerPanel2.State = objAddres.State
                                objContractInfo.PreviousAddresses(0).PostCode = objAddres.PostCode
                                objContractInfo.PreviousAddresses(0).AddressLine1 = objAddres.AddressLine1
                                objContractInfo.PreviousAddresses(0).HouseName = objAddres.HouseName
                                objContractInfo.PreviousAddresses(0).AddressLine2 = objAddres.AddressLine2
                                objContractInfo.PreviousAddresses(0).AddressLine3 = objAddres.AddressLine3
                                objContractInfo.PreviousAddresses(0).AddressLine4 = objAddres.AddressLine4
                                objContractInfo.PreviousAddresses(0).City = objAddres.City
                                objContractInfo.PreviousAddresses(0).State = objAddres.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        UpdateCustomerUsingControl(True)
                        GoTo SaleCredit
                    End If
                    ' A PASSED result may approve fewer connections than requested. For example, a
                    ' request for 5 with 3 approved resets the box to 3. A larger approved count
                    ' leaves the box unchanged.
                    If CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.PASSED Then
                        If txtNumberOfConnectionsRequired.Text <> "" Then
                            Dim numberOfConnectionsRequired1 = System.Convert.ToInt32(txtNumberOfConnectionsRequired.Text)
                            If dsCreditCheck.BusinessObjectList(0).ConnectionsRequested < numberOfConnectionsRequired1 Then
                                txtNumberOfConnectionsRequired.Text = dsCreditCheck.BusinessObjectList(0).ConnectionsRequested.ToString()
                            End If
                        End If

                        ' The proof IDs accepted by the network are kept in lstProofIDCreditCheck,
                        ' and their proof types are copied back into dsProofHolder.
                        If Not dsCreditCheck.BusinessObjectList(0).Applicant Is Nothing Then
                            If Not dsCreditCheck.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso dsCreditCheck.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                                For Each _customerProof As wsNetworkIntegration.CustomerProof In dsCreditCheck.BusinessObjectList(0).Applicant.Proofs
                                    If lstProofIDCreditCheck Is Nothing Then
                                        lstProofIDCreditCheck = New List(Of Integer)
                                    End If
                                    lstProofIDCreditCheck.Add(_customerProof.ProofID)
                                    Dim dr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & _customerProof.ProofID)
                                    If dr.Length > 0 Then
                                        dr(0)("ProofTypeID") = _customerProof.ProofType
                                    End If
                                Next
                            End If
                        End If
                    End If
                    Dim NetworkIntegCreditCheckID1 As Integer = -1
                    ' The credit check record is saved only for PASSED, REFERRED or DECLINED, and
                    ' only when the earlier-check lookup ran. It reuses the listed
                    ' NetworkIntegCreditCheckID or passes -1.
                    If (CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.PASSED OrElse CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.REFERRED OrElse CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.DECLINED) AndAlso Not dsCreditCheckList Is Nothing Then
                        If dsCreditCheckList.Tables(0).Rows.Count > 0 Then
                            NetworkIntegCreditCheckID1 = SaveNetworkIntegCreditCheck(dsCreditCheck, dsCreditCheckList.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                        Else
                            NetworkIntegCreditCheckID1 = SaveNetworkIntegCreditCheck(dsCreditCheck, -1)
                        End If
                    End If
                    ' Only a PASSED result goes on to the price plans. The external ID and the
                    ' credit class are kept for later steps.
                    If (CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ConnectionStatus = NetworkConnectionStatus.PASSED) Then
                        Dim objBusinessObjectOutOfPricePlan As New BusinessObjectOutOfPricePlan
                        CType(objContractInfo, [TransactionInfo]).ExternalTransactionID = CType(dsCreditCheck.BusinessObjectList(0), TransactionInfo).ExternalTransactionID
                        strCreditClass = dsCreditCheck.BusinessObjectList(0).CreditCheck.CreditClass
' Shared entry point for the service-only path, which jumps here directly, and for a passed credit
' check.
GetPricePlans:
                        mboolWaitResponse = False
                        ' The flag is raised and then lowered just before a new progress thread is
                        ' started with the price plan message.
                        gbAbortPregressThread = True
                        gbAbortPregressThread = False
                        gsProgressMessage = "Getting available price plans..."
                        gbShowTPointLog = False
                        Dim oThread1 As New Threading.Thread(AddressOf ShowProgressWindow)
                        oThread1.Start()
                        Application.DoEvents()
                        ' The contract is sent with its external transaction ID, so the network
                        ' can tie the plans to the credit decision.
                        objBusinessObjectOutOfPricePlan = service.GetAvailablePlans(5, objContractInfo, serAuth, netAuth)
                        Application.DoEvents()
                        If objBusinessObjectOutOfPricePlan Is Nothing OrElse objBusinessObjectOutOfPricePlan.IsError Then
                            If Not objBusinessObjectOutOfPricePlan Is Nothing Then
                                dsCreditCheck.IsError = True
                            End If
                            MsgBox(objBusinessObjectOutOfPricePlan.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                        If Not objBusinessObjectOutOfPricePlan Is Nothing AndAlso Not objBusinessObjectOutOfPricePlan.IsError Then
                            If objBusinessObjectOutOfPricePlan.BusinessObjectList.Length > 0 Then
                                Dim FoundTariffMain = False
                                Dim bFoundTariffoption As Boolean = False
                                ' The wizard's main tariff, intMainTariffID, is looked up to get
                                ' its IntegSupplierProductCode, which is then compared with the
                                ' code of each returned plan.
                                Dim drProductTariff As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & intMainTariffID)
                                Dim dtNetworkTariff As New DataTable("tblTariff")
                                If drProductTariff.Length > 0 Then
                                    Dim strTariffCodeNW As String = drProductTariff(0)("IntegSupplierProductCode")
                                    Dim objtariffPricePlan As wsNetworkIntegration.PricePlan
                                    'Bind tariff to DataSource
                                    For Each objPricePlan As wsNetworkIntegration.PricePlan In objBusinessObjectOutOfPricePlan.BusinessObjectList
                                        ' Codes are compared case-insensitively under Option
                                        ' Compare Text. The first matching plan is kept in
                                        ' objtariffPricePlan for the service option dialog.
                                        If objPricePlan.Code = strTariffCodeNW Then
                                            Application.DoEvents()
                                            FoundTariffMain = True
                                            objtariffPricePlan = objPricePlan
                                            dtNetworkTariff.Columns.Add("Selected", Type.GetType("System.Boolean"))
                                            dtNetworkTariff.Columns.Add("Code", Type.GetType("System.String"))
                                            dtNetworkTariff.Columns.Add("Description", Type.GetType("System.String"))
                                            dtNetworkTariff.Columns.Add("RecurringCost", Type.GetType("System.Decimal"))
                                            dtNetworkTariff.Columns.Add("OnOffCost", Type.GetType("System.Decimal"))
                                            dtNetworkTariff.Columns.Add("DepositAmount", Type.GetType("System.Decimal"))
                                            dtNetworkTariff.Columns.Add("AdminFee", Type.GetType("System.Decimal"))
                                            dtNetworkTariff.Columns.Add("ConnectionFee", Type.GetType("System.Decimal"))
                                            Dim dr As DataRow
                                            dr = dtNetworkTariff.NewRow()
                                            dr("Code") = objPricePlan.Code
                                            dr("Description") = objPricePlan.Description
                                            dr("RecurringCost") = objPricePlan.RecurringCost
                                            dr("OnOffCost") = objPricePlan.OnOffCost
                                            dr("DepositAmount") = objPricePlan.DepositAmount
                                            dr("AdminFee") = objPricePlan.AdminFee
                                            dr("ConnectionFee") = objPricePlan.ConnectionFee
                                            dtNetworkTariff.Rows.Add(dr)
                                            Exit For
                                        End If
                                    Next
                                    ' When the main tariff is not among the allowed plans, the
                                    ' user picks from the returned plans that have a matching
                                    ' local product. Plans with no local product are left out of
                                    ' the dialog.
                                    If Not FoundTariffMain Then
                                        Dim objfrmTarrifAndServiceSelection As New Calritro.View.Customer.frmTarrifAndServiceSelection
                                        Dim PricePlanList As New List(Of wsNetworkIntegration.PricePlan)
                                        For Each objPricePlan As wsNetworkIntegration.PricePlan In objBusinessObjectOutOfPricePlan.BusinessObjectList
                                            Dim drProducttariff1 As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & objPricePlan.Code & "'")
                                            If drProducttariff1.Length > 0 Then
                                                PricePlanList.Add(objPricePlan)
                                            End If
                                        Next
                                        objfrmTarrifAndServiceSelection.ListPricePlan = PricePlanList
                                        objfrmTarrifAndServiceSelection.ContractInfo = objContractInfo
                                        objfrmTarrifAndServiceSelection.NetworkAuth = netAuth
                                        objfrmTarrifAndServiceSelection.ServiceAuth = serAuth
                                        gbAbortPregressThread = True
                                        objfrmTarrifAndServiceSelection.StartPosition = FormStartPosition.CenterParent
                                        objfrmTarrifAndServiceSelection.ShowDialog()
                                        Dim lstTariffOptionCode As New List(Of String)
                                        Dim objTariffAndOptions As DataSet
                                        ' The dialog returns a DataSet with tblTariff and
                                        ' tblTariffOption tables. Nothing means no choice was
                                        ' made, and the method stops with "Tariff not found".
                                        If Not objfrmTarrifAndServiceSelection.TariffAndTariffOption Is Nothing Then
                                            objTariffAndOptions = objfrmTarrifAndServiceSelection.TariffAndTariffOption
                                        End If
                                        If objTariffAndOptions Is Nothing Then
                                            If Not dsCreditCheck Is Nothing Then
                                                dsCreditCheck.IsError = True
                                            End If
                                            MessageBox.Show("Tariff not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                            Return False
                                        End If
                                        ' The selection is kept on the form in dsTariffAndOptions.
                                        dsTariffAndOptions = objTariffAndOptions
                                        If Not objfrmTarrifAndServiceSelection Is Nothing Then
                                            objfrmTarrifAndServiceSelection.Dispose()
                                        End If
                                        For Each _dr As DataRow In objTariffAndOptions.Tables("tblTariffOption").Rows
                                            lstTariffOptionCode.Add(_dr("Code"))
                                        Next
                                        ' The connection type of the product in the tariff combo
                                        ' is found through its product class, so that a local
                                        ' product for the chosen code can be matched against it.
                                        If objTariffAndOptions.Tables("tblTariff").Rows.Count > 0 Then
                                            Dim drProdclass As DataRow()
                                            Dim connectionTypeId As Integer = 0
                                            If Not cmbTariffSearch.Tag Is Nothing Then
                                                If Not cmbTariffSearch.Tag Is Nothing Then
                                                    Dim productClassId As Integer = cmbTariffSearch.Tag.pProductClassID
                                                    drProdclass = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & productClassId & "'")
                                                    If drProdclass.Length > 0 Then
                                                        connectionTypeId = IIf(IsDBNull(drProdclass(0)("ConnectionTypeID")), 0, drProdclass(0)("ConnectionTypeID"))
                                                    End If
                                                End If
                                            End If
                                            Dim drProducttariff2 As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & objTariffAndOptions.Tables("tblTariff").Rows(0)("Code") & "'")
                                            If drProducttariff2.Length = 0 Then
                                                MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                Return False
                                            Else
                                                Dim connectionTypeID1 As Integer = 0
                                                ' remainRow counts down the candidate products. A
                                                ' candidate with the right connection type ends the
                                                ' loop. A candidate with no product class row, or a
                                                ' last candidate whose type differs, ends the
                                                ' method. For example, with 3 candidates and none
                                                ' matching, the third pass reaches 0 and shows
                                                ' "Product not found(tariff)".
                                                Dim remainRow As Integer = drProducttariff2.Length
                                                For Each _Dr As DataRow In drProducttariff2
                                                    remainRow = remainRow - 1
                                                    Dim ProductClassId As Integer = IIf(IsDBNull(_Dr("ProductClassID")), 0, _Dr("ProductClassID"))
                                                    Dim drProdclass1() = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & ProductClassId & "'")
                                                    If drProdclass1.Length > 0 Then
                                                        connectionTypeID1 = IIf(IsDBNull(drProdclass1(0)("ConnectionTypeID")), 0, drProdclass1(0)("ConnectionTypeID"))
                                                        If connectionTypeId = connectionTypeID1 Then
                                                            ' SearchDetails returning True means the product was
                                                            ' loaded. The tariff is then added to the sale, or
                                                            ' in service-only mode the trackable numbers and
                                                            ' automated style are shown instead.
                                                            Dim derror As Boolean = SearchDetails(CLng(_Dr("ProductID")), 0, Nothing)
                                                            If derror Then
                                                                If bGetServiceOnly Then
                                                                    DisplayTrackableNumbers()
                                                                    SetAutomateStyle()
                                                                Else
                                                                    addTariff()
                                                                End If
                                                                Exit For
                                                            Else
                                                                MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                                Return False
                                                            End If
                                                        End If
                                                    Else
                                                        MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                        Return False
                                                    End If
                                                    If remainRow = 0 Then
                                                        MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                        Return False
                                                    End If
                                                Next
                                            End If
                                        End If
                                        'Bind tariff option to datasource
                                        For Each i As Integer In chkTariffOptions.CheckedIndices
                                            chkTariffOptions.SetItemChecked(i, False)
                                        Next
                                        ' Each option code from the dialog is mapped to a local
                                        ' product, and then to its position in the options list by
                                        ' comparing the item's ID. Codes with no local product are
                                        ' skipped.
                                        For Each itemOption As String In lstTariffOptionCode
                                            Dim drProducttariffoption As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & itemOption & "'")
                                            If drProducttariffoption.Length > 0 Then
                                                Dim foundTariffoptionID = CInt(drProducttariffoption(0)("ProductID"))
                                                Dim foundIndex = -1
                                                For Each objitem As Object In chkTariffOptions.Items
                                                    foundIndex += 1
                                                    If objitem.ID = foundTariffoptionID Then
                                                        If bGetServiceOnly Then
                                                            ' In service-only mode, ticking an option also
                                                            ' clears mboolCreditCheckSucsess.
                                                            mboolCreditCheckSucsess = False
                                                            chkTariffOptions.SetItemChecked(foundIndex, True)
                                                        Else
                                                            chkTariffOptions.SetItemChecked(foundIndex, True)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Next
                                        ' Both flags are set, so the service query below is
                                        ' skipped when the user already chose the options in the
                                        ' plan dialog.
                                        FoundTariffMain = True
                                        bFoundTariffoption = True
                                    End If
                                    ' The main tariff was found directly, so its allowed service
                                    ' options are requested for that plan code.
                                    If (FoundTariffMain) AndAlso (Not bFoundTariffoption) Then
                                        Dim objBusinessObjectOutOfServiceOption As New BusinessObjectOutOfServiceOption
                                        Dim pricePlan As New wsNetworkIntegration.PricePlan()
                                        pricePlan.Code = strTariffCodeNW
                                        objBusinessObjectOutOfServiceOption = service.GetAvailableServices(5, pricePlan, objContractInfo, serAuth, netAuth)
                                        If objBusinessObjectOutOfServiceOption Is Nothing OrElse objBusinessObjectOutOfServiceOption.IsError Then
                                            dsCreditCheck.IsError = True
                                            MsgBox(objBusinessObjectOutOfServiceOption.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                            Return False
                                        Else
                                            Dim ServiceCodeList As New List(Of String)
                                            ' The currently ticked options that the network also
                                            ' offers are collected as codes, so the dialog can
                                            ' show them preselected.
                                            For Each objitem As Object In chkTariffOptions.CheckedItems
                                                Dim drproduct3 As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = '" & objitem.ID & "'")
                                                If drproduct3.Length > 0 Then
                                                    Dim optoinItem As String = drproduct3(0)("IntegSupplierProductCode")
                                                    For Each objCode As wsNetworkIntegration.ServiceOption In objBusinessObjectOutOfServiceOption.BusinessObjectList
                                                        If objCode.Code = optoinItem Then
                                                            ServiceCodeList.Add(objCode.Code)
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            Next
                                            ' The user confirms the service options for the found
                                            ' plan. The dialog's result replaces
                                            ' dsTariffAndOptions, and the options list is cleared
                                            ' and re-ticked from it.
                                            If Not bFoundTariffoption Then
                                                Dim objfrmTarrifAndServiceSelection As New Calritro.View.Customer.frmTarrifAndServiceSelection
                                                Dim lstServiceOption As New List(Of wsNetworkIntegration.ServiceOption)
                                                For Each objServicePlan As wsNetworkIntegration.ServiceOption In objBusinessObjectOutOfServiceOption.BusinessObjectList
                                                    lstServiceOption.Add(objServicePlan)
                                                Next
                                                objfrmTarrifAndServiceSelection.TariffOption = lstServiceOption
                                                objfrmTarrifAndServiceSelection.PricePlan = objtariffPricePlan
                                                objfrmTarrifAndServiceSelection.ListServiceOptionCode = ServiceCodeList
                                                objfrmTarrifAndServiceSelection.StartPosition = FormStartPosition.CenterParent
                                                gbAbortPregressThread = True
                                                objfrmTarrifAndServiceSelection.ShowDialog()
                                                Dim lstTariffOptionCode As New List(Of String)
                                                dsTariffAndOptions = objfrmTarrifAndServiceSelection.TariffAndTariffOption
                                                If Not objfrmTarrifAndServiceSelection Is Nothing Then
                                                    objfrmTarrifAndServiceSelection.Dispose()
                                                End If
                                                'uncheck tariff option Items 
                                                For Each i As Integer In chkTariffOptions.CheckedIndices
                                                    chkTariffOptions.SetItemChecked(i, False)
                                                Next
                                                ' When the dialog returns Nothing, the options stay
                                                ' cleared.
                                                If Not dsTariffAndOptions Is Nothing Then
                                                    For Each _dr As DataRow In dsTariffAndOptions.Tables("tblTariffOption").Rows
                                                        lstTariffOptionCode.Add(_dr("Code"))
                                                    Next
                                                    For Each _code As String In lstTariffOptionCode
                                                        Dim drProducttariffoption As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & _code & "'")
                                                        If drProducttariffoption.Length > 0 Then
                                                            Dim foundTariffoptionID = CInt(drProducttariffoption(0)("ProductID"))
                                                            Dim foundIndex = -1
                                                            For Each objitem As Object In chkTariffOptions.Items
                                                                foundIndex += 1
                                                                If objitem.ID = foundTariffoptionID Then
                                                                    chkTariffOptions.SetItemChecked(foundIndex, True)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    Next

                                                End If

                                            End If
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
' The final result is saved under the current transaction ID and passed to SetCreditCheckresults
' for display.
SaleCreditCheckResults:
                    If Not dsCreditCheck Is Nothing Then
                        SaveNetworkIntegTransaction(dsCreditCheck, strVendorTransactionID)
                        SetCreditCheckresults(dsCreditCheck)
                    End If
' Target for an empty result list, which skips both the save and the display above.
SaleCreditCheckEnd:
                Else
                    ' An error response clears the transaction ID, so the next attempt builds a
                    ' new one. The method returns False only when the response also carries a
                    ' Status to show.
                    strVendorTransactionID = ""
                    If Not dsCreditCheck.Status Is Nothing AndAlso dsCreditCheck.IsError Then
                        gbAbortPregressThread = True
                        MsgBox(dsCreditCheck.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception lowers nothing else but the progress flag. The transaction ID is
            ' cleared, a log line with the network sale ID is written, and that sale ID is then
            ' cleared before the message is shown.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        Finally
        End Try
    End Function
End Class
