' Runs a network credit check for the sale being built in this wizard form; Option Compare Text
' makes every string comparison here case-insensitive, including the gender, credit-card and
' status checks. The function reads the endpoint and credentials, fills the form's shared
' ContractInfo from the customer panel, proofs grid, addresses and payment choice, and then does
' one of three things: sends a new vetting request, rebuilds a stored earlier result, or queries
' an earlier transaction. Referred results can be queried again, and multiple address matches jump
' back for a retry. A complete result fetches price plans and rebinds the tariff combo. The
' transaction ID, authentication objects and progress flags stay in form fields between calls.
Option Compare Text
#Region "Imports"
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Salestar.PDFGenarator.PDFProcessor
Imports BelraTix.ClsImaging
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports Salestar.Reports
Imports Calritro.View.UserControls
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports Calritro.View
Imports Calritro.View.Customer

#End Region

Partial Public Class frmSaleConnectionWizardEE

    Inherits frmBase

#Region "Functions"

    ''' <summary>
    ''' Returns True only from the early bGetServiceOnly exit, which fills just the header fields of
    ''' ContractInfo. Every other exit returns False, including a missing process row, a user
    ''' cancel, error responses, exceptions and reaching the end. Callers that run the full check
    ''' therefore read the outcome from ContractInfo, strVendorTransactionID, the tariff combo and
    ''' the locked controls rather than from the return value.
    ''' </summary>
    Private Function TMobileCreditCheck(Optional ByVal bGetServiceOnly As Boolean = False) As Boolean

        Try
            ' Cleared on every call so proof IDs from an earlier check are not carried over. The
            ' list is filled again only when a Complete result comes back with applicant proofs.
            lstProofIDCreditCheck = Nothing
            ' Set when a stored NetworkVendorTransactionID is found for this connection. In that
            ' case the request goes to QueryStatus with the stored ID instead of through the
            ' history check and VetConsumer.
            Dim RetreivePreviousCheck As Boolean = False
            ' Set only when a fresh VetConsumer call is made. For a referred result it decides
            ' between asking the user whether to wait or close the sale, and querying the status
            ' again at once without asking.
            Dim IsResultExist As Boolean = False
            Dim iResendAttempts As Integer
            ' Only the first row matching this process ID is used for the endpoint, the
            ' credentials and the supplier lookup further down.
            Dim eBusinessProcessRow() As DataRow = EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            ' DoEvents pumps the window message loop between the long synchronous steps, so the
            ' form keeps repainting while this runs. The same call recurs throughout the function
            ' for that reason.
            Application.DoEvents()
            If eBusinessProcessRow.Length > 0 Then
                ' A new proxy is built on every call. The Url and Timeout set here therefore apply
                ' to every VetConsumer, QueryStatus and GetAvailablePlans call made later in this
                ' run.
                service = New wsNetworkIntegration.NetworkService
                service.Timeout = 1000 * 60 * 10   '10 mins
                ' IIf evaluates both branches before choosing one. Calling ToString on a DBNull
                ' value returns an empty string, so evaluating both branches does not throw here.
                service.Url = IIf(IsDBNull(eBusinessProcessRow(0)("AddressToSend")), "", eBusinessProcessRow(0)("AddressToSend").ToString())
                iResendAttempts = IIf(IsDBNull(eBusinessProcessRow(0)("ReSendAttempts")), 0, eBusinessProcessRow(0)("ReSendAttempts").ToString())

                '32641+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(eBusinessProcessRow(0)("AddressToSend")), "", eBusinessProcessRow(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(eBusinessProcessRow(0)("LoginID")), "", eBusinessProcessRow(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(eBusinessProcessRow(0)("Password")), "", eBusinessProcessRow(0)("Password"))
                '32641+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Else
                ' With no process row, the wait flag is cleared and the abort flag is raised
                ' before the message box. Exit Function then leaves the default False as the
                ' result.
                mboolWaitResponse = False
                gbAbortPregressThread = True
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If

            Application.DoEvents()
            ' netAuth is cached in a form field and loaded once per form instance. The code reads
            ' row 0 of tblNetworkIntegDetail directly, so an empty table raises an exception that
            ' the outer Catch turns into a logged message and a False result.
            If netAuth Is Nothing Then
                Dim dsCredentials As DataSet = oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                ' DealerID becomes netAuth.DealerCode. That value is the prefix of every
                ' transaction ID generated further down.
                netAuth.DealerCode = IIf(IsDBNull(dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsCredentials.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            Application.DoEvents()

            '32641+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If serAuth Is Nothing Then
                ' serAuth is also created only once. Changes to the process row's LoginID or
                ' Password after that are stored in the string fields above, but they do not reach
                ' serAuth while the existing object is kept.
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            '32641+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Application.DoEvents()
            ' Val reads leading digits and stops at the first character that is not a number. An
            ' empty box gives 0, and "3x" gives 3.
            ContractInfo.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)
            Dim objType As Object
            ' A null CustomerTypeID becomes 0. Enum.Parse accepts the number as a string and
            ' converts it to the CustomerType value with that number, even when no named member
            ' has it.
            objType = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0)("CustomerTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0)("CustomerTypeID"))
            ContractInfo.ConsumerType = [Enum].Parse(GetType(wsNetworkIntegration.CustomerType), CStr(objType))
            ContractInfo.OptOut = False
            Application.DoEvents()
            ' For a new connection, only rows whose TariffEbusinessProcessID matches the current
            ' tariff process are searched. In edit mode every row is searched. In both cases the
            ' first row with a non-blank NetworkVendorTransactionID supplies the stored ID and
            ' stops the search.
            If bIsEditConnection = False Then
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    Dim drTariff As DataRow() = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    For intCount As Integer = 0 To drTariff.Length - 1
                        Dim dr As DataRow
                        dr = drTariff(intCount)
                        If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                            If dr("NetworkVendorTransactionID").ToString.Trim() <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")), "", dr("NetworkVendorTransactionID"))
                                RetreivePreviousCheck = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    For Each dr As DataRow In dtConnection.Rows
                        If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                            If dr("NetworkVendorTransactionID").ToString.Trim() <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")), "", dr("NetworkVendorTransactionID"))
                                RetreivePreviousCheck = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            Application.DoEvents()
            Dim strResultReferred As String = ""
            ' A fresh ID is built only for a full check with no stored ID: dealer code, then
            ' workstation ID, then the current tick count. For example, dealer "D12", workstation
            ' "7" and an 18-digit tick count give a 22-character ID.
            If Not bGetServiceOnly AndAlso Not RetreivePreviousCheck Then
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString
            End If

            ' Full checks keep at most the first 25 characters. For example, an 8-character dealer
            ' code plus a 3-character workstation ID plus 18 tick digits makes 29 characters, so
            ' the last 4 tick digits are dropped. Service-only calls keep the ID as it is.
            If strVendorTransactionID.Length > 25 And Not bGetServiceOnly = True Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' The ID is kept as it was before any response replaces strVendorTransactionID.
            ' Re-queries of a referred result send it together with the network's ID as
            ' "original|current".
            strResultReferred = strVendorTransactionID
            Application.DoEvents()
            If eBusinessProcessRow.Length > 0 Then

                ' dsSupplierSite is a form-level cache. On first use it is created with an empty
                ' tblSupplierSite table whose columns are, in order, SiteID, ProductID,
                ' SupplierSiteCode and EBusinessProcessID. Merge copies that table into the data
                ' set.
                If dsSupplierSite Is Nothing Then

                    dsSupplierSite = New DataSet
                    Dim tblSupplierSite As New DataTable("tblSupplierSite")
                    tblSupplierSite.Columns.Add("SiteID", Type.GetType("System.Int32"))
                    tblSupplierSite.Columns.Add("ProductID", Type.GetType("System.Int32"))
                    tblSupplierSite.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                    tblSupplierSite.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                    dsSupplierSite.Merge(tblSupplierSite)
                End If

                If dsSupplierSite IsNot Nothing Then
                    ' A cached row for this process supplies the branch code without a web call.
                    ' Only a cache miss calls GetSupplierSiteCode.
                    Dim drs As DataRow() = dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")

                    If drs.Length > 0 Then
                        ContractInfo.BranchCode = IIf(IsDBNull(drs(0)("SupplierSiteCode")), "", drs(0)("SupplierSiteCode"))
                    Else
                        '0  == @Mode GetOne


                        Dim dsSupplierSiteCode As DataSet = oWS.GetSupplierSiteCode(0, eBusinessProcessRow(0)("SupplierID"), cSession.LogedInSiteID, cSession.DealerCode)
                        Application.DoEvents()
                        If dsSupplierSiteCode IsNot Nothing AndAlso dsSupplierSiteCode.Tables.Contains("tblSupplierSite") Then
                            If dsSupplierSiteCode.Tables("tblSupplierSite").Rows.Count > 0 Then

                                ' The values follow the cache table's column order: site ID, a
                                ' null product ID, the site code (or an empty string when null),
                                ' and process 13.
                                dsSupplierSite.Tables("tblSupplierSite").Rows.Add(LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), 13)
                                ContractInfo.BranchCode = IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode"))
                            End If
                        End If
                    End If
                End If
            End If
            Application.DoEvents()
            ContractInfo.TransactionID = strVendorTransactionID  '23524 'Note: generate unique number/string for each new request and keep it unchanged for requests on the same connection.
            ' The dealer fields of the request come from netAuth: its UserName goes to Dealer and
            ' its Password goes to DealerPersonCode.
            ContractInfo.Dealer = netAuth.UserName
            ContractInfo.DealerPersonCode = netAuth.Password
            ' Only the four connection types handled here are mapped. Any other value leaves
            ' ContractInfo.ConnectionType as it was before.
            If tConnectionType = ConnectionTypes.NEW_ Then
                ContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.New
            ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
                ContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.Upgrade
            ElseIf tConnectionType = ConnectionTypes.PREPAY Then
                ContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.Prepay
            ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
                ContractInfo.ConnectionType = wsNetworkIntegration.ConnectionType.Migrate
            End If
            Application.DoEvents()
            ' Service-only mode sets both transaction IDs to the current ID and the handset
            ' option, then returns True. It does not build the applicant or addresses and makes no
            ' network call.
            If bGetServiceOnly Then
                ContractInfo.ExternalTransactionID = strVendorTransactionID
                ContractInfo.TransactionID = strVendorTransactionID
                Dim drProduct As DataRow()
                Dim prItem As Product
                ' cmbTariffSearch.Tag must hold a Product. Any other object makes CType throw, and
                ' the outer Catch handles it.
                prItem = CType(cmbTariffSearch.Tag, Product)
                drProduct = dsCache.Tables("tblProduct").Select("ProductID=" & prItem.pProductID)
                If drProduct.Length > 0 Then
                    ' Only a HandsetOption of 1 means SIM only. Any other value, including the -1
                    ' used for a null, means with handset.
                    Dim iHandsetOption As Integer = IIf(IsDBNull(drProduct(0)("HandsetOption")), -1, drProduct(0)("HandsetOption"))
                    If iHandsetOption = 1 Then
                        ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.SIMONLY
                    Else
                        ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.WITHHANDSET
                    End If
                End If
                Return True
            End If

            Dim customer As New wsNetworkIntegration.Customer
            customer.Title = GetTitle(UcCustomerPanel2.Title.Trim())
            customer.TitleName = UcCustomerPanel2.Title.Trim().ToUpper
            customer.FirstName = UcCustomerPanel2.mstrFirstName
            customer.LastName = UcCustomerPanel2.mstrSurName
            customer.Phone = mstrPhoneNumber
            Application.DoEvents()
            ' Gender is set only for the exact words Female or Male, ignoring case. Anything else
            ' leaves the proxy's default value.
            If UcCustomerPanel2.mstrGender = "Female" Then
                customer.Gender = wsNetworkIntegration.Gender.Female
            ElseIf UcCustomerPanel2.mstrGender = "Male" Then
                customer.Gender = wsNetworkIntegration.Gender.Male
            End If
            ' The middle name comes from the first contact flagged bPrimaryContact = 1 in the
            ' form's own mdsCustomer data set, not in the panel's.
            If mdsCustomer IsNot Nothing AndAlso mdsCustomer.Tables.Contains("Contact") AndAlso mdsCustomer.Tables("Contact").Rows.Count > 0 Then
                Dim drCon() As DataRow = mdsCustomer.Tables("Contact").Select("bPrimaryContact = 1")
                If drCon.Length > 0 Then
                    customer.MiddleName = drCon(0)("MiddleName")
                End If
            End If
            Application.DoEvents()
            customer.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
            ' An existing network customer is sent with a single Connection that carries only the
            ' existing phone number.
            If UcCustomerPanel2.IsExistingCustomer = True Then
                Dim connections As New List(Of wsNetworkIntegration.Connection)
                Dim connection As New wsNetworkIntegration.Connection
                connection.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
                connections.Add(connection)
                customer.Connections = connections.ToArray()
            End If

            Application.DoEvents()
            ' These fields are read by table name from row 0 of tblCustomer. Null numbers become 0
            ' and null text becomes an empty string.
            customer.TradingAsType = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
            customer.Company = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
            customer.CompanyVATNo = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
            customer.EmployeeCountID = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))

            ' The employment status is parsed into EmploymentStatusType further down, in the same
            ' way as the customer type. A number with no named member still parses.
            Dim objEmploymentStatusID As Object = IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID), 0, UcCustomerPanel2.mintEmploymentStatusID)

            ' The applicant's bank account puts the sort code in BranchIdentifier. The
            ' direct-debit account built further down puts the same value in SortCode.
            Dim bankAccount As New wsNetworkIntegration.BankAccount
            bankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
            bankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
            bankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim
            ' AccountSince is the current time minus the months with the bank. For example, 26
            ' months gives a date two years and two months back. A value of zero or less leaves
            ' AccountSince unset.
            If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                Dim dtm As DateTime = DateTime.Now.AddMonths(UcCustomerPanel2.mintTotalMonthsTimeWithBank * -1)
                bankAccount.AccountSince = dtm
            End If
            customer.BankAccount = bankAccount
            customer.Status = [Enum].Parse(GetType(wsNetworkIntegration.EmploymentStatusType), CStr(objEmploymentStatusID))
            If UcCustomerPanel2.mintTotalMonthsTimeWithEmployer > 0 Then
                Dim dtm As Date = DateAdd(DateInterval.Month, -1 * UcCustomerPanel2.mintTotalMonthsTimeWithEmployer, DateTime.Now)
                customer.CurrentEmploymentDateSince = dtm
            End If
            ' CDate converts the panel's date-of-birth text using the current culture, and text
            ' that cannot be converted throws to the outer Catch. DOBSpecified must be True, or
            ' the serialized request leaves the date out.
            customer.DOB = CDate(UcCustomerPanel2.mstrDateofBirth)
            customer.DOBSpecified = True

            Dim customerProofs As New List(Of wsNetworkIntegration.CustomerProof)
            ' The grid's DataSource must enumerate DataRowView items, as a DataView does. Rows
            ' whose Select cell is not ticked are skipped, so only ticked proofs are sent.
            If dgvProof.DataSource IsNot Nothing Then
                For Each drvProof As DataRowView In dgvProof.DataSource
                    If drvProof("Select") = False Then
                        Continue For
                    End If

                    Dim customerProof As New wsNetworkIntegration.CustomerProof
                    ' IIf with Nothing gives the property's default value when the column is null,
                    ' for example 0 for a numeric property.
                    customerProof.ProofID = IIf(IsDBNull(drvProof("ProofID")), Nothing, drvProof("ProofID"))
                    customerProof.ProofType = IIf(IsDBNull(drvProof("ProofTypeID")), Nothing, drvProof("ProofTypeID"))
                    customerProof.ProofCategory = IIf(IsDBNull(drvProof("ProofCategoryID")), Nothing, drvProof("ProofCategoryID"))
                    customerProof.ProofDescription = IIf(IsDBNull(drvProof("Description")), Nothing, drvProof("Description"))
                    Application.DoEvents()
                    ' One web call is made per ticked proof to load its field values. A proof with
                    ' no values gets no ProofDetails array.
                    Dim dsProofValue As DataSet = oWS.ListProofFieldValueForProof(CInt(drvProof("ProofID")), cSession.DealerCode)
                    If dsProofValue IsNot Nothing Then
                        If dsProofValue.Tables("tblProofFieldValue").Rows.Count > 0 Then
                            Dim customerProofDetails As New List(Of wsNetworkIntegration.CustomerProofDetail)
                            For Each drProofValue As DataRow In dsProofValue.Tables("tblProofFieldValue").Rows
                                Dim customerProofDetail As New wsNetworkIntegration.CustomerProofDetail
                                customerProofDetail.ProofData = IIf(IsDBNull(drProofValue("ProofFieldValue")), "", drProofValue("ProofFieldValue"))
                                ' dtProofFieldValueClone is filtered by this value's ProofID and
                                ' ProofFieldID. When a clone row is found, its value always
                                ' replaces the stored one, or an empty string is used when the
                                ' clone value is null. The listed field IDs only change how a
                                ' non-null value is converted, which is through CStr.
                                If Not dtProofFieldValueClone Is Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                    Dim drProofCloneValue() As DataRow = dtProofFieldValueClone.Select("ProofID = " & drProofValue("ProofID") & "AND ProofFieldID = " & drProofValue("ProofFieldID"))
                                    If drProofCloneValue.Length > 0 Then
                                        If drProofCloneValue(0)("ProofFieldID") = 5 OrElse drProofCloneValue(0)("ProofFieldID") = 34 OrElse drProofCloneValue(0)("ProofFieldID") = 204 OrElse drProofCloneValue(0)("ProofFieldID") = 210 OrElse drProofCloneValue(0)("ProofFieldID") = 216 OrElse drProofCloneValue(0)("ProofFieldID") = 209 OrElse drProofCloneValue(0)("ProofFieldID") = 215 Then
                                            If Not IsDBNull(drProofCloneValue(0)("ProofFieldValue")) Then
                                                customerProofDetail.ProofData = CStr(drProofCloneValue(0)("ProofFieldValue"))
                                            Else
                                                customerProofDetail.ProofData = IIf(IsDBNull(drProofCloneValue(0)("ProofFieldValue")), "", drProofCloneValue(0)("ProofFieldValue"))
                                            End If
                                        Else
                                            customerProofDetail.ProofData = IIf(IsDBNull(drProofCloneValue(0)("ProofFieldValue")), "", drProofCloneValue(0)("ProofFieldValue"))
                                        End If
                                    End If
                                End If

                                ' The detail type sent to the network is the ProofFieldID itself.
                                ' A null ID becomes an empty string.
                                customerProofDetail.ProofDetailTypeID = IIf(IsDBNull(drProofValue("ProofFieldID")), "", drProofValue("ProofFieldID"))
                                customerProofDetails.Add(customerProofDetail)
                            Next
                            customerProof.ProofDetails = customerProofDetails.ToArray()
                        End If
                    End If
                    ' LastUpdatedDate falls back to CreatedDate when the proof has never been
                    ' updated.
                    If Not IsDBNull(drvProof("UpdatedDate")) Then
                        customerProof.LastUpdatedDate = CDate(drvProof("UpdatedDate"))
                    Else
                        customerProof.LastUpdatedDate = CDate(drvProof("CreatedDate"))
                    End If
                    customerProofs.Add(customerProof)
                    Application.DoEvents()

                Next
            End If
            customer.Proofs = customerProofs.ToArray()
            ' Only Yes or No sets the credit-card flag. Any other answer leaves the proxy's
            ' default value.
            If UcCustomerPanel2.OwnsCreditCard = "Yes" Then
                customer.IsCreditCardHolder = True
            ElseIf UcCustomerPanel2.OwnsCreditCard = "No" Then
                customer.IsCreditCardHolder = False
            End If

            ContractInfo.Applicant = customer

            Dim drCurrentAddress As DataRow
            Dim drPreviousAddress As DataRow
            Dim drPreviousPreviousAddress As DataRow
            Application.DoEvents()
            ' Rows 0, 1 and 2 of the panel's address table stand for the current, previous and
            ' previous-previous addresses. When a row is missing but its city text is filled in, a
            ' detached NewRow is used instead. The row only marks that the address exists: the
            ' values sent come from the panel's properties.
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 0 Then
                drCurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(0)
            ElseIf UcCustomerPanel2.mCurrentCity <> "" Then
                drCurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If

            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 1 Then
                drPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(1)
            ElseIf UcCustomerPanel2.mPreviousCity <> "" Then
                drPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If

            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 2 Then
                drPreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(2)
            ElseIf UcCustomerPanel2.mPreviousPreviousCity <> "" Then
                drPreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If
            Application.DoEvents()
            ' This test uses the form's own mCurrentCity together with the row found above, not
            ' the panel's city property.
            If mCurrentCity <> "" Or drCurrentAddress IsNot Nothing Then
                Dim currentAddress As New wsNetworkIntegration.Address
                currentAddress.HouseName = UcCustomerPanel2.mCurrentHouseName
                currentAddress.AddressLine1 = UcCustomerPanel2.mCurrentAddressLine1
                currentAddress.AddressLine2 = UcCustomerPanel2.mCurrentAddressLine2
                currentAddress.AddressLine3 = UcCustomerPanel2.mCurrentAddressLine3
                currentAddress.AddressLine4 = UcCustomerPanel2.mCurrentAddressLine4
                currentAddress.PostCode = UcCustomerPanel2.mCurrentPostCode
                currentAddress.City = UcCustomerPanel2.mCurrentCity
                currentAddress.Country = UcCustomerPanel2.mCurrentCountryID
                Dim objResidentialStatus As Object
                objResidentialStatus = UcCustomerPanel2.ResidentialStatus
                ' ResidentialStatus is converted to its string form and parsed by name or number
                ' into ResidentialStatusType. StatusSpecified makes the serializer include the
                ' value.
                currentAddress.Status = [Enum].Parse(GetType(wsNetworkIntegration.ResidentialStatusType), CStr(objResidentialStatus))
                currentAddress.StatusSpecified = True

                ' The current address's start date is that many months before now. When no months
                ' are known, DateSince is filled with the current time but DateSinceSpecified is
                ' False, so the date is left out of the request.
                If UcCustomerPanel2.mCurrentFrom > 0 Then
                    Dim dtm As Date = DateAdd(DateInterval.Month, -1 * UcCustomerPanel2.mCurrentFrom, System.DateTime.Now)
                    currentAddress.DateSince = dtm
                    currentAddress.DateSinceSpecified = True
                Else
                    currentAddress.DateSince = System.DateTime.Now
                    currentAddress.DateSinceSpecified = False
                End If

                ' The key chosen from a multiple-address list is attached only while the state
                ' marks the current address. The state is reset to NoState right after, so a
                ' chosen key is applied at most once.
                If EnumMultipleAddressState = MultipleAddressState.Current Then
                    currentAddress.AddressKey = strAddressKey
                End If
                EnumMultipleAddressState = MultipleAddressState.NoState

                ContractInfo.CurrentAddress = currentAddress
            End If
            Application.DoEvents()
            ' Only one previous address is sent. It is wrapped in a one-element array, and the
            ' month handling follows the same rule as for the current address.
            If UcCustomerPanel2.mPreviousCity <> "" Or drPreviousAddress IsNot Nothing Then
                Dim previousAddress As New wsNetworkIntegration.Address
                previousAddress.HouseName = UcCustomerPanel2.mPreviousHouseName
                previousAddress.AddressLine1 = UcCustomerPanel2.mPreviousAddressLine1
                previousAddress.AddressLine2 = UcCustomerPanel2.mPreviousAddressLine2
                previousAddress.AddressLine3 = UcCustomerPanel2.mPreviousAddressLine3
                previousAddress.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
                previousAddress.PostCode = UcCustomerPanel2.mPreviousPostCode
                previousAddress.City = UcCustomerPanel2.mPreviousCity
                previousAddress.Country = UcCustomerPanel2.mPreviousCountryID
                If UcCustomerPanel2.mPreviousFrom > 0 Then
                    Dim dtm As Date = DateAdd(DateInterval.Month, -1 * UcCustomerPanel2.mPreviousFrom, System.DateTime.Now)
                    previousAddress.DateSince = dtm
                    previousAddress.DateSinceSpecified = True

                Else
                    previousAddress.DateSince = System.DateTime.Now
                    previousAddress.DateSinceSpecified = False
                End If

                If EnumMultipleAddressState = MultipleAddressState.Previous Then
                    previousAddress.AddressKey = strAddressKey
                End If

                EnumMultipleAddressState = MultipleAddressState.NoState

                ContractInfo.PreviousAddresses = New wsNetworkIntegration.Address() {previousAddress}
            End If

            Application.DoEvents()
            Dim paymentInfo As New wsNetworkIntegration.Payment
            ' Only index 1 selects payment card. Any other index, including -1 with nothing
            ' selected, sends direct debit with the panel's bank details.
            If cmbPaymentBy.SelectedIndex = 1 Then
                paymentInfo.PaymentMethod = wsNetworkIntegration.PaymentMethod.PAYMENTCARD
            Else
                paymentInfo.PaymentMethod = wsNetworkIntegration.PaymentMethod.DIRECTDEBIT
                Dim bankAccounts As New wsNetworkIntegration.BankAccount
                bankAccounts.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
                bankAccounts.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
                bankAccounts.SortCode = UcCustomerPanel2.BankSortCode.Trim
                If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                    Dim dtm As DateTime = DateAdd(DateInterval.Month, -1 * UcCustomerPanel2.mintTotalMonthsTimeWithBank, DateTime.Now)
                    bankAccounts.AccountSince = dtm
                End If
                paymentInfo.BankAccount = bankAccounts
            End If
            ContractInfo.paymentInformation = paymentInfo

            ' The multiple-address group is hidden before each request. It is shown again only
            ' when the network reports Multiple or MultiplePrevious.
            gbMultipleAddress.Visible = False

            Application.DoEvents()
            Dim drHandSetOption As DataRow()
            drHandSetOption = dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)

            If drHandSetOption.Length > 0 Then
                Dim iHandsetOption As Integer = IIf(IsDBNull(drHandSetOption(0)("HandsetOption")), -1, drHandSetOption(0)("HandsetOption"))
                If iHandsetOption = 1 Then
                    ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.SIMONLY
                Else
                    ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.WITHHANDSET
                End If
            End If

            ContractInfo.ConnectionPhoneNo = txtPhoneNo.Text

            Application.DoEvents()
            Dim qsBusinessObjectOut As New wsNetworkIntegration.BusinessObjectOutOfContractInfo
            '... the credit chek for T-Mobile
            Dim dsNetworkIntegCreditCheck As DataSet

            ' With no stored transaction, the customer's credit-check history decides what happens
            ' next. With a stored one, the code goes straight to QueryStatus.
            If RetreivePreviousCheck = False Then
' Both multiple-address branches jump back here after writing the chosen address into
' ContractInfo. The retry re-reads the history and sends ContractInfo again without rebuilding it
' from the panel.
AnotherTryTMCC:
                Application.DoEvents()
                ' Any row for this customer and network means an earlier check exists. Only row 0
                ' is used, both for the prompt and for rebuilding the result.
                dsNetworkIntegCreditCheck = oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                Application.DoEvents()
                If dsNetworkIntegCreditCheck.Tables(0).Rows.Count > 0 Then


                    ' The wait flag is cleared and the abort flag raised so that any running
                    ' progress window closes before a dialog appears.
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    ' When the migrate-phone-number panel is visible, a new check is sent without
                    ' asking about the earlier one. ShowProgressWindow runs on its own thread
                    ' while the synchronous VetConsumer call blocks this one.
                    If pnlMigratePhoneNumber.Visible = True Then
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        Dim ShowProgressThread As New Threading.Thread(AddressOf ShowProgressWindow)
                        ShowProgressThread.Start()
                        qsBusinessObjectOut = service.VetConsumer(5, ContractInfo, serAuth, netAuth)
                        IsResultExist = True
                    Else
                        Dim iPreviousCreditcheckConnectionRequested As Integer = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                        Dim dgResult As DialogResult
                        ' Yes rebuilds the earlier result from the stored row with no network
                        ' call. No sends a new check. Cancel returns False.
                        dgResult = MessageBox.Show("The customer has already been credit checked for " & iPreviousCreditcheckConnectionRequested & " connection/s. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                        If dgResult = Windows.Forms.DialogResult.No Then
                            gbAbortPregressThread = False
                            gsProgressMessage = "Performing credit check..."
                            gbShowTPointLog = False
                            Dim ShowProgressThread As New Threading.Thread(AddressOf ShowProgressWindow)
                            ShowProgressThread.Start()
                            qsBusinessObjectOut = service.VetConsumer(5, ContractInfo, serAuth, netAuth)
                            IsResultExist = True
                        ElseIf dgResult = Windows.Forms.DialogResult.Yes Then
                            ' The stored row is turned into a one-entry result shaped like a live
                            ' response. The connections box is also set to the stored count, so
                            ' the checks further down compare against it.
                            Dim lstContractInfo As New List(Of wsNetworkIntegration.ContractInfo)
                            Dim ciCreditCheck As New wsNetworkIntegration.ContractInfo

                            txtNumberOfConnectionsRequired.Text = iPreviousCreditcheckConnectionRequested
                            ciCreditCheck.ConnectionsRequested = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                            ciCreditCheck.ExternalTransactionID = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            ciCreditCheck.TransactionID = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            ' The stored Status number is cast straight to
                            ' NetworkConnectionStatus. MaxMRCThreshold uses 0 when the column is
                            ' null.
                            ciCreditCheck.ConnectionStatus = CType(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("Status"), wsNetworkIntegration.NetworkConnectionStatus)
                            ciCreditCheck.MaxMRCThreshold = Decimal.Parse(IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("MaxMRCThreshold")), 0, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("MaxMRCThreshold")))
                            ciCreditCheck.ApplyMRCThreshold = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ApplyMRCThreshold")), "", dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ApplyMRCThreshold"))
                            ciCreditCheck.CurrentStackId = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("CurrentStackId")), "", dsNetworkIntegCreditCheck.Tables(0).Rows(0)("CurrentStackId"))
                            ciCreditCheck.UpgradeEligibilityStatus = IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("UpgradeEligibilityStatus")), "", dsNetworkIntegCreditCheck.Tables(0).Rows(0)("UpgradeEligibilityStatus"))

                            Dim ConnectionCreditCheck As New wsNetworkIntegration.CreditCheck
                            ConnectionCreditCheck.CreditClass = dsNetworkIntegCreditCheck.Tables(0).Rows(0)("CreditClass").ToString()
                            ConnectionCreditCheck.DepositAmount = CDec(IIf(IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("DepositAmount")), 0, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("DepositAmount")))

                            ciCreditCheck.CreditCheck = ConnectionCreditCheck
                            lstContractInfo.Add(ciCreditCheck)

                            qsBusinessObjectOut.BusinessObjectList = lstContractInfo.ToArray()
                            ' Every proof tick is cleared first, so afterwards only the proofs
                            ' recorded with the stored check are ticked.
                            For Each row As DataGridViewRow In dgvProof.Rows
                                row.Cells("Select").Value = False
                            Next

                            ' The ProofID column holds comma-separated "ProofID|ProofTypeID"
                            ' pairs. For example, "12|3,15|1," ticks proofs 12 and 15 with types 3
                            ' and 1. The empty entry after a trailing comma is skipped, and an
                            ' entry without exactly one "|" is ignored.
                            If Not IsDBNull(dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ProofID")) AndAlso dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ProofID") <> "" Then
                                chkProofShowPrevious.Checked = True
                                Dim csvIDs As String = dsNetworkIntegCreditCheck.Tables(0).Rows(0)("ProofID").ToString
                                Dim splitIDs As String() = csvIDs.Split(",")
                                Dim lstPreviousProofs As List(Of wsNetworkIntegration.CustomerProof)
                                If splitIDs.Length > 0 Then
                                    For Each SSN As String In splitIDs
                                        If SSN = "" Then
                                            Continue For
                                        End If
                                        Dim strAllIDs As String() = SSN.Split("|")
                                        If strAllIDs.Length = 2 Then
                                            Dim dr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & strAllIDs(0))
                                            If dr.Length > 0 Then
                                                dr(0)("Select") = True
                                                dr(0)("ProofTypeID") = strAllIDs(1)
                                                ' The list and an empty Applicant are created on the
                                                ' first matching proof. When nothing matches,
                                                ' Applicant stays Nothing and no proofs are
                                                ' attached.
                                                If lstPreviousProofs Is Nothing Then lstPreviousProofs = New List(Of wsNetworkIntegration.CustomerProof)

                                                If ciCreditCheck.Applicant Is Nothing Then
                                                    Dim custmr As New wsNetworkIntegration.Customer
                                                    ciCreditCheck.Applicant = custmr
                                                End If

                                                Dim customerProof As New wsNetworkIntegration.CustomerProof
                                                customerProof.ProofID = strAllIDs(0)
                                                customerProof.ProofType = strAllIDs(1)
                                                lstPreviousProofs.Add(customerProof)
                                            End If
                                        End If
                                    Next
                                    If Not ciCreditCheck.Applicant Is Nothing Then
                                        ciCreditCheck.Applicant.Proofs = lstPreviousProofs.ToArray
                                    End If
                                End If
                            End If
                            ' The stored status is mapped to the error codes that steer the
                            ' handling below: Complete gives 1, OutOfContract gives 7 and Pending
                            ' gives 6. Any other status leaves ErrorCode at its default.
                            qsBusinessObjectOut.IsError = False
                            If ciCreditCheck.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Complete Then
                                qsBusinessObjectOut.ErrorCode = 1
                            ElseIf ciCreditCheck.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.OutOfContract Then
                                qsBusinessObjectOut.ErrorCode = 7
                            ElseIf ciCreditCheck.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Pending Then
                                qsBusinessObjectOut.ErrorCode = 6
                            End If
                        Else
                            Return False
                        End If
                    End If
                Else
                    ' With no history, a new check is sent directly.
                    qsBusinessObjectOut = service.VetConsumer(5, ContractInfo, serAuth, netAuth)
                    IsResultExist = True
                End If
                Application.DoEvents()
            Else
                Application.DoEvents()
                ' A stored transaction is queried by its ID. IsResultExist stays False, so a
                ' referred answer is queried again at once instead of prompting the user.
                qsBusinessObjectOut = service.QueryStatus(5, strVendorTransactionID, serAuth, netAuth)
                Application.DoEvents()
            End If

            ' Only responses that are not errors are processed. From here on, the first entry of
            ' BusinessObjectList is taken as the result.
            If qsBusinessObjectOut IsNot Nothing Then
                If qsBusinessObjectOut.IsError = False Then
                    Application.DoEvents()
                    ' The network's ExternalTransactionID replaces both the entry's TransactionID
                    ' and the form's strVendorTransactionID. The transaction is saved with that ID
                    ' before any status handling.
                    qsBusinessObjectOut.BusinessObjectList(0).TransactionID = qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID
                    strVendorTransactionID = qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID
                    SaveNetworkIntegTransaction(qsBusinessObjectOut, strVendorTransactionID)
                    ' This keeps the first entry's ExternalTransactionID so it can fill a missing
                    ' ExternalTransactionID in re-queried responses below.
                    Dim iConnectionsRequested As String = ""
                    If qsBusinessObjectOut.BusinessObjectList.Length > 0 Then
                        iConnectionsRequested = qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID
                    End If

                    ' Error codes 6 and 7 take the referred path. An empty connections box counts
                    ' as 0, and text that is not a number throws to the outer Catch.
                    If qsBusinessObjectOut.ErrorCode = 6 OrElse qsBusinessObjectOut.ErrorCode = 7 Then
                        Dim iNORReq As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim = "", 0, txtNumberOfConnectionsRequired.Text))
                        ' A missing ExternalTransactionID or a zero ConnectionsRequested is filled
                        ' from the values kept above before saving, so the saved record keeps
                        ' both.
                        If Not qsBusinessObjectOut Is Nothing AndAlso qsBusinessObjectOut.BusinessObjectList.Length > 0 Then
                            If qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID = iConnectionsRequested
                            End If
                            If qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = iNORReq
                            End If
                        End If
                        SaveNetworkIntegTransaction(qsBusinessObjectOut, strVendorTransactionID)
                        If IsResultExist = True Then
                            gbAbortPregressThread = True
                            Dim dgResult As DialogResult
                            ' Yes saves the credit-check record and cancels the sale through
                            ' btnCancel_Click, then returns False. Cancel jumps to ViewResult to
                            ' show the current result. No waits and then queries the status again.
                            dgResult = MessageBox.Show("Credit check is referred and the system will automatically check for a decision in 10 minutes. If you do not want to wait, close the sale and re-try in 10 minutes. Do you want to close the sale?", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If dgResult = Windows.Forms.DialogResult.Yes Then
                                Dim iId As Integer = -1

                                ' The record is saved against the history row's
                                ' NetworkIntegCreditCheckID when there is one, or against -1
                                ' otherwise. On the stored-transaction path the history set is
                                ' Nothing, so nothing is saved here.
                                If Not dsNetworkIntegCreditCheck Is Nothing Then
                                    If dsNetworkIntegCreditCheck.Tables(0).Rows.Count > 0 Then
                                        iId = SaveNetworkIntegCreditCheck(qsBusinessObjectOut, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                                    Else
                                        iId = SaveNetworkIntegCreditCheck(qsBusinessObjectOut, -1)
                                    End If
                                End If
                                btnCancel_Click(Nothing, Nothing)
                                Return False
                            ElseIf dgResult = Windows.Forms.DialogResult.Cancel Then
                                GoTo ViewResult
                            ElseIf dgResult = Windows.Forms.DialogResult.No Then
                                gbAbortPregressThread = False
                                gsProgressMessage = "Performing credit check..."
                                gbShowTPointLog = False
                                Dim ShowProgressThread As New Threading.Thread(AddressOf ShowProgressWindow)
                                ShowProgressThread.Start()
                                ' The progress window thread starts first. Sleep then blocks the
                                ' calling thread for 1000 × 60 × 10 = 600,000 ms before the status
                                ' is queried.
                                System.Threading.Thread.Sleep(1000 * 60 * 10)
                                qsBusinessObjectOut = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                Application.DoEvents()
                                ' The query key joins the ID from before the request and the
                                ' network's ID with "|". For example, "ABC123|XYZ789".
                                qsBusinessObjectOut = service.QueryStatus(5, strResultReferred & "|" & strVendorTransactionID, serAuth, netAuth)
                                Application.DoEvents()
                                If qsBusinessObjectOut IsNot Nothing Then
                                    If qsBusinessObjectOut.IsError = False Then
                                        ' A response that is neither referred nor complete shows
                                        ' its status text. An error response with a status clears
                                        ' the transaction ID, shows the status and returns False.
                                        If Not qsBusinessObjectOut.ErrorCode = 6 AndAlso Not qsBusinessObjectOut.ErrorCode = 7 Then
                                            If Not qsBusinessObjectOut.Status Is Nothing And qsBusinessObjectOut.ErrorCode <> 1 Then
                                                gbAbortPregressThread = True
                                                MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            End If
                                        End If
                                        If qsBusinessObjectOut.ErrorCode = 6 OrElse qsBusinessObjectOut.ErrorCode = 7 Then
                                            If Not qsBusinessObjectOut Is Nothing AndAlso qsBusinessObjectOut.BusinessObjectList.Length > 0 Then
                                                If qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                    qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID = iConnectionsRequested
                                                End If
                                                If qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                    qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = iNORReq
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Not qsBusinessObjectOut.Status Is Nothing AndAlso qsBusinessObjectOut.IsError = True Then
                                            strVendorTransactionID = ""
                                            gbAbortPregressThread = True
                                            MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' This is the same re-query without the wait. It is used when the
                            ' result came from a stored transaction or from the history rather
                            ' than from a fresh request.
                            qsBusinessObjectOut = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
                            Application.DoEvents()
                            qsBusinessObjectOut = service.QueryStatus(5, strResultReferred & "|" & strVendorTransactionID, serAuth, netAuth)

                            Application.DoEvents()
                            If Not qsBusinessObjectOut Is Nothing Then
                                If qsBusinessObjectOut.IsError = False Then
                                    If Not qsBusinessObjectOut.ErrorCode = 6 AndAlso Not qsBusinessObjectOut.ErrorCode = 7 Then
                                        If Not qsBusinessObjectOut.Status Is Nothing And qsBusinessObjectOut.ErrorCode <> 1 Then
                                            gbAbortPregressThread = True
                                            MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                        End If
                                    End If

                                    If qsBusinessObjectOut.ErrorCode = 6 OrElse qsBusinessObjectOut.ErrorCode = 7 Then
                                        If Not qsBusinessObjectOut Is Nothing AndAlso qsBusinessObjectOut.BusinessObjectList.Length > 0 Then
                                            If qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID = iConnectionsRequested
                                            End If
                                            If qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested = iNORReq
                                            End If
                                        End If
                                    End If

                                Else
                                    If Not qsBusinessObjectOut.Status Is Nothing AndAlso qsBusinessObjectOut.IsError = True Then
                                        strVendorTransactionID = ""
                                        gbAbortPregressThread = True
                                        MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        Application.DoEvents()
                        ' Whatever the re-query returned is saved. A response with entries jumps
                        ' to the status handling; otherwise control passes to the labels that show
                        ' the result.
                        SaveNetworkIntegTransaction(qsBusinessObjectOut, strVendorTransactionID)
                        Application.DoEvents()
                        If Not qsBusinessObjectOut Is Nothing Then
                            If qsBusinessObjectOut.BusinessObjectList.Length > 0 Then

                                GoTo ShowDropDown
                            End If
                        End If
                        GoTo NoResultFound
                    End If
' The status text is shown for any error code other than 1, unless the text is blank or the code
' is 3. `And` evaluates both operands.
ShowDropDown:
                    If Not qsBusinessObjectOut.Status Is Nothing And qsBusinessObjectOut.ErrorCode <> 1 Then
                        gbAbortPregressThread = True
                        If Not qsBusinessObjectOut.Status.ToString().Trim() = "" AndAlso qsBusinessObjectOut.ErrorCode <> 3 Then
                            MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        End If
                    End If

                    ' The network's candidate addresses come from the first contact of the
                    ' applicant. The user picks one in a dialog, and the combo is bound to all
                    ' candidates with the chosen one selected. bCmbMultipleAddressEvent is lowered
                    ' while the combo is rebound and raised again afterwards.
                    If qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Multiple Then
                        MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim oMultipleAddress As New frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        For Each Add As wsNetworkIntegration.Address In qsBusinessObjectOut.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(Add)
                        Next
                        oMultipleAddress.ListAddress = lstMultipleAdd
                        oMultipleAddress.StartPosition = FormStartPosition.CenterParent
                        oMultipleAddress.ShowDialog()
                        Dim CurrentAdd As wsNetworkIntegration.Address = oMultipleAddress.Address
                        oMultipleAddress.Dispose()

                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        Dim dtAddress As Data.DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim dr() As DataRow = dtAddress.Select("AddressKey = '" & CurrentAdd.AddressKey & "'")
                        If dr.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = dr(0)("AddID")
                        End If
                        EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True

                        ' ContractInfo.CurrentAddress must already exist here. It is created above
                        ' only when a current address was present.
                        ContractInfo.CurrentAddress.AddressKey = CurrentAdd.AddressKey

                        ' The chosen address is copied into the panel, after switching it to the
                        ' current address, and into ContractInfo. The customer record is then
                        ' updated from the panel before the retry.
                        For Each lstAdd As wsNetworkIntegration.Address In lstMultipleAdd
                            If lstAdd.AddressKey = CurrentAdd.AddressKey Then
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = lstAdd.PostCode
                                UcCustomerPanel2.AddressLine1 = lstAdd.AddressLine1
                                UcCustomerPanel2.HouseName = lstAdd.HouseName
                                UcCustomerPanel2.AddressLine2 = lstAdd.AddressLine2
                                UcCustomerPanel2.AddressLine3 = lstAdd.AddressLine3
                                UcCustomerPanel2.AddressLine4 = lstAdd.AddressLine4
                                UcCustomerPanel2.City = lstAdd.City
                                UcCustomerPanel2.State = lstAdd.State
                                ContractInfo.CurrentAddress.PostCode = lstAdd.PostCode
                                ContractInfo.CurrentAddress.AddressLine1 = lstAdd.AddressLine1
                                ContractInfo.CurrentAddress.HouseName = lstAdd.HouseName
                                ContractInfo.CurrentAddress.AddressLine2 = lstAdd.AddressLine2
                                ContractInfo.CurrentAddress.AddressLine3 = lstAdd.AddressLine3
                                ContractInfo.CurrentAddress.AddressLine4 = lstAdd.AddressLine4
                                ContractInfo.CurrentAddress.City = lstAdd.City
                                ContractInfo.CurrentAddress.State = lstAdd.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next

                        UpdateCustomerUsingControl(True)
                        ' Control goes back to the history check, so the loop repeats until the
                        ' network stops reporting multiple matches or the user cancels a prompt.
                        GoTo AnotherTryTMCC
                    ElseIf qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.MultiplePrevious Then
                        MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim oMultipleAddress As New frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        For Each Add As wsNetworkIntegration.Address In qsBusinessObjectOut.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(Add)
                        Next
                        oMultipleAddress.ListAddress = lstMultipleAdd
                        oMultipleAddress.StartPosition = FormStartPosition.CenterParent
                        oMultipleAddress.ShowDialog()
                        Dim PreviousAdd As wsNetworkIntegration.Address = oMultipleAddress.Address
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dtAddress As Data.DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim dr() As DataRow = dtAddress.Select("AddressKey = '" & PreviousAdd.AddressKey & "'")
                        If dr.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = dr(0)("AddID")
                        End If
                        EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True
                        Application.DoEvents()
                        If Not oMultipleAddress Is Nothing Then
                            oMultipleAddress.Dispose()
                        End If
                        If ContractInfo.PreviousAddresses Is Nothing Then
                            Dim address As New wsNetworkIntegration.Address
                            address.AddressKey = PreviousAdd.AddressKey
                            ContractInfo.PreviousAddresses = New wsNetworkIntegration.Address() {address}
                        Else
                            ContractInfo.PreviousAddresses(0).AddressKey = PreviousAdd.AddressKey
                        End If
                        Application.DoEvents()
                        For Each lstAdd As wsNetworkIntegration.Address In lstMultipleAdd
                            If lstAdd.AddressKey = PreviousAdd.AddressKey Then
                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = lstAdd.PostCode
                                UcCustomerPanel2.AddressLine1 = lstAdd.AddressLine1
                                UcCustomerPanel2.HouseName = lstAdd.HouseName
                                UcCustomerPanel2.AddressLine2 = lstAdd.AddressLine2
                                UcCustomerPanel2.AddressLine3 = lstAdd.AddressLine3
                                UcCustomerPanel2.AddressLine4 = lstAdd.AddressLine4
                                UcCustomerPanel2.City = lstAdd.City
                                UcCustomerPanel2.State = lstAdd.State
                                ContractInfo.PreviousAddresses(0).PostCode = lstAdd.PostCode
                                ContractInfo.PreviousAddresses(0).AddressLine1 = lstAdd.AddressLine1
                                ContractInfo.PreviousAddresses(0).AddressLine2 = lstAdd.AddressLine2
                                ContractInfo.PreviousAddresses(0).AddressLine3 = lstAdd.AddressLine3
                                ContractInfo.PreviousAddresses(0).AddressLine4 = lstAdd.AddressLine4
                                ContractInfo.PreviousAddresses(0).City = lstAdd.City
                                ContractInfo.PreviousAddresses(0).State = lstAdd.State
                                ContractInfo.PreviousAddresses(0).HouseName = lstAdd.HouseName
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        UpdateCustomerUsingControl(True)
                        GoTo AnotherTryTMCC
                    ElseIf qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Complete Then

                        ' When the network approves fewer connections than were requested, the box
                        ' is lowered to the approved number. For example, a request for 4 with 2
                        ' approved sets the box to 2. The network's message, if any, is shown, and
                        ' the progress window is started again.
                        If txtNumberOfConnectionsRequired.Text <> "" Then
                            Dim iNOR As Integer = Convert.ToInt32(txtNumberOfConnectionsRequired.Text)
                            If qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested < iNOR Then
                                txtNumberOfConnectionsRequired.Text = qsBusinessObjectOut.BusinessObjectList(0).ConnectionsRequested.ToString
                                gbAbortPregressThread = True
                                If Not qsBusinessObjectOut.BusinessObjectList(0).Message Is Nothing AndAlso Not qsBusinessObjectOut.BusinessObjectList(0).Message.Message Is Nothing Then
                                    MessageBox.Show("T-Mobile : " & qsBusinessObjectOut.BusinessObjectList(0).Message.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                gbAbortPregressThread = False
                                gsProgressMessage = "Performing credit check..."
                                gbShowTPointLog = False
                                Dim ShowProgressThread As New Threading.Thread(AddressOf ShowProgressWindow)
                                ShowProgressThread.Start()
                            End If
                        End If

                        ' Proofs returned by the network are recorded in lstProofIDCreditCheck,
                        ' and their ProofTypeID is written back into the matching dsProofHolder
                        ' rows.
                        If Not qsBusinessObjectOut.BusinessObjectList(0).Applicant Is Nothing Then
                            If Not qsBusinessObjectOut.BusinessObjectList(0).Applicant.Proofs Is Nothing Then
                                If qsBusinessObjectOut.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                                    For Each prf As wsNetworkIntegration.CustomerProof In qsBusinessObjectOut.BusinessObjectList(0).Applicant.Proofs
                                        If lstProofIDCreditCheck Is Nothing Then lstProofIDCreditCheck = New List(Of Integer)
                                        lstProofIDCreditCheck.Add(prf.ProofID)

                                        Dim dr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & prf.ProofID)
                                        If dr.Length > 0 Then
                                            dr(0)("ProofTypeID") = prf.ProofType
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                    Dim iTransactionID As Integer = -1
                    ' Complete, Pending, Referred and OutOfContract results are saved as
                    ' credit-check records. The history row's ID is used when one exists, and -1
                    ' otherwise.
                    If qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Complete OrElse qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Pending OrElse qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Referred OrElse qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.OutOfContract Then
                        If Not dsNetworkIntegCreditCheck Is Nothing Then


                            If dsNetworkIntegCreditCheck.Tables(0).Rows.Count > 0 Then
                                iTransactionID = SaveNetworkIntegCreditCheck(qsBusinessObjectOut, dsNetworkIntegCreditCheck.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                            Else
                                iTransactionID = SaveNetworkIntegCreditCheck(qsBusinessObjectOut, -1)
                            End If

                        End If
                    End If
                    ' Only a Complete result keeps the network's transaction ID and credit class
                    ' and goes on to request the available price plans.
                    If qsBusinessObjectOut.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Complete Then
                        ContractInfo.ExternalTransactionID = qsBusinessObjectOut.BusinessObjectList(0).ExternalTransactionID  'Note: transaction id for the first request for new connection with contract start date old or new. This ID will not be changed for subsequent requests on the same connection.
                        strCreditClass = qsBusinessObjectOut.BusinessObjectList(0).CreditCheck.CreditClass
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        gbAbortPregressThread = False
                        gsProgressMessage = "Getting available price plans..."
                        gbShowTPointLog = False
                        Dim ShowProgressThread As New Threading.Thread(AddressOf ShowProgressWindow)
                        ShowProgressThread.Start()

                        Application.DoEvents()
                        Dim boPricePlan As wsNetworkIntegration.BusinessObjectOutOfPricePlan = service.GetAvailablePlans(5, ContractInfo, serAuth, netAuth)
                        Application.DoEvents()
                        ' A missing or failed price-plan response shows a message and returns
                        ' False. With no response at all, a fixed message is shown instead of the
                        ' status text.
                        If boPricePlan Is Nothing OrElse boPricePlan.IsError = True Then
                            If Not boPricePlan Is Nothing Then
                                qsBusinessObjectOut.IsError = True

                            End If
                            MsgBox(If(boPricePlan Is Nothing, "No price plans were returned by the network.", boPricePlan.Status.ToString()), MsgBoxStyle.Information, "salestar connect")
                            Return False
                        End If


                        If boPricePlan IsNot Nothing AndAlso boPricePlan.IsError = False Then
                            If boPricePlan.BusinessObjectList.Length > 0 Then
                                Dim bIsCloneTLCard As Boolean = False
                                Dim bIsCloneTLInstore As Boolean = False

                                Dim dtTariffArray As New Data.DataTable("tblTariff")
                                Dim dtTariffTemp As Data.DataTable

                                ' The combo's DataSource must be a DataView, because ToTable is
                                ' called on it late-bound. The two new columns are added to the
                                ' copy only when the bound source does not already have them.
                                dtTariffTemp = cmbTariffSearch.DataSource.ToTable()
                                ' DataView.ToTable returns a new table. The cost and deposit
                                ' values written below therefore change only this copy and never
                                ' the combo's previous source.
                                If Not dtTariffTemp.Columns.Contains("OnOffCost") Then dtTariffTemp.Columns.Add("OnOffCost", Type.GetType("System.Decimal"))
                                If Not dtTariffTemp.Columns.Contains("DepositAmount") Then dtTariffTemp.Columns.Add("DepositAmount", Type.GetType("System.Decimal"))

                                ' dtTariffPub is rebuilt on each complete check as an empty copy
                                ' of the schema, including the two added columns.
                                dtTariffPub = Nothing
                                dtTariffPub = dtTariffTemp.Clone
                                Dim drT As DataRow

                                ' The first row of the combo data is copied unconditionally, so it
                                ' heads the new list whether or not it matches a plan.
                                dtTariffPub.ImportRow(dtTariffTemp.Rows(0))


                                For Each drT In dtTariffTemp.Rows
                                    ' Rows with a non-blank IntegSupplierProductCode are matched
                                    ' to plans by that code. SingleOrDefault throws when two plans
                                    ' share a code, and the outer Catch handles it. Each matched
                                    ' row gets the plan's OnOffCost and DepositAmount, and the
                                    ' plan is appended to pubResultTariff, which is created only
                                    ' when it is Nothing.
                                    If IIf(IsDBNull(drT("IntegSupplierProductCode")), "", drT("IntegSupplierProductCode").ToString().Trim()) <> "" Then
                                        Dim bo As wsNetworkIntegration.PricePlan = boPricePlan.BusinessObjectList.Where(Function(b) (b.IntegSupplierProductCode.ToString = drT("IntegSupplierProductCode"))).SingleOrDefault
                                        If Not bo Is Nothing Then
                                            drT("OnOffCost") = bo.OnOffCost
                                            drT("DepositAmount") = bo.DepositAmount
                                            dtTariffPub.ImportRow(drT)
                                            If pubResultTariff Is Nothing Then
                                                pubResultTariff = New List(Of wsNetworkIntegration.PricePlan)
                                            End If
                                            pubResultTariff.Add(bo)
                                        End If
                                    End If
                                Next

                                ' The combo is rebound to the filtered view. Only the first row
                                ' and the tariffs priced by the network remain selectable.
                                cmbTariffSearch.DataSource = dtTariffPub.DefaultView
                                cmbTariffSearch.DisplayMember = "Name"
                                cmbTariffSearch.ValueMember = "ProductID"

                                GoTo ViewResult
                            End If
                        End If
                    End If
' Every path that reaches these labels saves the transaction again and passes the response to
' SetCreditCheckresults. That includes a cancelled referred prompt and a re-query with no entries.
NoResultFound:
ViewResult:
                    If qsBusinessObjectOut IsNot Nothing Then
                        SaveNetworkIntegTransaction(qsBusinessObjectOut, strVendorTransactionID)
                        SetCreditCheckresults(qsBusinessObjectOut)
                    End If
                Else
                    ' An error response clears the transaction ID, so the next call generates a
                    ' fresh one. When the response carries a status, that status is shown and
                    ' False is returned.
                    strVendorTransactionID = ""
                    If Not qsBusinessObjectOut.Status Is Nothing AndAlso qsBusinessObjectOut.IsError = True Then
                        gbAbortPregressThread = True
                        MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                End If
            End If

            ' Error code 1 locks the proof grid, the proof buttons and the payment selector, so
            ' the data that went into the accepted check cannot change afterwards.
            If Not qsBusinessObjectOut Is Nothing AndAlso qsBusinessObjectOut.ErrorCode = 1 Then
                dgvProof.ReadOnly = True
                btnProofSaveAdd.Enabled = False
                btnProofBrowse.Enabled = False
                btnProofAcquire.Enabled = False

                cmbPaymentBy.Enabled = False
            ElseIf Not qsBusinessObjectOut Is Nothing AndAlso qsBusinessObjectOut.IsError = True Then
                strVendorTransactionID = ""
                gbAbortPregressThread = True
                MsgBox(qsBusinessObjectOut.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        Catch ex As Exception
            ' Any exception closes the progress window, clears the transaction ID so the next call
            ' starts a new one, and logs the failure with the sale ID. The sale ID is then cleared
            ' before the message is shown.
            gbAbortPregressThread = True

            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try

    End Function
#End Region
End Class
