Option Compare Text

Imports calritro.View.Common
Imports System.Web.HttpUtility
Imports Calritro.View.Common.TarrifPlan
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.ComponentModel
Imports Calritro.View.Common.wsNetworkIntegration
Imports BarTender

Partial Class frmSaleConnectionWizardVodafone
    Inherits frmBase
    ''' <summary>
    ''' Builds and submits the vetting request, then resolves a tariff from the plans the network
    ''' returns. When bGetServiceOnly is True, the applicant, address, payment and vetting steps are
    ''' skipped. In that case an existing strVendorTransactionID is reused as it stands, with no new
    ''' ID made and no 25-character cut, and control jumps straight to fetching plans. Any exception
    ''' is logged with mstrNetworkSaleID and shown to the user. It also clears
    ''' strVendorTransactionID and mstrNetworkSaleID, so a later call does not carry a transaction
    ''' from a failed attempt. Application.DoEvents is called between steps so the form keeps
    ''' handling messages during the long sequence of web calls.
    ''' </summary>
    Private Function TMobileCreditCheck(Optional ByVal bGetServiceOnly As Boolean = False) As Boolean
        Dim bIsSucsess, bIsExist As Boolean
        Dim drPreviousPrevious, drCurrent, drPrevious As DataRow
        Dim ds As DataSet
        Dim conContractInfo As Calritro.View.Common.wsNetworkIntegration.ContractInfo
        Dim bosoci As wsNetworkIntegration.BusinessObjectOutOfContractInfo
        Dim dsCheck As DataSet
        Dim lstCustomerProof As List(Of wsNetworkIntegration.CustomerProof)
        Dim oPOOPP As BusinessObjectOutOfPricePlan
        Try
            ' Cleared first so that proof IDs from an earlier check cannot survive into this one.
            ' It is refilled only when a result with status 1 carries proofs back from the
            ' network.
            lstProofIDCreditCheck = Nothing
            bIsExist = False
            bIsSucsess = False
            Dim EBusinessProcess As DataRow()
            ' Row 13 of tblEBusinessProcess holds the endpoint URL, resend count and login for
            ' this integration. The same ID 13 is used below to look up the supplier site code.
            ' Without that row the user is told the process is not set and the function exits
            ' before any service object is created.
            EBusinessProcess = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            Application.DoEvents()
            If EBusinessProcess.Length > 0 Then
                ' A new service proxy is created on every call and pointed at AddressToSend. A
                ' DBNull address becomes an empty URL, which only fails when the first service
                ' call is made.
                service = New Calritro.View.Common.wsNetworkIntegration.NetworkService()
                service.Url = IIf(IsDBNull(EBusinessProcess(0)("AddressToSend")), "", EBusinessProcess(0)("AddressToSend").ToString())
                Dim intsendreattempts As Integer = IIf(IsDBNull(EBusinessProcess(0)("ReSendAttempts")), 0, EBusinessProcess(0)("ReSendAttempts").ToString())

                ' The URL and login are copied to shared fields. serAuth below takes its user name
                ' and password from them the first time it is built.
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(EBusinessProcess(0)("AddressToSend")), "", EBusinessProcess(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(EBusinessProcess(0)("LoginID")), "", EBusinessProcess(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(EBusinessProcess(0)("Password")), "", EBusinessProcess(0)("Password"))
            Else
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Exit Function
            End If
            Application.DoEvents()
            ' netAuth is held on the form and built only once, so later calls reuse the first
            ' credentials read. It comes from row 0 of tblNetworkIntegDetail, fetched with the
            ' argument 5, the same value passed as the first argument of every service call below.
            ' An empty table raises an exception here, and the Catch turns it into a message.
            If netAuth Is Nothing Then
                Dim dsauth As DataSet = Common.oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication()
                netAuth.UserName = IIf(IsDBNull(dsauth.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsauth.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(dsauth.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsauth.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(dsauth.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsauth.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If

            Application.DoEvents()
            ' serAuth is also built once. It pairs the session dealer code with the e-business
            ' process login read above, and keeps those first values for the life of the form.
            If serAuth Is Nothing Then
                serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            conContractInfo = New Calritro.View.Common.wsNetworkIntegration.ContractInfo()

            Application.DoEvents()
            ' Val tolerates text that is not a number. "3 phones" gives 3 and an empty box gives
            ' 0, so this line does not throw, unlike the Integer.Parse and Convert.ToInt32 reads
            ' of the same box further down.
            conContractInfo.ConnectionsRequested = CInt(Val(txtNumberOfConnectionsRequired.Text))
            Dim tmpCustomerType = Nothing
            ' CustomerTypeID, or 0 when it is DBNull, is turned into the service's CustomerType
            ' enum by Enum.Parse on its text form. A numeric value parses even when the enum
            ' defines no member for it. Non-numeric text that is not a member name throws into the
            ' Catch.
            tmpCustomerType = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            conContractInfo.ConsumerType = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.CustomerType), tmpCustomerType)
            conContractInfo.OptOut = False
            Application.DoEvents()
            ' Looks for a vendor transaction ID already recorded on a connection row, so that the
            ' existing check can be queried rather than a new one submitted. For a new connection
            ' only rows for the current tariff's e-business process are searched; when editing,
            ' every row is searched. The first non-blank ID wins and sets bIsExist.
            If Not bIsEditConnection Then
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    ' The process ID is placed in quotes in the filter. With
                    ' intTariffEbusinessProcessID = 7 the filter reads TariffEbusinessProcessID =
                    ' '7', and the DataTable filter engine converts the text to the column's type
                    ' when comparing.
                    Dim dtCurrentTariff = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    For i = 0 To dtCurrentTariff.Length - 1
                        Dim drConnection As DataRow = dtCurrentTariff(i)
                        If Not IsDBNull(drConnection("NetworkVendorTransactionID")) Then
                            If Not drConnection("NetworkVendorTransactionID").ToString().Trim() = "" Then
                                strVendorTransactionID = IIf(IsDBNull(drConnection("NetworkVendorTransactionID")), "", drConnection("NetworkVendorTransactionID"))
                                bIsExist = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    For Each drConnection As DataRow In dtConnection.Rows
                        If Not IsDBNull(drConnection("NetworkVendorTransactionID")) Then
                            If Not drConnection("NetworkVendorTransactionID").ToString().Trim() = "" Then
                                strVendorTransactionID = IIf(IsDBNull(drConnection("NetworkVendorTransactionID")), "", drConnection("NetworkVendorTransactionID"))
                                bIsExist = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            Application.DoEvents()
            Dim strTransactionId As String = ""
            ' A new ID joins the netAuth dealer code, the workstation ID and DateTime.Now.Ticks as
            ' text. Present-day tick counts have 18 digits, so a 3-character dealer code and a
            ' 4-character workstation ID give exactly 3 + 4 + 18 = 25 characters. No new ID is
            ' made when one was found on a connection row or when only services are wanted.
            If Not bIsExist AndAlso Not bGetServiceOnly Then
                '3 Digit Dealer code
                '4 Digit Salesman code
                '16 Digit Timestamp
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString()
            End If
            ' Mid is 1-based, so this keeps characters 1 to 25. Longer dealer or workstation codes
            ' trim the last tick digits: a 5-character dealer code with a 4-character workstation
            ' ID keeps only 16 of the 18 tick digits. An ID taken from a connection row is cut the
            ' same way, but never on the service-only path.
            If strVendorTransactionID.Length > 25 AndAlso Not bGetServiceOnly Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' strTransactionId keeps the request ID, because strVendorTransactionID is replaced by
            ' the service's external ID once a result arrives. The later QueryStatus calls send
            ' both values joined by a pipe.
            strTransactionId = strVendorTransactionID
            Application.DoEvents()
            If EBusinessProcess.Length > 0 Then
                ' Supplier site codes are kept in the session's tblSupplierSite. An empty table
                ' with the four columns SiteID, ProductID, SupplierSiteCode and EBusinessProcessID
                ' is created on first use, so the lookup below always has a table to select from.
                If cSession.dsSupplierSite Is Nothing Then
                    cSession.dsSupplierSite = New DataSet
                    Dim dtSupplierSite As New DataTable("tblSupplierSite")
                    dtSupplierSite.Columns.Add("SiteID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("ProductID", Type.GetType("System.Int32"))
                    dtSupplierSite.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                    dtSupplierSite.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                    cSession.dsSupplierSite.Merge(dtSupplierSite)
                End If
                If Not cSession.dsSupplierSite Is Nothing Then
                    ' The lookup filters on the process ID only, so the first cached row for 13 is
                    ' used whatever its SiteID. When there is none, the code is fetched from the
                    ' web service for the logged-in site. It is then cached with the site ID, a
                    ' null product and process 13, in column order, and also used as BranchCode.
                    ' If the service returns no rows, BranchCode stays unset.
                    Dim drCurrentSitecode As DataRow() = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")
                    If drCurrentSitecode.Length > 0 Then
                        conContractInfo.BranchCode = IIf(IsDBNull(drCurrentSitecode(0)("SupplierSiteCode")), "", drCurrentSitecode(0)("SupplierSiteCode"))
                    Else
                        '**Get Supplier site code
                        Dim dsSupplierSitecode As DataSet = Common.oWS.GetSupplierSiteCode(0, EBusinessProcess(0)("SupplierID"), cSession.LogedInSiteID, cSession.DealerCode)
                        Application.DoEvents()
                        If Not (dsSupplierSitecode Is Nothing OrElse Not dsSupplierSitecode.Tables.Contains("tblSupplierSite") OrElse dsSupplierSitecode.Tables("tblSupplierSite").Rows.Count <= 0) Then
                            cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierSitecode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsSupplierSitecode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), 13)
                            conContractInfo.BranchCode = IIf(IsDBNull(dsSupplierSitecode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", dsSupplierSitecode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode"))
                        End If
                    End If
                End If
            End If
            Application.DoEvents()
            conContractInfo.TransactionID = strVendorTransactionID
            ' The network login's user name and password travel inside the contract as Dealer and
            ' DealerPersonCode. These are the netAuth values, not the e-business process login
            ' held in serAuth.
            conContractInfo.Dealer = netAuth.UserName
            conContractInfo.DealerPersonCode = netAuth.Password

            ' Maps the form's connection type onto the service enum. Any value other than these
            ' four leaves ConnectionType at the enum's default.
            If tConnectionType = mCommon.ConnectionTypes.NEW_ Then
                conContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.NEW_
            ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                conContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.UPGRADE
            ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
                conContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.PREPAY
            ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                conContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.MIGRATE
            End If

            Application.DoEvents()
            ' Service-only path. Both transaction fields carry the current ID and the handset
            ' option is read from the selected tariff product. Control then jumps to the plan
            ' lookup, so no applicant, address, payment data or vetting call is sent, and bosoci
            ' is still Nothing there.
            If bGetServiceOnly Then
                conContractInfo.ExternalTransactionID = strVendorTransactionID
                conContractInfo.TransactionID = strVendorTransactionID
                ' cmbTariffSearch.Tag must hold a Product. A Nothing Tag or another type makes
                ' this line throw, and the Catch reports the error.
                Dim dr1 As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
                If dr1.Length > 0 Then
                    ' HandsetOption 1 selects Byop. Any other value, including the -1 used for
                    ' DBNull, selects the enum's other handset value. When the product row is not
                    ' found, HandsetOption keeps its default.
                    Dim HandsetOption As Integer = IIf(IsDBNull(dr1(0)("HandsetOption")), -1, dr1(0)("HandsetOption"))
                    If HandsetOption = 1 Then
                        conContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.Byop
                    Else
                        conContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.OrangeHandset
                    End If
                End If
                GoTo Continue_Get_Address
            Else
                ' Full path: the applicant is assembled from the customer panel and the
                ' module-level customer fields before vetting.
                Dim objCustomer As New Calritro.View.Common.wsNetworkIntegration.Customer()
                objCustomer.Title = GetTitle(UcCustomerPanel2.Title.Trim())
                objCustomer.FirstName = mstrFirstName
                objCustomer.LastName = mstrSurName
                objCustomer.Phone = mstrPhoneNumber
                Application.DoEvents()
                ' Gender is set only for Female or Male, compared without case. Any other text
                ' leaves the service's default value.
                If mstrGender = "Female" Then
                    objCustomer.Gender = wsNetworkIntegration.Gender.Female
                ElseIf mstrGender = "Male" Then
                    objCustomer.Gender = wsNetworkIntegration.Gender.Male
                End If
                Application.DoEvents()
                ' For a customer already on the network, the existing phone number is sent as the
                ' only entry in Connections.
                objCustomer.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
                If UcCustomerPanel2.IsExistingCustomer Then
                    Dim lstConnection As New List(Of Connection)
                    Dim objConnection As New Calritro.View.Common.wsNetworkIntegration.Connection()
                    objConnection.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
                    lstConnection.Add(objConnection)
                    objCustomer.Connections = lstConnection.ToArray()
                End If
                Application.DoEvents()
                ' Company details come from row 0 of tblCustomer, with 0 or an empty string used
                ' in place of DBNull. mdsCustomer must have that row, or the line throws into the
                ' Catch.
                objCustomer.TradingAsType = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
                objCustomer.Company = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
                objCustomer.CompanyVATNo = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
                objCustomer.EmployeeCountID = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))
                Dim intEmploymentStatus = IIf(IsDBNull(mintEmploymentStatusID), 0, mintEmploymentStatusID)
                ' This account, with BranchIdentifier, belongs to the applicant. A second account
                ' using SortCode is built below for direct-debit payment from the same panel
                ' fields.
                Dim bankaccount As New wsNetworkIntegration.BankAccount()
                bankaccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
                bankaccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim()
                bankaccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim()
                ' AccountSince is counted back from today. Thirty months with the bank gives the
                ' same day of the month two and a half years ago. Zero or fewer months leaves
                ' AccountSince unset.
                If mintTotalMonthsTimeWithBank > 0 Then
                    Dim dtNow As DateTime = DateAdd(DateInterval.Month, (0 - mintTotalMonthsTimeWithBank), DateTime.Now)
                    bankaccount.AccountSince = dtNow
                End If
                objCustomer.BankAccount = bankaccount
                ' Employment status is parsed into its enum in the same way as the customer type,
                ' so an undefined number still parses.
                objCustomer.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.EmploymentStatusType), intEmploymentStatus)
                ' The employment start date uses the same month arithmetic as the bank date, and
                ' is left unset for zero months.
                If mintTotalMonthsTimeWithEmployer > 0 Then
                    Dim dtNow As DateTime = DateAdd(DateInterval.Month, (0 - mintTotalMonthsTimeWithEmployer), DateTime.Now)
                    objCustomer.CurrentEmploymentDateSince = dtNow
                End If
                ' The birth date string is converted using the current culture's date format. Text
                ' that cannot be read as a date throws into the Catch. DOBSpecified marks the date
                ' as supplied, as the Specified flags do for the address dates below.
                objCustomer.DOB = CType(mstrDateofBirth, Date)
                objCustomer.DOBSpecified = True

                Dim lstDocument As New List(Of wsNetworkIntegration.CustomerProof)
                Dim objCustomerProof As wsNetworkIntegration.CustomerProof
                ' Each grid row ticked in the Select column becomes a CustomerProof carrying its
                ' ID, type, category and description. Unticked rows are skipped, and nothing is
                ' added when the grid has no data source.
                If Not dgvProof.DataSource Is Nothing Then
                    For Each row As DataRowView In dgvProof.DataSource
                        If row("Select") = False Then
                        Else
                            objCustomerProof = New wsNetworkIntegration.CustomerProof()
                            objCustomerProof.ProofID = IIf(IsDBNull(row("ProofID")), Nothing, row("ProofID"))
                            objCustomerProof.ProofType = IIf(IsDBNull(row("ProofTypeID")), Nothing, row("ProofTypeID"))
                            objCustomerProof.ProofCategory = IIf(IsDBNull(row("ProofCategoryID")), Nothing, row("ProofCategoryID"))
                            objCustomerProof.ProofDescription = IIf(IsDBNull(row("Description")), Nothing, row("Description"))

                            Application.DoEvents()
                            ' Field values are fetched per proof from the web service. A value
                            ' held locally in dtProofFieldValueClone for the same ProofID and
                            ' ProofFieldID replaces the server value, so edits made in the form
                            ' are what get sent.
                            Dim dsproofdetails As DataSet = Common.oWS.ListProofFieldValueForProof(row("ProofID"), cSession.DealerCode)
                            If Not dsproofdetails Is Nothing Then
                                If dsproofdetails.Tables("tblProofFieldValue").Rows.Count > 0 Then
                                    Dim lstProofFeilds As New List(Of wsNetworkIntegration.CustomerProofDetail)
                                    For Each drdetail As DataRow In dsproofdetails.Tables("tblProofFieldValue").Rows
                                        Dim objProofField As New wsNetworkIntegration.CustomerProofDetail
                                        objProofField.ProofData = IIf(IsDBNull(drdetail("ProofFieldValue")), "", drdetail("ProofFieldValue"))
                                        If Not dtProofFieldValueClone Is Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                            Dim drproofs As DataRow() = dtProofFieldValueClone.Select("ProofID = " & drdetail("ProofID") & "AND ProofFieldID = " & drdetail("ProofFieldID"))
                                            If drproofs.Length > 0 Then
                                                objProofField.ProofData = IIf(IsDBNull(drproofs(0)("ProofFieldValue")), "", drproofs(0)("ProofFieldValue"))
                                            End If
                                        End If
                                        objProofField.ProofDetailTypeID = IIf(IsDBNull(drdetail("ProofFieldID")), "", drdetail("ProofFieldID"))
                                        lstProofFeilds.Add(objProofField)
                                    Next
                                    objCustomerProof.ProofDetails = lstProofFeilds.ToArray()
                                End If
                            End If
                            ' LastUpdatedDate prefers UpdatedDate and falls back to CreatedDate.
                            If Not IsDBNull(row("UpdatedDate")) Then
                                objCustomerProof.LastUpdatedDate = CDate(row("UpdatedDate"))
                            Else
                                objCustomerProof.LastUpdatedDate = CDate(row("CreatedDate"))
                            End If
                            lstDocument.Add(objCustomerProof)
                            Application.DoEvents()
                        End If
                    Next
                End If
                ' An empty array is sent when no proof is ticked.
                objCustomer.Proofs = lstDocument.ToArray()

                ' IsCreditCardHolder is set only for Yes or No. Any other panel value leaves the
                ' service default.
                If UcCustomerPanel2.OwnsCreditCard = "Yes" Then
                    objCustomer.IsCreditCardHolder = True
                ElseIf UcCustomerPanel2.OwnsCreditCard = "No" Then
                    objCustomer.IsCreditCardHolder = False
                End If
                conContractInfo.Applicant = objCustomer

                Application.DoEvents()
                ' The first three address rows are taken as current, previous and the one before
                ' that. When a row is missing but the matching city field is filled, a new
                ' detached row stands in, so the presence checks below still pass. Only the
                ' module-level address fields are sent, never the row contents.
                If mdsAddress.Tables(0).Rows.Count > 0 Then
                    drCurrent = mdsAddress.Tables(0).Rows(0)
                ElseIf mCurrentCity <> "" Then
                    drCurrent = mdsAddress.Tables(0).NewRow()
                End If

                If mdsAddress.Tables(0).Rows.Count > 1 Then
                    drPrevious = mdsAddress.Tables(0).Rows(1)
                ElseIf mPreviousCity <> "" Then
                    drPrevious = mdsAddress.Tables(0).NewRow()
                End If

                If mdsAddress.Tables(0).Rows.Count > 2 Then
                    drPreviousPrevious = mdsAddress.Tables(0).Rows(2)
                ElseIf mPreviousPreviousCity <> "" Then
                    drPreviousPrevious = mdsAddress.Tables(0).NewRow()
                End If
                Dim adFromServer As wsNetworkIntegration.Address
                Application.DoEvents()
                ' The current address is sent when a city was entered or an address row exists.
                ' The panel's residential status is parsed into the enum, and Enum.Parse accepts
                ' either a member name or its number as text.
                If mCurrentCity <> "" Or Not drCurrent Is Nothing Then
                    adFromServer = New wsNetworkIntegration.Address()
                    adFromServer.HouseName = mCurrentHouseName
                    adFromServer.AddressLine1 = mCurrentAddressLine1
                    adFromServer.AddressLine2 = mCurrentAddressLine2
                    adFromServer.AddressLine3 = mCurrentAddressLine3
                    adFromServer.AddressLine4 = mCurrentAddressLine4
                    adFromServer.PostCode = mCurrentPostCode
                    adFromServer.City = mCurrentCity
                    adFromServer.Country = mCurrentCountryID
                    Dim Residentialstatus = UcCustomerPanel2.ResidentialStatus
                    adFromServer.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.ResidentialStatusType), Residentialstatus)
                    adFromServer.StatusSpecified = True

                    ' DateSince is counted back mCurrentFrom months. With zero months today's date
                    ' is filled in, but DateSinceSpecified False marks it as not supplied.
                    If mCurrentFrom > 0 Then
                        Dim dtNow As DateTime = DateAdd(DateInterval.Month, (0 - mCurrentFrom), DateTime.Now)
                        adFromServer.DateSince = dtNow
                        adFromServer.DateSinceSpecified = True
                    Else
                        adFromServer.DateSince = DateTime.Now
                        adFromServer.DateSinceSpecified = False
                    End If
                    ' strAddressKey is attached when the last address pick was for the current
                    ' address. The state is then reset to NoState whether or not it matched.
                    If EnumMultipleAddressState = MultipleAddressState.Current Then
                        adFromServer.AddressKey = strAddressKey
                    End If
                    EnumMultipleAddressState = MultipleAddressState.NoState

                    conContractInfo.CurrentAddress = adFromServer

                End If
                Application.DoEvents()
                ' The previous address is sent as a one-element PreviousAddresses array when a
                ' city was entered or a second address row exists.
                If mPreviousCity <> "" Or Not drPrevious Is Nothing Then
                    adFromServer = New wsNetworkIntegration.Address()
                    adFromServer.HouseName = mPreviousHouseName
                    adFromServer.AddressLine1 = mPreviousAddressLine1
                    adFromServer.AddressLine2 = mPreviousAddressLine2
                    adFromServer.AddressLine3 = mPreviousAddressLine3
                    adFromServer.AddressLine4 = mPreviousAddressLine4
                    adFromServer.PostCode = mPreviousPostCode
                    adFromServer.City = mPreviousCity
                    adFromServer.Country = mPreviousCountryID

                    ' Uses the same month arithmetic as the current address, with
                    ' DateSinceSpecified False when mPreviousFrom is zero.
                    If mPreviousFrom > 0 Then
                        Dim dtNow As DateTime = DateAdd(DateInterval.Month, (0 - mPreviousFrom), DateTime.Now)
                        adFromServer.DateSince = dtNow
                        adFromServer.DateSinceSpecified = True
                    Else
                        adFromServer.DateSince = DateTime.Now
                        adFromServer.DateSinceSpecified = False
                    End If
                    If EnumMultipleAddressState = MultipleAddressState.Previous Then
                        adFromServer.AddressKey = strAddressKey
                    End If
                    EnumMultipleAddressState = MultipleAddressState.NoState
                    conContractInfo.PreviousAddresses = New wsNetworkIntegration.Address() {adFromServer}
                End If

                Application.DoEvents()

                Dim paymentInf As New Payment()
                ' Invoice payment sends no bank details. Otherwise the method is direct debit, and
                ' an account with SortCode and an optional start date is attached.
                If optInvoice.Checked = True Then
                    paymentInf.PaymentMethod = wsNetworkIntegration.PaymentMethod.Invoice
                Else
                    paymentInf.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit
                    Dim bankAcc As New BankAccount()
                    bankAcc.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
                    bankAcc.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim()
                    bankAcc.SortCode = UcCustomerPanel2.BankSortCode.Trim()
                    If mintTotalMonthsTimeWithBank > 0 Then
                        Dim dtNow As DateTime = DateAdd(DateInterval.Month, (0 - mintTotalMonthsTimeWithBank), DateTime.Now)
                        bankAcc.AccountSince = dtNow
                    End If
                    paymentInf.BankAccount = bankAcc
                End If
                conContractInfo.paymentInformation = paymentInf

                ' The multiple-address group is hidden before vetting. It is shown again only if
                ' the service reports several matching addresses.
                gbMultipleAddress.Visible = False

                Application.DoEvents()

                ' Same handset mapping as on the service-only path, read from the product selected
                ' in cmbTariffSearch.
                Dim dr1 As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
                If dr1.Length > 0 Then
                    Dim HandsetOption As Integer = IIf(IsDBNull(dr1(0)("HandsetOption")), -1, dr1(0)("HandsetOption"))
                    If HandsetOption = 1 Then
                        conContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.Byop
                    Else
                        conContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.OrangeHandset
                    End If
                End If
                conContractInfo.ConnectionPhoneNo = txtPhoneNo.Text
                Application.DoEvents()
                ' Starts as an empty result. The Yes branch below fills it from the stored check
                ' instead of calling the service.
                bosoci = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                ' With no transaction on record, the function looks for a stored check for this
                ' customer and network, then reuses it, runs a new VetConsumer, or stops. With a
                ' transaction on record, only its status is queried.
                If Not bIsExist Then
' Re-entered after the user resolves an ambiguous address. The stored-check prompt and the vetting
' call then run again with the updated ContractInfo address.
Credit_Check:
                    Application.DoEvents()
                    ' Any row returned means the customer was already checked on this network. Row
                    ' 0 supplies the stored result.
                    dsCheck = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                    Application.DoEvents()

                    If dsCheck.Tables(0).Rows.Count > 0 Then
                        ' The wait flag is cleared and the progress abort flag raised before the
                        ' modal question is shown.
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        Dim intNumberOfConnectionsRequested As Integer = IIf(IsDBNull(dsCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                        ' Yes rebuilds a result from the stored row. No runs a new check while a
                        ' progress window runs on its own thread. Cancel returns False without
                        ' sending anything.
                        Dim msgResult As DialogResult = MessageBox.Show("The customer has already been credit checked for " & intNumberOfConnectionsRequested & " connection/s. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If msgResult = Windows.Forms.DialogResult.No Then
                            gbAbortPregressThread = False
                            gsProgressMessage = "Performing credit check..."
                            mCommon.gbShowTPointLog = False
                            Dim oThreadProgress As New Threading.Thread(AddressOf ShowProgressWindow)
                            oThreadProgress.Start()
                            ' VetConsumer blocks this thread while ShowProgressWindow runs on the
                            ' other one. bIsSucsess marks that a live check was made in this call,
                            ' which later decides whether a referral offers the wait prompt.
                            bosoci = service.VetConsumer(5, conContractInfo, serAuth, netAuth)
                            bIsSucsess = True
                        ElseIf msgResult = Windows.Forms.DialogResult.Yes Then
                            ' Builds a one-item result from the stored row: connection count, both
                            ' transaction IDs, status, credit class and deposit. The
                            ' requested-connections box is overwritten with the stored count.
                            Dim lstConContract As New List(Of wsNetworkIntegration.ContractInfo)
                            Dim conContractExists As New wsNetworkIntegration.ContractInfo()
                            txtNumberOfConnectionsRequired.Text = intNumberOfConnectionsRequested
                            conContractExists.ConnectionsRequested = IIf(IsDBNull(dsCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                            conContractExists.ExternalTransactionID = IIf(IsDBNull(dsCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            conContractExists.TransactionID = IIf(IsDBNull(dsCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            conContractExists.ConnectionStatus = dsCheck.Tables(0).Rows(0)("Status")
                            Dim cc As New wsNetworkIntegration.CreditCheck()
                            cc.CreditClass = dsCheck.Tables(0).Rows(0)("CreditClass").ToString()
                            cc.DepositAmount = IIf(IsDBNull(dsCheck.Tables(0).Rows(0)("DepositAmount")), 0, dsCheck.Tables(0).Rows(0)("DepositAmount"))
                            conContractExists.CreditCheck = cc

                            lstConContract.Add(conContractExists)
                            bosoci.BusinessObjectList = lstConContract.ToArray()
                            ' All proof ticks in the grid are cleared, and the proofs used in the
                            ' stored check are then ticked through their dsProofHolder rows.
                            For Each row As DataGridViewRow In dgvProof.Rows
                                row.Cells("Select").Value = False
                            Next

                            ' ProofID holds comma-separated id|type pairs. For example, 12|3,15|4
                            ' ticks proofs 12 and 15 and sets their types to 3 and 4. Empty
                            ' entries, pairs without exactly one pipe, and IDs missing from
                            ' dsProofHolder are skipped.
                            If Not IsDBNull(dsCheck.Tables(0).Rows(0)("ProofID")) AndAlso dsCheck.Tables(0).Rows(0)("ProofID") <> "" Then
                                chkProofShowPrevious.Checked = True
                                Dim strProofArry As String() = dsCheck.Tables(0).Rows(0)("ProofID").ToString().Split(",")
                                If strProofArry.Length > 0 Then
                                    For Each strProof As String In strProofArry
                                        If strProof = "" Then Continue For
                                        Dim strProofTypeArry As String() = strProof.Split("|")
                                        If strProofTypeArry.Length = 2 Then
                                            Dim drproof = dsProofHolder.Tables(0).Select("ProofID =" & strProofTypeArry(0))
                                            If drproof.Length > 0 Then
                                                drproof(0)("Select") = True
                                                drproof(0)("ProofTypeID") = strProofTypeArry(1)
                                                ' The proof list and an empty applicant are created
                                                ' only when a matching proof is found.
                                                ' Applicant.Proofs is therefore set only when at
                                                ' least one stored proof matched.
                                                If lstCustomerProof Is Nothing Then lstCustomerProof = New List(Of wsNetworkIntegration.CustomerProof)
                                                If conContractExists.Applicant Is Nothing Then
                                                    Dim objCust As New wsNetworkIntegration.Customer()
                                                    conContractExists.Applicant = objCust
                                                End If

                                                Dim objCustProof As New wsNetworkIntegration.CustomerProof()
                                                objCustProof.ProofID = CInt(strProofTypeArry(0))
                                                objCustProof.ProofType = strProofTypeArry(1)
                                                lstCustomerProof.Add(objCustProof)
                                            End If
                                        End If
                                    Next
                                    If Not conContractExists.Applicant Is Nothing Then
                                        conContractExists.Applicant.Proofs = lstCustomerProof.ToArray()
                                    End If
                                End If
                            End If
                            ' The stored status is copied into ErrorCode so the shared handling
                            ' below treats it like a live response. A status other than these
                            ' three leaves ErrorCode at its default.
                            bosoci.IsError = False
                            If conContractExists.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess Then
                                bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess

                            ElseIf conContractExists.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline Then
                                bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline

                            ElseIf conContractExists.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred Then
                                bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred

                            End If
                        Else
                            Return False
                        End If

                    Else
                        ' With no stored check, a new VetConsumer is sent straight away, without a
                        ' prompt or a progress thread.
                        bosoci = service.VetConsumer(5, conContractInfo, serAuth, netAuth)
                        bIsSucsess = True
                    End If
                    Application.DoEvents()
                Else
                    Application.DoEvents()
                    ' A transaction already on a connection row is only queried for its current
                    ' status. No new vetting request is submitted.
                    bosoci = service.QueryStatus(5, strVendorTransactionID, serAuth, netAuth)
                    Application.DoEvents()
                End If
                ' A Nothing response skips all result handling. An error response goes to the Else
                ' at the end, which clears the transaction ID and may show the status.
                If Not bosoci Is Nothing Then
                    If Not bosoci.IsError Then
                        Application.DoEvents()
                        ' BusinessObjectList must hold at least one item here. The service's
                        ' external ID becomes both the result's transaction ID and
                        ' strVendorTransactionID, and the result is saved at once.
                        bosoci.BusinessObjectList(0).TransactionID = bosoci.BusinessObjectList(0).ExternalTransactionID
                        strVendorTransactionID = bosoci.BusinessObjectList(0).ExternalTransactionID
                        SaveNetworkIntegTransaction(bosoci, strVendorTransactionID)
                        Dim strExternalTransId As String = ""
                        If bosoci.BusinessObjectList.Length > 0 Then
                            strExternalTransId = bosoci.BusinessObjectList(0).ExternalTransactionID
                        End If

                        ' Referred or declined: an empty external ID and a zero connection count
                        ' in the first result are filled from the earlier values, and the result
                        ' is saved again.
                        If bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred OrElse bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline Then
                            ' Integer.Parse reads the box, using 0 when it is blank. Text that is
                            ' not a number throws into the Catch.
                            Dim intReuistConnection As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim() = "", 0, txtNumberOfConnectionsRequired.Text))
                            If Not bosoci Is Nothing AndAlso bosoci.BusinessObjectList.Length > 0 Then
                                If bosoci.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                    bosoci.BusinessObjectList(0).ExternalTransactionID = strExternalTransId
                                End If
                                If bosoci.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                    bosoci.BusinessObjectList(0).ConnectionsRequested = intReuistConnection
                                End If
                            End If
                            SaveNetworkIntegTransaction(bosoci, strVendorTransactionID)
                            ' Only a check made by VetConsumer in this call offers the wait
                            ' prompt. A stored or queried result goes straight to a single status
                            ' query in the Else below.
                            If bIsSucsess Then
                                gbAbortPregressThread = True
                                ' Yes saves the credit-check record and cancels the sale. Cancel
                                ' jumps to saving the result for the next screen. No waits and
                                ' queries the status once more.
                                Dim rsltMsg As DialogResult = MessageBox.Show("Credit check is referred and the system will automatically check for a decision in 10 minutes. If you do not want to wait, close the sale and re-try in 10 minutes. Do you want to close the sale?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                If rsltMsg = Windows.Forms.DialogResult.Yes Then
                                    Dim intCheditid As Integer = -1
                                    ' The record reuses the stored check's
                                    ' NetworkIntegCreditCheckID when one was found, and passes -1
                                    ' otherwise.
                                    If Not dsCheck Is Nothing Then
                                        If dsCheck.Tables(0).Rows.Count > 0 Then
                                            intCheditid = SaveNetworkIntegCreditCheck(bosoci, dsCheck.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                                        Else
                                            intCheditid = SaveNetworkIntegCreditCheck(bosoci, -1)
                                        End If
                                    End If
                                    ' The cancel handler is called directly with Nothing for
                                    ' sender and arguments to close the sale.
                                    btnCancel_Click(Nothing, Nothing)
                                    Return False
                                ElseIf rsltMsg = Windows.Forms.DialogResult.Cancel Then
                                    GoTo Continue_Nextscreen
                                ElseIf rsltMsg = Windows.Forms.DialogResult.No Then
                                    gbAbortPregressThread = False
                                    gsProgressMessage = "Performing credit check..."
                                    mCommon.gbShowTPointLog = False
                                    Dim oThreadProgress As New Threading.Thread(AddressOf ShowProgressWindow)
                                    oThreadProgress.Start()
                                    ' Blocks this thread for 600000 ms, which is ten minutes,
                                    ' while the progress window runs on its own thread, then
                                    ' queries the status once.
                                    Threading.Thread.Sleep(600000)
                                    bosoci = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                                    Application.DoEvents()

                                    ' The query sends requestID|externalID, pairing the ID this
                                    ' call generated with the one the service returned. When the
                                    ' service echoed the request ID, both halves are the same.
                                    bosoci = service.QueryStatus(5, strTransactionId & "|" & strVendorTransactionID, serAuth, netAuth)
                                    Application.DoEvents()
                                    If Not bosoci Is Nothing Then
                                        If Not bosoci.IsError Then
                                            ' A final status that is neither referred, declined
                                            ' nor success is shown to the user. A result still
                                            ' referred or declined gets the same ID and count
                                            ' back-fill as above. An error response clears the
                                            ' transaction ID, shows its status and returns False.
                                            If bosoci.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.VettingReferred AndAlso bosoci.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.VettingDecline Then
                                                If Not bosoci.Status Is Nothing Then
                                                    If Not bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess Then
                                                        gbAbortPregressThread = True
                                                        MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                                    End If

                                                End If
                                            End If
                                            If (bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred OrElse bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline) Then
                                                If Not bosoci Is Nothing AndAlso bosoci.BusinessObjectList.Length > 0 Then
                                                    If bosoci.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                        bosoci.BusinessObjectList(0).ExternalTransactionID = strExternalTransId
                                                    End If
                                                    If bosoci.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                        bosoci.BusinessObjectList(0).ConnectionsRequested = intReuistConnection
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If Not bosoci.Status Is Nothing AndAlso bosoci.IsError Then
                                                strVendorTransactionID = ""
                                                gbAbortPregressThread = True
                                                MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Same single status query and handling as after the wait, without
                                ' waiting first.
                                bosoci = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                                Application.DoEvents()
                                bosoci = service.QueryStatus(5, strTransactionId & "|" & strVendorTransactionID, serAuth, netAuth)
                                Application.DoEvents()
                                If Not bosoci Is Nothing Then
                                    If Not bosoci.IsError Then
                                        If bosoci.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.VettingReferred AndAlso bosoci.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.VettingDecline Then
                                            If Not bosoci.Status Is Nothing Then
                                                If Not bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess Then
                                                    gbAbortPregressThread = True
                                                    MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                                End If

                                            End If
                                        End If
                                        If (bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred OrElse bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline) Then
                                            If Not bosoci Is Nothing AndAlso bosoci.BusinessObjectList.Length > 0 Then
                                                If bosoci.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                    bosoci.BusinessObjectList(0).ExternalTransactionID = strExternalTransId
                                                End If
                                                If bosoci.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                    bosoci.BusinessObjectList(0).ConnectionsRequested = intReuistConnection
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Not bosoci.Status Is Nothing AndAlso bosoci.IsError Then
                                            strVendorTransactionID = ""
                                            gbAbortPregressThread = True
                                            MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                            Application.DoEvents()
                            ' Whatever the query returned is saved. A Nothing result or an empty
                            ' list ends processing at Exit_Sub.
                            SaveNetworkIntegTransaction(bosoci, strVendorTransactionID)
                            Application.DoEvents()
                            If Not bosoci Is Nothing Then
                                If bosoci.BusinessObjectList.Length > 0 Then
                                Else
                                    GoTo Exit_Sub
                                End If
                            Else
                                GoTo Exit_Sub
                            End If
                        End If

                        ' Any non-success status text is shown unless it is blank or ErrorCode
                        ' equals 3.
                        If Not bosoci.Status Is Nothing Then
                            If Not bosoci.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess Then
                                gbAbortPregressThread = True
                                If Not (bosoci.Status.ToString().Trim() = "" OrElse bosoci.ErrorCode = 3) Then
                                    MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                End If
                            End If
                        End If

                        ' As its message says, status 10 means several current-address matches and
                        ' 11 several previous-address matches. Candidates come from the first
                        ' contact of the returned applicant. The user picks one, the combo is
                        ' rebound with that pick selected, and the pick's key and fields are
                        ' copied to the panel and ContractInfo. After UpdateCustomer(True),
                        ' control returns to Credit_Check for a new vetting.
                        If bosoci.BusinessObjectList(0).ConnectionStatus = 10 Then
                            MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "calritro connect")
                            Dim objMultipleAddress As New Calritro.View.Customer.frmMultipleAddresses()
                            lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                            Dim adCurrent As wsNetworkIntegration.Address
                            For Each add As wsNetworkIntegration.Address In bosoci.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                                lstMultipleAdd.Add(add)
                            Next
                            objMultipleAddress.ListAddress = lstMultipleAdd
                            objMultipleAddress.StartPosition = FormStartPosition.CenterParent
                            objMultipleAddress.ShowDialog()
                            adCurrent = objMultipleAddress.Address
                            objMultipleAddress.Dispose()

                            ' bCmbMultipleAddressEvent is kept False while the combo's data source
                            ' and selection are set, and set True again afterwards.
                            bCmbMultipleAddressEvent = False
                            gbMultipleAddress.Visible = True
                            lblMultipleAddress.Text = "Current Address:"
                            Dim dt As DataTable = PrepareAddressTable(lstMultipleAdd)
                            cmbMultipleAddress.DataSource = dt
                            cmbMultipleAddress.DisplayMember = "Address"
                            cmbMultipleAddress.ValueMember = "AddID"
                            ' The picked AddressKey is matched as quoted text to find its AddID in
                            ' the prepared table.
                            Dim dr() As DataRow = dt.Select("AddressKey = '" & adCurrent.AddressKey & "'")
                            If dr.Length > 0 Then
                                cmbMultipleAddress.SelectedValue = dr(0)("AddID")
                            End If
                            ' Records that the last pick was for the current address. The address
                            ' build earlier in this function reads this state on a later call.
                            EnumMultipleAddressState = MultipleAddressState.Current
                            bCmbMultipleAddressEvent = True
                            conContractInfo.CurrentAddress.AddressKey = adCurrent.AddressKey
                            ' Keys are compared without case, and only the first matching
                            ' candidate is copied before the loop exits.
                            For Each adMultiple As wsNetworkIntegration.Address In lstMultipleAdd
                                If adMultiple.AddressKey = adCurrent.AddressKey Then
                                    UcCustomerPanel2.CurrentClicked()
                                    UcCustomerPanel2.PostCode = adMultiple.PostCode
                                    UcCustomerPanel2.AddressLine1 = adMultiple.AddressLine1
                                    UcCustomerPanel2.HouseName = adMultiple.HouseName
                                    UcCustomerPanel2.AddressLine2 = adMultiple.AddressLine2
                                    UcCustomerPanel2.AddressLine3 = adMultiple.AddressLine3
                                    UcCustomerPanel2.AddressLine4 = adMultiple.AddressLine4
                                    UcCustomerPanel2.City = adMultiple.City
                                    UcCustomerPanel2.State = adMultiple.State

                                    conContractInfo.CurrentAddress.PostCode = adMultiple.PostCode
                                    conContractInfo.CurrentAddress.AddressLine1 = adMultiple.AddressLine1
                                    conContractInfo.CurrentAddress.HouseName = adMultiple.HouseName
                                    conContractInfo.CurrentAddress.AddressLine2 = adMultiple.AddressLine2
                                    conContractInfo.CurrentAddress.AddressLine3 = adMultiple.AddressLine3
                                    conContractInfo.CurrentAddress.AddressLine4 = adMultiple.AddressLine4
                                    conContractInfo.CurrentAddress.City = adMultiple.City
                                    conContractInfo.CurrentAddress.State = adMultiple.State
                                    Application.DoEvents()
                                    Exit For
                                End If
                            Next
                            UcCustomerPanel2.UpdateCustomer(True)
                            GoTo Credit_Check
                        ElseIf bosoci.BusinessObjectList(0).ConnectionStatus = 11 Then
                            MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "calritro connect")
                            Dim objMultipleAddress As New Calritro.View.Customer.frmMultipleAddresses()
                            lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                            Dim adPrev As wsNetworkIntegration.Address
                            For Each add As wsNetworkIntegration.Address In bosoci.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                                lstMultipleAdd.Add(add)
                            Next
                            objMultipleAddress.ListAddress = lstMultipleAdd
                            objMultipleAddress.StartPosition = FormStartPosition.CenterParent
                            objMultipleAddress.ShowDialog()
                            adPrev = objMultipleAddress.Address
                            bCmbMultipleAddressEvent = False
                            gbMultipleAddress.Visible = True
                            lblMultipleAddress.Text = "Previous Address:"
                            Dim dt As DataTable = PrepareAddressTable(lstMultipleAdd)
                            cmbMultipleAddress.DataSource = dt
                            cmbMultipleAddress.DisplayMember = "Address"
                            cmbMultipleAddress.ValueMember = "AddID"
                            Dim dr() As DataRow = dt.Select("AddressKey = '" & adPrev.AddressKey & "'")
                            If dr.Length > 0 Then
                                cmbMultipleAddress.SelectedValue = dr(0)("AddID")
                            End If
                            EnumMultipleAddressState = MultipleAddressState.Previous
                            bCmbMultipleAddressEvent = True
                            Application.DoEvents()
                            If Not objMultipleAddress Is Nothing Then
                                objMultipleAddress.Dispose()
                            End If
                            If conContractInfo.PreviousAddresses Is Nothing Then
                                adFromServer = New wsNetworkIntegration.Address()
                                adFromServer.AddressKey = adPrev.AddressKey
                                conContractInfo.PreviousAddresses = New wsNetworkIntegration.Address() {adFromServer}
                            Else
                                conContractInfo.PreviousAddresses(0).AddressKey = adPrev.AddressKey
                            End If
                            Application.DoEvents()
                            For Each adMultiple As wsNetworkIntegration.Address In lstMultipleAdd
                                If adMultiple.AddressKey = adPrev.AddressKey Then
                                    UcCustomerPanel2.PreviousClicked()
                                    UcCustomerPanel2.PostCode = adMultiple.PostCode
                                    UcCustomerPanel2.AddressLine1 = adMultiple.AddressLine1
                                    UcCustomerPanel2.HouseName = adMultiple.HouseName
                                    UcCustomerPanel2.AddressLine2 = adMultiple.AddressLine2
                                    UcCustomerPanel2.AddressLine3 = adMultiple.AddressLine3
                                    UcCustomerPanel2.AddressLine4 = adMultiple.AddressLine4
                                    UcCustomerPanel2.City = adMultiple.City
                                    UcCustomerPanel2.State = adMultiple.State

                                    conContractInfo.PreviousAddresses(0).PostCode = adMultiple.PostCode
                                    conContractInfo.PreviousAddresses(0).AddressLine1 = adMultiple.AddressLine1
                                    conContractInfo.PreviousAddresses(0).HouseName = adMultiple.HouseName
                                    conContractInfo.PreviousAddresses(0).AddressLine2 = adMultiple.AddressLine2
                                    conContractInfo.PreviousAddresses(0).AddressLine3 = adMultiple.AddressLine3
                                    conContractInfo.PreviousAddresses(0).AddressLine4 = adMultiple.AddressLine4
                                    conContractInfo.PreviousAddresses(0).City = adMultiple.City
                                    conContractInfo.PreviousAddresses(0).State = adMultiple.State
                                    Application.DoEvents()
                                    Exit For
                                End If
                            Next
                            UcCustomerPanel2.UpdateCustomer(True)

                            GoTo Credit_Check
                        ElseIf bosoci.BusinessObjectList(0).ConnectionStatus = 1 Then
                            If Not txtNumberOfConnectionsRequired.Text = "" Then
                                Dim intConnectionreq As Integer = Convert.ToInt32(txtNumberOfConnectionsRequired.Text)
                                If Not bosoci.BusinessObjectList(0).ConnectionsRequested >= intConnectionreq Then
                                    txtNumberOfConnectionsRequired.Text = bosoci.BusinessObjectList(0).ConnectionsRequested.ToString()
                                End If
                            End If

                            ' Proofs returned by the network are recorded in
                            ' lstProofIDCreditCheck, and their types are written to the
                            ' dsProofHolder rows with the same ProofID.
                            If Not bosoci.BusinessObjectList(0).Applicant Is Nothing AndAlso
                                Not bosoci.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso
                                bosoci.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                                For Each proof In bosoci.BusinessObjectList(0).Applicant.Proofs
                                    If lstProofIDCreditCheck Is Nothing Then lstProofIDCreditCheck = New List(Of Integer)
                                    lstProofIDCreditCheck.Add(proof.ProofID)
                                    Dim dr As DataRow() = dsProofHolder.Tables(0).Select("ProofID =" & proof.ProofID)
                                    If dr.Length > 0 Then
                                        dr(0)("ProofTypeID") = proof.ProofType
                                    End If
                                Next
                            End If
                        End If
                        ' A credit-check record is saved for success, referral or decline only
                        ' when dsCheck exists, which is only on the path that looked for a stored
                        ' check. An existing check ID is passed when there is one, otherwise -1.
                        Dim iCheditCheckID As Integer = -1
                        If (bosoci.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess OrElse
                         bosoci.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingReferred OrElse
                         bosoci.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingDecline) AndAlso
                         Not dsCheck Is Nothing Then

                            If dsCheck.Tables(0).Rows.Count > 0 Then
                                iCheditCheckID = SaveNetworkIntegCreditCheck(bosoci, dsCheck.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                            Else
                                iCheditCheckID = SaveNetworkIntegCreditCheck(bosoci, -1)
                            End If

                        End If
                        ' Only success goes on to fetch price plans. The external ID is carried
                        ' into ContractInfo and the credit class is kept in strCreditClass. Any
                        ' other status skips to saving the result.
                        If bosoci.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.VettingSuccess Then

                            oPOOPP = New wsNetworkIntegration.BusinessObjectOutOfPricePlan()
                            conContractInfo.ExternalTransactionID = bosoci.BusinessObjectList(0).ExternalTransactionID
                            strCreditClass = bosoci.BusinessObjectList(0).CreditCheck.CreditClass

                        Else
                            GoTo Continue_Nextscreen
                        End If
' Service-only calls enter here directly from the earlier GoTo.
Continue_Get_Address:
                        ' The abort flag is raised and then cleared before the new progress thread
                        ' starts, so the new window begins with the flag cleared.
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        gbAbortPregressThread = False
                        gsProgressMessage = "Getting available price plans..."
                        mCommon.gbShowTPointLog = False
                        Dim oThreadPricePlan As New Threading.Thread(AddressOf ShowProgressWindow)
                        oThreadPricePlan.Start()
                        Application.DoEvents()
                        ' A Nothing or error response marks any vetting result as failed, shows
                        ' the status when there is one, and returns False.
                        oPOOPP = service.GetAvailablePlans(5, conContractInfo, serAuth, netAuth)
                        Application.DoEvents()
                        If (oPOOPP Is Nothing OrElse oPOOPP.IsError) Then
                            If Not bosoci Is Nothing Then
                                bosoci.IsError = True
                            End If
                            If Not oPOOPP Is Nothing Then
                                MsgBox(oPOOPP.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                            End If
                            Return False
                        End If

                        If (Not oPOOPP Is Nothing AndAlso Not oPOOPP.IsError) Then
                            If oPOOPP.BusinessObjectList.Length > 0 Then
                                Dim bIsLinkedPriceplan As Boolean = False
                                Dim bIsSelectedTarrif As Boolean = False
                                ' The main tariff's IntegSupplierProductCode is looked for among
                                ' the returned plans. A match marks the plan as linked, and only
                                ' service options for that code are fetched below. Without a
                                ' match, the user picks a tariff and options from the returned
                                ' plans that also exist in the local product cache.
                                Dim drMainproduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & intMainTariffID)
                                Dim dtTariff As New DataTable("tblTariff")
                                If drMainproduct.Length > 0 Then
                                    Dim strPriceplanCode As String = drMainproduct(0)("IntegSupplierProductCode")
                                    Dim selectedPricePlan As wsNetworkIntegration.PricePlan
                                    For Each pp As wsNetworkIntegration.PricePlan In oPOOPP.BusinessObjectList
                                        If pp.Code = strPriceplanCode Then
                                            Application.DoEvents()
                                            bIsLinkedPriceplan = True
                                            selectedPricePlan = pp
                                            dtTariff.Columns.Add("Selected", Type.GetType("System.Boolean"))
                                            dtTariff.Columns.Add("Code", Type.GetType("System.String"))
                                            dtTariff.Columns.Add("Description", Type.GetType("System.String"))
                                            dtTariff.Columns.Add("RecurringCost", Type.GetType("System.Decimal"))
                                            dtTariff.Columns.Add("OnOffCost", Type.GetType("System.Decimal"))
                                            dtTariff.Columns.Add("DepositAmount", Type.GetType("System.Decimal"))
                                            dtTariff.Columns.Add("AdminFee", Type.GetType("System.Decimal"))
                                            dtTariff.Columns.Add("ConnectionFee", Type.GetType("System.Decimal"))
                                            Dim drTariffRow As DataRow
                                            drTariffRow = dtTariff.NewRow()
                                            drTariffRow("Code") = pp.Code
                                            drTariffRow("Description") = pp.Description
                                            drTariffRow("RecurringCost") = pp.RecurringCost
                                            drTariffRow("OnOffCost") = pp.OnOffCost
                                            drTariffRow("DepositAmount") = pp.DepositAmount
                                            drTariffRow("AdminFee") = pp.AdminFee
                                            drTariffRow("ConnectionFee") = pp.ConnectionFee
                                            dtTariff.Rows.Add(drTariffRow)
                                            Exit For
                                        End If
                                    Next
                                    If bIsLinkedPriceplan = False Then
                                        ' Returned plans whose code has no product in tblProduct
                                        ' are not offered in the selection dialog.
                                        Dim objTariff As New Calritro.View.Customer.frmTarrifAndServiceSelection()
                                        Dim lstPriceplan As New List(Of wsNetworkIntegration.PricePlan)
                                        For Each prPrice As wsNetworkIntegration.PricePlan In oPOOPP.BusinessObjectList
                                            Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & prPrice.Code & "'")
                                            If dr.Length > 0 Then
                                                lstPriceplan.Add(prPrice)
                                            End If
                                        Next
                                        objTariff.ListPricePlan = lstPriceplan
                                        objTariff.ContractInfo = conContractInfo
                                        objTariff.NetworkAuth = netAuth
                                        objTariff.ServiceAuth = serAuth
                                        gbAbortPregressThread = True
                                        objTariff.StartPosition = FormStartPosition.CenterParent
                                        objTariff.ShowDialog()
                                        Dim lstCheckedPricePlan As List(Of String) = New List(Of String)
                                        If Not objTariff.TariffAndTariffOption Is Nothing Then
                                            ds = objTariff.TariffAndTariffOption
                                        End If

                                        ' When the dialog gives back no tariff data, the vetting
                                        ' result is marked failed, the user is told, and the
                                        ' function returns False.
                                        If ds Is Nothing Then
                                            If Not bosoci Is Nothing Then
                                                bosoci.IsError = True
                                            End If
                                            MessageBox.Show("Tariff not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            objTariff.Dispose()
                                            Return False
                                        End If

                                        ' The chosen tariff and options are kept in
                                        ' dsTariffAndOptions for later steps.
                                        dsTariffAndOptions = ds

                                        If Not objTariff Is Nothing Then
                                            objTariff.Dispose()
                                        End If
                                        ' Option codes are gathered before the checklist is
                                        ' rebuilt further down.
                                        For Each TariffOption As DataRow In ds.Tables("tblTariffOption").Rows
                                            lstCheckedPricePlan.Add(TariffOption("Code"))
                                        Next

                                        If ds.Tables("tblTariff").Rows.Count > 0 Then
                                            ' The target connection type is taken from the product
                                            ' class of the product in cmbTariffSearch.Tag, read
                                            ' late-bound, and is 0 when no class row matches.
                                            Dim intNewConnectionType = 0
                                            Dim drProductClass As DataRow()
                                            If Not cmbTariffSearch.Tag Is Nothing Then
                                                If Not cmbTariffSearch.Tag Is Nothing Then
                                                    Dim intProductClass As Integer = cmbTariffSearch.Tag.pProductClassID
                                                    drProductClass = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & intProductClass & "'")
                                                    If drProductClass.Length > 0 Then
                                                        intNewConnectionType = IIf(IsDBNull(drProductClass(0)("ConnectionTypeID")), 0, drProductClass(0)("ConnectionTypeID"))
                                                    End If
                                                End If
                                            End If

                                            ' The chosen tariff code may map to several products.
                                            ' The first one whose class has the same
                                            ' ConnectionTypeID is loaded with SearchDetails. A
                                            ' service-only call then refreshes trackable numbers
                                            ' and style; otherwise addTariff adds the tariff. A
                                            ' product with no class row or a failed SearchDetails
                                            ' reports Product not found and returns False.
                                            Dim dr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & ds.Tables("tblTariff").Rows(0)("Code") & "'")
                                            If dr.Length = 0 Then
                                                MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                Return False
                                            End If
                                            Dim intSelectedTariffClass As Integer = 0
                                            ' The counter is decremented before each product is
                                            ' tested. With three candidates it reads 2, 1 and 0,
                                            ' so the not-found message fires only after the third
                                            ' fails to match.
                                            Dim intCntProduct = dr.Length
                                            For Each drproduct As DataRow In dr
                                                intCntProduct = intCntProduct - 1
                                                Dim intProductClass As Integer = IIf(IsDBNull(drproduct("ProductClassID")), 0, drproduct("ProductClassID"))
                                                Dim drSelectedProductClass() As DataRow = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & intProductClass & "'")
                                                If drSelectedProductClass.Length > 0 Then
                                                    intSelectedTariffClass = IIf(IsDBNull(drSelectedProductClass(0)("ConnectionTypeID")), 0, drSelectedProductClass(0)("ConnectionTypeID"))
                                                    If intNewConnectionType = intSelectedTariffClass Then
                                                        If SearchDetails(CLng(drproduct("ProductID"))) Then
                                                            If bGetServiceOnly Then
                                                                DisplayTrackableNumbers()
                                                                SetAutomateStyle()
                                                            Else
                                                                addTariff()
                                                            End If
                                                            ' Setting -1 clears the tariff combo's selection
                                                            ' once the tariff is applied.
                                                            cmbTariffSearch.SelectedValue = -1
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
                                                If (intCntProduct = 0) Then
                                                    MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                    Return False
                                                End If
                                            Next
                                        End If
                                        ' All tariff options are unticked first. Each returned
                                        ' option code is then mapped to a product ID, and the
                                        ' first checklist item with that ID, read late-bound, is
                                        ' ticked.
                                        For Each intChk As Integer In chkTariffOptions.CheckedIndices
                                            chkTariffOptions.SetItemChecked(intChk, False)
                                        Next

                                        For Each strPriceplanName As String In lstCheckedPricePlan
                                            Dim dr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & strPriceplanName & "'")
                                            If dr.Length > 0 Then
                                                Dim iproductIDDefault As Integer = dr(0)("ProductID")
                                                Dim intindexOption As Integer = -1
                                                For Each item In chkTariffOptions.Items
                                                    intindexOption = intindexOption + 1
                                                    If item.ID = iproductIDDefault Then
                                                        ' Both branches tick the item. A service-only call
                                                        ' also resets mboolCreditCheckSucsess to False for
                                                        ' each option it ticks.
                                                        If bGetServiceOnly Then
                                                            mboolCreditCheckSucsess = False
                                                            chkTariffOptions.SetItemChecked(intindexOption, True)
                                                        Else
                                                            chkTariffOptions.SetItemChecked(intindexOption, True)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Next
                                        ' Both flags are set so the service lookup for a linked
                                        ' plan below is skipped.
                                        bIsLinkedPriceplan = True
                                        bIsSelectedTarrif = True
                                    End If

                                    ' For a linked plan, services for its code are fetched. A
                                    ' Nothing or error response fails the call, as it does for
                                    ' plans.
                                    If bIsLinkedPriceplan AndAlso Not bIsSelectedTarrif Then
                                        Dim bosp As BusinessObjectOutOfServiceOption = New wsNetworkIntegration.BusinessObjectOutOfServiceOption()
                                        Dim pp As wsNetworkIntegration.PricePlan = New wsNetworkIntegration.PricePlan()
                                        pp.Code = strPriceplanCode
                                        bosp = service.GetAvailableServices(5, pp, conContractInfo, serAuth, netAuth)
                                        If (bosp Is Nothing OrElse bosp.IsError) Then
                                            If Not bosoci Is Nothing Then
                                                bosoci.IsError = True
                                            End If
                                            If Not bosp Is Nothing Then
                                                MsgBox(bosp.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            End If
                                            Return False
                                        End If
                                        Dim lstCheckedOption As New List(Of String)
                                        For Each chkitem In chkTariffOptions.CheckedItems
                                            Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = '" & chkitem.ID & "'")
                                            If dr.Length > 0 Then
                                                Dim strOptionCode As String = dr(0)("IntegSupplierProductCode")
                                                For Each ser As wsNetworkIntegration.ServiceOption In bosp.BusinessObjectList
                                                    If ser.Code = strOptionCode Then
                                                        lstCheckedOption.Add(ser.Code)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Next
                                        If Not bIsSelectedTarrif Then
                                            ' The user picks options in a new selection dialog.
                                            ' The checklist is then cleared and re-ticked from the
                                            ' dialog's tblTariffOption codes. If the dialog
                                            ' returns no data set, every option stays unticked.
                                            Dim lstServOpt As New List(Of wsNetworkIntegration.ServiceOption)
                                            For Each conitem As wsNetworkIntegration.ServiceOption In bosp.BusinessObjectList
                                                lstServOpt.Add(conitem)
                                            Next
                                            Dim objTariff As New Calritro.View.Customer.frmTarrifAndServiceSelection()
                                            objTariff.StartPosition = FormStartPosition.CenterParent
                                            gbAbortPregressThread = True
                                            objTariff.ShowDialog()
                                            Dim lstCheckedTariffOption As List(Of String) = New List(Of String)

                                            dsTariffAndOptions = objTariff.TariffAndTariffOption
                                            If Not objTariff Is Nothing Then
                                                objTariff.Dispose()
                                            End If
                                            For Each intChk As Integer In chkTariffOptions.CheckedIndices
                                                chkTariffOptions.SetItemChecked(intChk, False)
                                            Next
                                            If Not dsTariffAndOptions Is Nothing Then
                                                For Each TariffOption As DataRow In dsTariffAndOptions.Tables("tblTariffOption").Rows
                                                    lstCheckedTariffOption.Add(TariffOption("Code"))
                                                Next
                                                For Each strTariffOptionName As String In lstCheckedTariffOption
                                                    Dim dr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & strTariffOptionName & "'")
                                                    If dr.Length > 0 Then
                                                        Dim iproductIDDefault As Integer = dr(0)("ProductID")
                                                        Dim intindexOption As Integer = -1
                                                        For Each item In chkTariffOptions.Items
                                                            intindexOption = intindexOption + 1
                                                            If item.ID = iproductIDDefault Then
                                                                chkTariffOptions.SetItemChecked(intindexOption, True)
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
' Any path that reaches here with a result saves it and passes it to SetCreditCheckresults. This
' includes Cancel on the referral prompt and non-success statuses.
Continue_Nextscreen:
                        If Not bosoci Is Nothing Then
                            SaveNetworkIntegTransaction(bosoci, strVendorTransactionID)
                            SetCreditCheckresults(bosoci)
                        End If

                    Else
                        ' Error from the first call: the transaction ID is dropped so the next
                        ' check starts fresh. The status is shown and False returned only when
                        ' status text is present.
                        strVendorTransactionID = ""
                        If Not bosoci.Status Is Nothing AndAlso bosoci.IsError Then
                            gbAbortPregressThread = True
                            MsgBox(bosoci.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                End If
            End If

' Reached when a status query returns nothing usable, and the function ends with no further work.
Exit_Sub:
        Catch ex As Exception
            ' The abort flag is raised so a running progress thread can stop before the error
            ' message is shown modally.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString())
            mstrNetworkSaleID = ""
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
            Return False
        Finally

        End Try

    End Function
End Class
