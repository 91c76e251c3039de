' Runs a network credit check for a single phone number inside the sale connection wizard and
' returns a one-row eligibility table, or Nothing when the user cancels or the check fails. The
' method reads any earlier check stored for the customer and phone, then takes the endpoint and
' login from the process configuration row and loads the customer, address, bank and ticked proof
' data. From these it builds a ContractInfo request. A loop then either rebuilds the stored result
' or calls VetConsumer, polls QueryStatus while the reply is pending, and resends after the user
' picks an address when the vendor reports several matches. Shared form state (service, netAuth,
' serAuth, the mds* datasets, dsSupplierSite, mboolWaitResponse and mCommon.gbAbortPregressThread)
' is overwritten along the way. Option Compare Text makes string comparisons case-insensitive, so
' a Sex value of "MALE" still matches "Male".
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Presenter.ReportsPresenter
Imports System.Drawing.Printing
Imports System.Web.Services.Protocols
Imports System.Web.Mail
Imports Microsoft.Office.Interop

Partial Public Class frmSaleConnectionWizardEE

    Inherits frmBase

    ''' <summary>
    ''' Returns a table with columns IsEligible, EligibleDate, VendorTransactionID, CreditClass and
    ''' ProofID, holding one row: True with the vendor transaction ID, credit class and proof string
    ''' when the final status is Connected, otherwise False with the locally built transaction ID.
    ''' It returns Nothing on user cancel, on an error reply, on a Nothing reply or on any
    ''' exception, so callers must check for Nothing as well as for a False row.
    ''' </summary>
    Private Function TMobileCreditCheckUpgrade(ByVal strPhoneNumber As String, ByVal ConnectionID As Integer, ByVal NetworkID As Integer, ByVal SaleOrderID As Integer, Optional ByVal optConnectionID As Integer = -1) As DataTable
        ' Maximum number of QueryStatus polls made while the vendor reply stays Pending; it stays
        ' 0 when no configuration row is found.
        Dim intResendAttempts As Integer
        Dim dtProof As DataTable
        Dim dtTmp As DataTable
        Dim dsCredit As DataSet
        Dim dsNetResp As DataSet
        Dim mdsLoadCustomer As DataSet
        Dim mdsProof As DataSet
        Dim dtCreditCheck As DataTable
        ' Filled lazily, only when a stored result is reused and its ProofID column holds at least
        ' one well-formed "id|type" entry.
        Dim listCustomerProof As List(Of wsNetworkIntegration.CustomerProof)
        ' boRowAddress and boRowPerson are set only when address row 0 or row 1 exists, and the
        ' code uses them to decide whether to send a current or previous address.
        Dim boRowPerson As DataRow
        Dim boRowAddress As DataRow
        Try
            ' Only row 0 of the first table is read. Whether it has any rows decides three things:
            ' whether the user is offered the stored result, whether polling is skipped for reused
            ' data, and whether the final save inserts (-1) or updates an existing
            ' NetworkIntegCreditCheckID.
            dsCredit = oWS.NetworkIntegrationCreditCheckList(iCustomerID, 5, strPhoneNumber, DealerCode)          ''to get ConnectionsRequested

            ' When no configuration row matches, the URL and both login fields keep whatever
            ' values the form fields already held, and intResendAttempts stays 0.
            Dim expRow() As DataRow = EBusinessProcessList.Tables("tblEbusinessProcess").Select("EBusinessProcessID = 13")
            If expRow.Length > 0 Then
                intResendAttempts = IIf(IsDBNull(expRow(0).Item("ReSendAttempts")), 0, Convert.ToInt32(expRow(0).Item("ReSendAttempts")))

                strWsTPointNetwrokServiceURL = expRow(0).Item("AddressToSend").ToString
                strWsTPointNetwrokServiceUserName = expRow(0).Item("LoginID").ToString
                strWsTPointNetwrokServicePassword = expRow(0).Item("Password").ToString
            End If
            ' A new proxy is created on each call. The timeout is in milliseconds, so 1000 * 60 *
            ' 10 = 600000 ms, or ten minutes, covers the slow vetting call.
            service = New wsNetworkIntegration.NetworkService
            service.Timeout = (1000 * 60) * 10
            service.Url = strWsTPointNetwrokServiceURL
            ' Reads the dealer's network account from row 0 of tblNetworkIntegDetail. If no row
            ' comes back, the indexer throws and the outer Catch shows the message and returns
            ' Nothing.
            dsNetResp = oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
            ' netAuth carries the network account (UserName, Password and DealerID from the
            ' lookup), while serAuth carries the service login from the configuration row. Both
            ' are passed as serAuth and then netAuth to every VetConsumer and QueryStatus call.
            netAuth = New wsNetworkIntegration.Authentication
            netAuth.UserName = dsNetResp.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
            netAuth.Password = dsNetResp.Tables("tblNetworkIntegDetail").Rows(0)("Password")
            netAuth.DealerCode = dsNetResp.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
            serAuth = New wsNetworkIntegration.Authentication
            serAuth.DealerCode = DealerCode
            serAuth.UserName = strWsTPointNetwrokServiceUserName
            serAuth.Password = strWsTPointNetwrokServicePassword
            Dim args(1) As Object
            args(0) = New Object
            args(1) = New Object

            args(0) = netAuth
            args(1) = serAuth
            ' Schema of the returned table. The code adds exactly one row before returning, and
            ' EligibleDate is always DBNull in that row.
            dtCreditCheck = New DataTable
            dtCreditCheck.Columns.Add("IsEligible", Type.GetType("System.Boolean"))
            dtCreditCheck.Columns.Add("EligibleDate", Type.GetType("System.DateTime"))
            dtCreditCheck.Columns.Add("VendorTransactionID", Type.GetType("System.String"))
            dtCreditCheck.Columns.Add("CreditClass", Type.GetType("System.String"))
            dtCreditCheck.Columns.Add("ProofID", Type.GetType("System.String"))
            Dim cntrInfo = New wsNetworkIntegration.ContractInfo
            ' One connection is requested, which matches the single Connection added to the
            ' applicant further down.
            cntrInfo.ConnectionsRequested = 1
            ' mdsLoadCustomer is a local that starts as Nothing, so this block runs on every call
            ' and replaces the form-level customer datasets with fresh copies from
            ' CustomerListAll.
            If mdsLoadCustomer Is Nothing Then
                'to bind customer details
                mdsLoadCustomer = oWS.CustomerListAll(iCustomerID, DealerCode)
                mdsCustomer = New DataSet
                mdsAddress = New DataSet
                mdsContactComunication = New DataSet
                mdsType = New DataSet
                mdsContact = New DataSet
                mdsBank = New DataSet
                mdsProof = New DataSet
                ' tblcustomer is merged first, so later code that reads
                ' mdsCustomer.Tables(0).Rows(0) gets the customer row; every customer field below
                ' comes from that single row.
                mdsCustomer.Merge(mdsLoadCustomer.Tables("tblcustomer"))
                mdsCustomer.Merge(mdsLoadCustomer.Tables("Contact"))
                mdsCustomer.Merge(mdsLoadCustomer.Tables("tblAddress"))
                mdsCustomer.Merge(mdsLoadCustomer.Tables("tblAddressIDlist"))
                mdsCustomer.Merge(mdsLoadCustomer.Tables("tblCustomerType"))
                mdsCustomer.Merge(mdsLoadCustomer.Tables("tblContactCommunication"))
                mdsAddress.Merge(mdsLoadCustomer.Tables("tblAddressbyObjectType"))
                mdsContactComunication.Merge(mdsLoadCustomer.Tables("tblContactCommunication"))
                mdsType.Merge(mdsLoadCustomer.Tables("tblCustomerType"))
                mdsContact.Merge(mdsLoadCustomer.Tables("Contact"))
                mdsBank.Merge(mdsLoadCustomer.Tables("tblBankAddress"))
                mdsBank.Merge(mdsLoadCustomer.Tables("tblCustomerBankAccount"))
                ' Within mdsBank, the bank's address table is renamed to tblAddress; the
                ' customer's own addresses used below come from mdsAddress instead.
                mdsBank.Tables("tblBankAddress").TableName = "tblAddress"

                ' The proof grid must be bound to a DataView, or the cast throws into the Catch.
                ' Only rows ticked in the Select column that carry a ProofTypeID are copied.
                dtTmp = CType(dgvProof.DataSource, DataView).ToTable()
                dtProof = dtTmp.Clone()
                Dim drNew = From row In dtTmp.AsEnumerable Where (row("Select") = True And row("ProofTypeID") IsNot Nothing) Select row
                If drNew.Count > 0 Then
                    ' When ticked rows exist, they are copied into a new table named tblProof,
                    ' which is the name the checks on mdsProof and ProofList look for later.
                    dtProof = drNew.CopyToDataTable()
                    dtProof.TableName = "tblProof"
                End If
                mdsProof.Merge(dtProof)
            End If
            ' The stored numeric ID is parsed into the vendor's CustomerType enum, with a null
            ' read as 0. For example, an ID of 2 becomes the member whose value is 2.
            Dim intCustomerTypeID = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            cntrInfo.ConsumerType = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.CustomerType), intCustomerTypeID), wsNetworkIntegration.CustomerType)
            cntrInfo.OptOut = False

            ' Builds a local transaction ID from the dealer code, the workstation ID and the
            ' current tick count, cut to 25 characters. For example, a 6-character dealer code
            ' plus a 2-character workstation ID plus 18 tick digits gives 26 characters, so the
            ' last tick digit is dropped.
            Dim sTransaction As String = netAuth.DealerCode & LogedInWorkstationID & DateTime.Now.Ticks.ToString()
            Dim sTransactionLog As String = ""
            If sTransaction.Length > 25 Then
                sTransaction = Mid(sTransaction, 1, 25)
            End If
            ' sTransactionLog keeps this local ID. sTransaction is later replaced by the vendor's
            ' ExternalTransactionID, and polling sends both joined as "local|external".
            sTransactionLog = sTransaction
            cntrInfo.TransactionID = sTransaction
            ' Dealer and DealerPersonCode are filled from netAuth.UserName and netAuth.Password,
            ' as loaded from tblNetworkIntegDetail.
            cntrInfo.Dealer = netAuth.UserName
            cntrInfo.DealerPersonCode = netAuth.Password
            cntrInfo.ConnectionType = wsNetworkIntegration.ConnectionType.New_
            Dim cust As New wsNetworkIntegration.Customer
            cust.TitleName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("Title")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("Title")).ToString().Trim().ToUpper()
            cust.FirstName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("FirstName")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("FirstName"))
            cust.LastName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("LastName")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("LastName"))
            If mdsCustomer.Tables.Contains("Contact") Then
                ' Only the first contact flagged as primary supplies MiddleName; with no primary
                ' contact, MiddleName is left unset.
                Dim drContact() As DataRow = mdsCustomer.Tables("Contact").Select("bPrimaryContact = 1")
                If drContact.Length > 0 Then
                    cust.MiddleName = drContact(0).Item("MiddleName")
                End If
            End If
            cust.Phone = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("Phone")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("Phone"))
            ' The branch code comes first from the form-level dsSupplierSite cache. On a miss, it
            ' is fetched from GetSupplierSiteCode and added to the cache, so later calls in the
            ' same form skip the web lookup.
            If Not expRow Is Nothing Then
                If expRow.Length > 0 Then
                    ' Creates the empty cache table on first use, with the same four columns that
                    ' the row added below fills.
                    If dsSupplierSite Is Nothing Then
                        dsSupplierSite = New DataSet
                        Dim dtSupplierSite As New DataTable("tblSupplierSite")
                        dtSupplierSite.Columns.Add("SiteID", Type.GetType("System.Int32"))
                        dtSupplierSite.Columns.Add("ProductID", Type.GetType("System.Int32"))
                        dtSupplierSite.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                        dtSupplierSite.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                        dsSupplierSite.Merge(dtSupplierSite)
                    End If
                    If Not dsSupplierSite Is Nothing Then
                        ' Cached rows are matched on EBusinessProcessID only, so once a code is
                        ' cached it is reused regardless of LogedInSiteID.
                        Dim drSupplierSite() As DataRow = dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")
                        If drSupplierSite.Length > 0 Then
                            cntrInfo.BranchCode = IIf(IsDBNull(drSupplierSite(0).Item("SupplierSiteCode")), "", drSupplierSite(0).Item("SupplierSiteCode"))
                        Else
                            ' Looks up the code for the configured SupplierID at the logged-in
                            ' site.
                            Dim dsSupplierSiteCode As DataSet = oWS.GetSupplierSiteCode(0, expRow(0).Item("SupplierID"), cSession.LogedInSiteID, DealerCode)

                            ' When the lookup returns no row, BranchCode stays unset and nothing
                            ' is cached, so the next call queries the service again.
                            If Not dsSupplierSiteCode Is Nothing AndAlso dsSupplierSiteCode.Tables.Contains("tblSupplierSite") AndAlso dsSupplierSiteCode.Tables("tblSupplierSite").Rows.Count > 0 Then
                                ' The cached row stores the site, DBNull for ProductID, the code
                                ' (blank when null) and the process ID 13, so the Select above
                                ' finds it next time.
                                dsSupplierSite.Tables("tblSupplierSite").Rows.Add(LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), 13)
                                cntrInfo.BranchCode = IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode"))
                            End If
                        End If

                    End If
                End If
            End If
            cust.IsNetworkExists = True

            ' The applicant carries exactly one connection, holding the phone number being
            ' checked.
            Dim cutomerConnectionList As New List(Of wsNetworkIntegration.Connection)()
            Dim connection As New wsNetworkIntegration.Connection()
            connection.PhoneNumber = strPhoneNumber

            cutomerConnectionList.Add(connection)
            cust.Connections = cutomerConnectionList.ToArray()

            ' Null numeric columns become 0 and null text columns become "", so the request always
            ' has a value for these fields.
            cust.TradingAsType = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID"))
            cust.Company = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("OrganisationName")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("OrganisationName"))
            cust.CompanyVATNo = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("CompanyVATNo")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("CompanyVATNo"))
            cust.EmployeeCountID = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("EmployeeCountID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0).Item("EmployeeCountID"))

            ' Any value other than "Male" (compared case-insensitively), including a blank or
            ' null, is sent as Female.
            If IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("Sex")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("Sex")) = "Male" Then
                cust.Gender = wsNetworkIntegration.Gender.Male
            Else
                cust.Gender = wsNetworkIntegration.Gender.Female
            End If
            Dim intEmploymentStatusID = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID")), 0, mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID"))
            Dim bank As New wsNetworkIntegration.BankAccount
            ' Bank details come from row 0 of tblCustomerBankAccount; a customer with no bank row
            ' makes this indexer throw into the Catch.
            bank.AccountHolder = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountHolder")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountHolder"))
            bank.AccountNumber = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber"))
            bank.BranchIdentifier = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("BankSortCode")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("BankSortCode"))
            ' AccountAge is counted in months back from now. For example, 18 gives an AccountSince
            ' date 18 months before today, while 0 or null leaves AccountSince unset.
            Dim intAccountAge As Integer = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountAge")), 0, mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountAge"))
            If intAccountAge > 0 Then
                Dim sAccountSince = DateAdd(DateInterval.Month, 0 - intAccountAge, System.DateTime.Now)
                bank.AccountSince = sAccountSince

            End If
            cust.BankAccount = bank

            ' The employment status ID is parsed into the vendor enum by numeric value, with a
            ' null read as 0.
            cust.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.EmploymentStatusType), IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID")), 0, mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID"))), wsNetworkIntegration.EmploymentStatusType)
            ' TimeWithEmployer is also counted in months back from now, and is sent only when it
            ' is positive.
            Dim intTimeWithEmployer As Integer = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("TimeWithEmployer")), 0, mdsCustomer.Tables(0).Rows(0).Item("TimeWithEmployer"))
            If intTimeWithEmployer > 0 Then
                Dim sTimeWithEmployer = DateAdd(DateInterval.Month, 0 - intTimeWithEmployer, System.DateTime.Now)

                cust.CurrentEmploymentDateSince = sTimeWithEmployer
            End If

            ' DOBSpecified tells the XML serializer to include DOB, so the date is only sent when
            ' a birthday is stored.
            If Not IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("BirthDay")) Then
                cust.DOB = CDate(mdsCustomer.Tables("tblCustomer").Rows(0).Item("BirthDay"))
                cust.DOBSpecified = True
            End If
            ' Proofs are attached only when at least one proof row was ticked in the grid.
            If Not mdsProof Is Nothing AndAlso mdsProof.Tables("tblProof").Rows.Count > 0 Then
                cust.Proofs = ProofList(mdsProof).ToArray()
            End If
            If Not IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("bOwnsCreditCard")) Then
                cust.IsCreditCardHolder = Convert.ToBoolean(mdsCustomer.Tables("tblCustomer").Rows(0).Item("bOwnsCreditCard"))
            End If
            cntrInfo.Applicant = cust
            ' The txtPostCode* variables hold the City column and the txtCounty* variables hold
            ' the PostCode column; the Address assignments below map them back to City and
            ' PostCode.
            Dim txtPostCodePPin As String = ""
            Dim txtPostCodeCurrent As String = ""
            Dim txtLineOnePPin As String = ""
            Dim txtLinePPin As String = ""
            Dim txtLineThreePPin As String = ""
            Dim txtLineFourPPin As String = ""
            Dim txtCounty As String = ""
            Dim txtCountry As String = ""
            Dim txtHouseNamePPin As String = ""
            Dim txtLineOneCurrent As String = ""
            Dim txtLineCurrent As String = ""
            Dim txtLineThreeCurrent As String = ""
            Dim txtLineFourCurrent As String = ""
            Dim txtCountyCurrent As String = ""
            Dim txtCountryCurrent As String = ""
            Dim txtHouseNameCurrent As String = ""
            Dim intCurrentDuration As Integer = 0
            Dim intPrevDuration As Integer = 0
            ' Address row 0 becomes the current address and row 1 becomes the single previous
            ' address; any further rows are ignored. DurationForm is a count of months.
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                boRowAddress = mdsAddress.Tables(0).Rows(0)
                txtPostCodePPin = mdsAddress.Tables(0).Rows(0).Item("City").ToString()
                txtHouseNamePPin = mdsAddress.Tables(0).Rows(0).Item("HouseName").ToString()
                txtLineOnePPin = mdsAddress.Tables(0).Rows(0).Item("AddressLine1").ToString()
                txtLinePPin = mdsAddress.Tables(0).Rows(0).Item("AddressLine2").ToString()
                txtLineThreePPin = mdsAddress.Tables(0).Rows(0).Item("AddressLine3").ToString()
                txtLineFourPPin = mdsAddress.Tables(0).Rows(0).Item("AddressLine4").ToString()
                txtCounty = mdsAddress.Tables(0).Rows(0).Item("PostCode").ToString()
                txtCountry = mdsAddress.Tables(0).Rows(0).Item("Country").ToString()
                intCurrentDuration = IIf(IsDBNull(mdsAddress.Tables(0).Rows(0).Item("DurationForm")), 0, mdsAddress.Tables(0).Rows(0).Item("DurationForm"))
            End If
            If mdsAddress.Tables(0).Rows.Count > 1 Then
                boRowPerson = mdsAddress.Tables(0).Rows(1)
                txtPostCodeCurrent = mdsAddress.Tables(0).Rows(1).Item("City").ToString()
                txtHouseNameCurrent = mdsAddress.Tables(0).Rows(1).Item("HouseName").ToString()
                txtLineOneCurrent = mdsAddress.Tables(0).Rows(1).Item("AddressLine1").ToString()
                txtLineCurrent = mdsAddress.Tables(0).Rows(1).Item("AddressLine2").ToString()
                txtLineThreeCurrent = mdsAddress.Tables(0).Rows(1).Item("AddressLine3").ToString()
                txtLineFourCurrent = mdsAddress.Tables(0).Rows(1).Item("AddressLine4").ToString()
                txtCountyCurrent = mdsAddress.Tables(0).Rows(1).Item("PostCode").ToString()
                txtCountryCurrent = mdsAddress.Tables(0).Rows(1).Item("Country").ToString()
                intPrevDuration = IIf(IsDBNull(mdsAddress.Tables(0).Rows(1).Item("DurationForm")), 0, mdsAddress.Tables(0).Rows(1).Item("DurationForm"))
            End If
            ' txtPostCodePPin can only be non-empty when row 0 exists, so this test amounts to
            ' checking that a current address row was found.
            If txtPostCodePPin <> "" Or Not boRowAddress Is Nothing Then
                Dim SoldToAddress = New wsNetworkIntegration.Address()
                SoldToAddress.HouseName = txtHouseNamePPin
                SoldToAddress.AddressLine1 = txtLineOnePPin
                SoldToAddress.AddressLine2 = txtLinePPin
                SoldToAddress.AddressLine3 = txtLineThreePPin
                SoldToAddress.AddressLine4 = txtLineFourPPin
                SoldToAddress.PostCode = txtCounty
                SoldToAddress.City = txtPostCodePPin
                SoldToAddress.Country = txtCountry
                Dim intResidenceID = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID")), 0, mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID"))
                ' ResedentialStatusID is parsed into ResidentialStatusType by numeric value.
                ' StatusSpecified makes the serializer include it.
                SoldToAddress.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.ResidentialStatusType), intResidenceID), wsNetworkIntegration.ResidentialStatusType)

                SoldToAddress.StatusSpecified = True
                ' For example, a duration of 36 dates the address three years back. With no
                ' duration, DateSinceSpecified is False so the serializer leaves the date out, and
                ' the Now value is never sent.
                If intCurrentDuration > 0 Then
                    Dim sCurrentSinceFrom = DateAdd(DateInterval.Month, 0 - intCurrentDuration, System.DateTime.Now)
                    SoldToAddress.DateSince = sCurrentSinceFrom
                    SoldToAddress.DateSinceSpecified = True
                Else
                    SoldToAddress.DateSince = System.DateTime.Now
                    SoldToAddress.DateSinceSpecified = False
                End If

                cntrInfo.CurrentAddress = SoldToAddress
            End If
            If txtPostCodeCurrent <> "" Or Not boRowPerson Is Nothing Then
                Dim SoldToAddressCurrent = New wsNetworkIntegration.Address()
                SoldToAddressCurrent.HouseName = txtHouseNameCurrent
                SoldToAddressCurrent.AddressLine1 = txtLineOneCurrent
                SoldToAddressCurrent.AddressLine2 = txtLineCurrent
                SoldToAddressCurrent.AddressLine3 = txtLineThreeCurrent
                SoldToAddressCurrent.AddressLine4 = txtLineFourCurrent
                SoldToAddressCurrent.PostCode = txtCountyCurrent
                SoldToAddressCurrent.City = txtPostCodeCurrent
                SoldToAddressCurrent.Country = txtCountryCurrent

                If intPrevDuration > 0 Then
                    Dim sCurrentSinceFrom = DateAdd(DateInterval.Month, 0 - intPrevDuration, System.DateTime.Now)
                    SoldToAddressCurrent.DateSince = sCurrentSinceFrom
                    SoldToAddressCurrent.DateSinceSpecified = True
                Else
                    SoldToAddressCurrent.DateSince = System.DateTime.Now
                    SoldToAddressCurrent.DateSinceSpecified = False
                End If
                ' Only one previous address is ever sent, built from address row 1.
                cntrInfo.PreviousAddresses = {SoldToAddressCurrent}
            End If


            Dim payment As New wsNetworkIntegration.Payment()
            If True Then
                ' The request is sent as PostPaid with no bank account on the payment; the
                ' applicant's bank details travel on cust.BankAccount instead.
                payment.PaymentMethod = wsNetworkIntegration.PaymentMethod.PostPaid
            Else


                payment.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit
                Dim paybank As New wsNetworkIntegration.BankAccount
                paybank.AccountHolder = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountHolder")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountHolder"))
                paybank.AccountNumber = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber"))
                paybank.SortCode = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("BankSortCode")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0).Item("BankSortCode"))
                If intAccountAge > 0 Then
                    Dim sAccountSince = DateAdd(DateInterval.Month, 0 - intAccountAge, System.DateTime.Now)
                    paybank.AccountSince = sAccountSince
                End If
                payment.BankAccount = paybank
            End If
            cntrInfo.paymentInformation = payment

            Dim dtCreditCheckResponse = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
            ' Each pass sends or rebuilds a result. The loop repeats only after a
            ' CurrentAddressError or PreviousAddressError, once the user's chosen address has been
            ' written into cntrInfo; any other status exits, and error or Nothing replies return
            ' Nothing.
            While True
                If dsCredit.Tables(0).Rows.Count > 0 Then
                    Dim intConnectionsRequested As Integer = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("ConnectionsRequested")), 0, dsCredit.Tables(0).Rows(0).Item("ConnectionsRequested"))
                    Dim mResult As DialogResult = DialogResult.Cancel
                    ' When neither an existing number is selected nor a new number typed, the
                    ' stored result is reused without asking.
                    If cmbCalritroExistingPhoneNo.SelectedIndex = -1 And txtNewPhoneNumber.Text = "" Then     ''as not asked to display
                        mResult = DialogResult.Yes
                    Else
                        ' These two flags are set before the prompt, in the same way as before the
                        ' other message boxes in this method.
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        ' Yes (the default) rebuilds the stored result, No runs a fresh vetting
                        ' call, and Cancel returns Nothing.
                        mResult = MessageBox.Show("The customer has already been credit checked for the given phone number. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    End If
                    If mResult = Windows.Forms.DialogResult.No Then
                        ' Proofs are reattached from the ticked grid rows before the fresh call.
                        If mdsProof IsNot Nothing AndAlso mdsProof.Tables("tblProof").Rows.Count > 0 Then
                            cust.Proofs = ProofList(mdsProof).ToArray()
                        End If
                        dtCreditCheckResponse = service.VetConsumer(5, cntrInfo, serAuth, netAuth)
                    ElseIf mResult = Windows.Forms.DialogResult.Yes Then
                        ' Rebuilds a response from the stored row, shaped like a live reply, so
                        ' that the saving, status and result code below treat both cases the same
                        ' way.
                        Dim txContracts As New List(Of wsNetworkIntegration.ContractInfo)
                        Dim txContractInfo = New wsNetworkIntegration.ContractInfo
                        txContractInfo.ConnectionsRequested = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("ConnectionsRequested")), 0, dsCredit.Tables(0).Rows(0).Item("ConnectionsRequested"))
                        txContractInfo.ExternalTransactionID = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("NetworkVendorTransactionID")), "", dsCredit.Tables(0).Rows(0).Item("NetworkVendorTransactionID"))
                        txContractInfo.TransactionID = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("NetworkVendorTransactionID")), "", dsCredit.Tables(0).Rows(0).Item("NetworkVendorTransactionID"))
                        ' The stored Status value is cast straight to NetworkConnectionStatus.
                        txContractInfo.ConnectionStatus = CType(dsCredit.Tables(0).Rows(0).Item("Status"), wsNetworkIntegration.NetworkConnectionStatus)
                        txContractInfo.MaxMRCThreshold = Decimal.Parse(IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("MaxMRCThreshold")), 0, dsCredit.Tables(0).Rows(0).Item("MaxMRCThreshold")))
                        txContractInfo.ApplyMRCThreshold = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("ApplyMRCThreshold")), "", dsCredit.Tables(0).Rows(0).Item("ApplyMRCThreshold"))
                        txContractInfo.CurrentStackId = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("CurrentStackId")), "", dsCredit.Tables(0).Rows(0).Item("CurrentStackId"))
                        txContractInfo.UpgradeEligibilityStatus = IIf(IsDBNull(dsCredit.Tables(0).Rows(0).Item("UpgradeEligibilityStatus")), "", dsCredit.Tables(0).Rows(0).Item("UpgradeEligibilityStatus"))
                        ' ProofID is stored as comma-separated "id|type" pairs with a leading
                        ' comma, as built when results are returned. For example, ",12|3,15|1"
                        ' splits into "", "12|3" and "15|1"; the empty entry is skipped, and any
                        ' entry without exactly two parts is ignored.
                        If Not IsDBNull(dsCredit.Tables(0).Rows(0).Item("ProofID")) AndAlso dsCredit.Tables(0).Rows(0).Item("ProofID") <> "" Then

                            Dim strProofInfoArr() As String = dsCredit.Tables(0).Rows(0).Item("ProofID").ToString().Split(",")
                            Dim proofData() As String

                            If strProofInfoArr.Length > 0 Then
                                For Each strProof As String In strProofInfoArr
                                    If strProof = "" Then Continue For

                                    proofData = strProof.Split("|")
                                    If proofData.Length = 2 Then
                                        ' Ticks the matching row in dsProofHolder and sets its
                                        ' proof type, so the grid reflects the proofs used by the
                                        ' stored check.
                                        Dim drChk() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & proofData(0))
                                        If drChk.Length > 0 Then
                                            drChk(0).Item("Select") = True
                                            drChk(0).Item("ProofTypeID") = proofData(1)
                                        End If
                                        If listCustomerProof Is Nothing Then
                                            listCustomerProof = New List(Of wsNetworkIntegration.CustomerProof)
                                        End If
                                        ' An empty Applicant is created only to carry the reused
                                        ' proofs.
                                        If txContractInfo.Applicant Is Nothing Then
                                            Dim customerInfo = New wsNetworkIntegration.Customer()

                                            txContractInfo.Applicant = customerInfo
                                        End If

                                        Dim customerProof As New wsNetworkIntegration.CustomerProof()
                                        customerProof.ProofID = proofData(0)
                                        customerProof.ProofType = proofData(1)

                                        listCustomerProof.Add(customerProof)
                                    End If
                                Next
                                If Not txContractInfo.Applicant Is Nothing Then
                                    txContractInfo.Applicant.Proofs = listCustomerProof.ToArray()
                                End If
                            End If
                        End If

                        Dim txCreditCheckDetail = New wsNetworkIntegration.CreditCheck
                        txCreditCheckDetail.CreditClass = dsCredit.Tables(0).Rows(0).Item("CreditClass")
                        txCreditCheckDetail.DepositAmount = dsCredit.Tables(0).Rows(0).Item("DepositAmount")

                        txContractInfo.CreditCheck = txCreditCheckDetail
                        txContracts.Add(txContractInfo)

                        dtCreditCheckResponse.BusinessObjectList = txContracts.ToArray()
                        dtCreditCheckResponse.IsError = False
                        ' ErrorCode is copied from ConnectionStatus for these three statuses, so
                        ' the Pending test below also applies to reused results; for any other
                        ' status, ErrorCode keeps its default.
                        If txContractInfo.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Connected Then
                            dtCreditCheckResponse.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.Connected
                        ElseIf txContractInfo.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.UpdateRequired Then
                            dtCreditCheckResponse.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.UpdateRequired
                        ElseIf txContractInfo.ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Pending Then
                            dtCreditCheckResponse.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.Pending
                        End If

                    ElseIf mResult = Windows.Forms.DialogResult.Cancel Then
                        Return Nothing
                    End If

                Else
                    ' With no stored check, a fresh vetting call is always made.
                    dtCreditCheckResponse = service.VetConsumer(5, cntrInfo, serAuth, netAuth)
                End If

                If Not dtCreditCheckResponse Is Nothing Then

                    If dtCreditCheckResponse.IsError = False Then
                        ' The vendor's ExternalTransactionID becomes the transaction ID, and the
                        ' transaction is saved once before any polling and again after polling
                        ' ends.
                        dtCreditCheckResponse.BusinessObjectList(0).TransactionID = dtCreditCheckResponse.BusinessObjectList(0).ExternalTransactionID
                        sTransaction = dtCreditCheckResponse.BusinessObjectList(0).ExternalTransactionID
                        SaveNetworkIntegTransaction(iCustomerID, iSaleOrderID, dtCreditCheckResponse, sTransaction, ConnectionID, strPhoneNumber)
                        ' Keeps the first reply so it can be restored if polling ends with Nothing
                        ' or an error.
                        Dim pendingResponse As wsNetworkIntegration.BusinessObjectOutOfContractInfo = dtCreditCheckResponse

                        If dtCreditCheckResponse.ErrorCode = wsNetworkIntegration.NetworkConnectionStatus.Pending Then
                            If intResendAttempts >= 0 Then
                                ' The loop's upper bound is fixed when the loop starts, so
                                ' decrementing intResendAttempts inside it does not shorten the
                                ' loop. For example, a value of 3 allows at most 3 QueryStatus
                                ' calls.
                                For iCnt = 0 To intResendAttempts - 1
                                    dtCreditCheckResponse = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                    dtCreditCheckResponse = service.QueryStatus(1, sTransactionLog & "|" & sTransaction, serAuth, netAuth)
                                    intResendAttempts -= 1
                                    If Not dtCreditCheckResponse Is Nothing Then
                                        If dtCreditCheckResponse.IsError = False Then
                                            ' Polling stops at the first reply that is no longer
                                            ' Pending, and its status text is shown unless the
                                            ' reply is Connected.
                                            If dtCreditCheckResponse.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.Pending Then

                                                If Not dtCreditCheckResponse.Status Is Nothing And dtCreditCheckResponse.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.Connected Then
                                                    mCommon.gbAbortPregressThread = True
                                                    mCommon.MsgBox(dtCreditCheckResponse.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                                End If
                                                Exit For
                                            End If

                                        ElseIf Not dtCreditCheckResponse.Status Is Nothing AndAlso dtCreditCheckResponse.IsError = True Then
                                            sTransaction = ""
                                            mCommon.gbAbortPregressThread = True
                                            mCommon.MsgBox(dtCreditCheckResponse.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            Return Nothing
                                        End If
                                    End If
                                Next

                            End If
                            ' If polling ends with Nothing or an error, the original reply is
                            ' restored; if every poll stayed Pending, the last pending reply is
                            ' kept and saved.
                            If dtCreditCheckResponse Is Nothing OrElse dtCreditCheckResponse.IsError Then
                                dtCreditCheckResponse = pendingResponse
                            End If
                            SaveNetworkIntegTransaction(iCustomerID, iSaleOrderID, dtCreditCheckResponse, sTransaction, ConnectionID, strPhoneNumber)
                        End If
                    Else
                        ' Only live calls can reach this branch, because rebuilt stored results
                        ' set IsError to False.
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        MessageBox.Show(CStr(IIf(dtCreditCheckResponse.Status Is Nothing, "", dtCreditCheckResponse.Status)), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return Nothing
                    End If

                    ' Any non-Connected reply with non-blank status text is shown to the user
                    ' before the address checks.
                    If Not dtCreditCheckResponse.Status Is Nothing And dtCreditCheckResponse.ErrorCode <> wsNetworkIntegration.NetworkConnectionStatus.Connected Then
                        If dtCreditCheckResponse.Status.ToString().Trim() <> "" Then
                            mCommon.gbAbortPregressThread = True
                            mboolWaitResponse = False
                            mCommon.MsgBox(dtCreditCheckResponse.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        End If
                    End If
                    ' The vendor's candidate addresses come from the first contact on the returned
                    ' applicant. After the user picks one, its fields are copied into
                    ' cntrInfo.CurrentAddress and the loop sends the request again.
                    If dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.CurrentAddressError Then
                        'Prompt user to select the address
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim frmMultiple = New Calritro.View.Customer.frmMultipleAddresses
                        Dim addressList = New List(Of wsNetworkIntegration.Address)
                        For Each item As wsNetworkIntegration.Address In dtCreditCheckResponse.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            addressList.Add(item)
                        Next

                        frmMultiple.ListAddress = addressList
                        frmMultiple.ShowDialog()
                        Dim addr As wsNetworkIntegration.Address = frmMultiple.Address
                        ' Forms shown with ShowDialog are not disposed when closed, so the dialog
                        ' is disposed here, after its Address has been read.
                        frmMultiple.Dispose()

                        ' AddressKey is set first; the other fields are copied only from the list
                        ' entry with the same key, and HouseName and Country keep their earlier
                        ' values.
                        cntrInfo.CurrentAddress.AddressKey = addr.AddressKey
                        For Each selected As wsNetworkIntegration.Address In addressList
                            If selected.AddressKey = addr.AddressKey Then
                                cntrInfo.CurrentAddress.PostCode = selected.PostCode
                                cntrInfo.CurrentAddress.AddressLine1 = selected.AddressLine1
                                cntrInfo.CurrentAddress.AddressLine2 = selected.AddressLine2
                                cntrInfo.CurrentAddress.AddressLine3 = selected.AddressLine3
                                cntrInfo.CurrentAddress.AddressLine4 = selected.AddressLine4
                                cntrInfo.CurrentAddress.City = selected.City
                                cntrInfo.CurrentAddress.State = selected.State

                                Exit For
                            End If
                        Next
                    ElseIf dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.PreviousAddressError Then
                        'Prompt user to select the address
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim frmMultiple = New Calritro.View.Customer.frmMultipleAddresses
                        Dim addressList = New List(Of wsNetworkIntegration.Address)
                        For Each item As wsNetworkIntegration.Address In dtCreditCheckResponse.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            addressList.Add(item)
                        Next

                        frmMultiple.ListAddress = addressList
                        frmMultiple.ShowDialog()
                        Dim addr As wsNetworkIntegration.Address = frmMultiple.Address
                        frmMultiple.Dispose()

                        ' This path writes into PreviousAddresses(0), which exists only when a
                        ' second address row was sent.
                        cntrInfo.PreviousAddresses(0).AddressKey = addr.AddressKey
                        For Each selected As wsNetworkIntegration.Address In addressList
                            If selected.AddressKey = addr.AddressKey Then
                                cntrInfo.PreviousAddresses(0).PostCode = selected.PostCode
                                cntrInfo.PreviousAddresses(0).AddressLine1 = selected.AddressLine1
                                cntrInfo.PreviousAddresses(0).AddressLine2 = selected.AddressLine2
                                cntrInfo.PreviousAddresses(0).AddressLine3 = selected.AddressLine3
                                cntrInfo.PreviousAddresses(0).AddressLine4 = selected.AddressLine4
                                cntrInfo.PreviousAddresses(0).City = selected.City
                                cntrInfo.PreviousAddresses(0).State = selected.State
                                Exit For
                            End If
                        Next
                    Else
                        ' Any status other than the two address-match errors ends the loop with
                        ' the current reply.
                        Exit While
                    End If
                Else
                    Return Nothing
                End If
            End While
            If Not dtCreditCheckResponse Is Nothing Then
                SetCreditCheckresults(dtCreditCheckResponse)
            End If

            ' Only Connected, Pending and UpdateRequired results are stored. When no earlier
            ' record exists the save passes -1; otherwise it passes the stored
            ' NetworkIntegCreditCheckID.
            If dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Connected _
                        OrElse dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Pending _
                         OrElse dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.UpdateRequired Then
                If dsCredit.Tables(0).Rows.Count = 0 Then       ''save only at First Time 
                    SaveNetworkIntegCreditCheck(dtCreditCheckResponse, -1, Convert.ToInt32(iCustomerID), strPhoneNumber.ToString())
                Else
                    SaveNetworkIntegCreditCheck(dtCreditCheckResponse, dsCredit.Tables(0).Rows(0).Item("NetworkIntegCreditCheckID"), Convert.ToInt32(iCustomerID), strPhoneNumber.ToString())
                End If

            End If

            If dtCreditCheckResponse.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Connected Then

                ' A Connected result is also recorded against ConnectionID through
                ' ConnectionForEligibilityCheckSave before the eligible row is returned.
                Dim dtConnection As DataTable = TblUpdateUpgradeCreditCheckResultTotblConnection()
                dtConnection.Rows.Add(5, ConnectionID, 1, DBNull.Value)
                Dim dsConnection As New DataSet
                dsConnection.Merge(dtConnection)
                oWS.ConnectionForEligibilityCheckSave(dsConnection, True, cSession.DealerCode)
                ' Builds the same ",id|type" string that the reuse branch parses. For example,
                ' proofs (12,3) and (15,1) give ",12|3,15|1".
                Dim proofID As String = ""
                If dtCreditCheckResponse.BusinessObjectList(0).Applicant IsNot Nothing AndAlso
                    dtCreditCheckResponse.BusinessObjectList(0).Applicant.Proofs IsNot Nothing AndAlso
                    dtCreditCheckResponse.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                    For Each item As wsNetworkIntegration.CustomerProof In dtCreditCheckResponse.BusinessObjectList(0).Applicant.Proofs
                        proofID = proofID & "," & item.ProofID & "|" & item.ProofType
                    Next
                End If

                ' The eligible row carries the vendor transaction ID, not the local one.
                dtCreditCheck.Rows.Add(True, DBNull.Value, sTransaction, dtCreditCheckResponse.BusinessObjectList(0).CreditCheck.CreditClass, proofID)
                Return dtCreditCheck
            Else
                ' Pending, UpdateRequired and every other non-Connected status all return
                ' IsEligible False with the local transaction ID and blank class and proofs.
                dtCreditCheck.Rows.Add(False, DBNull.Value, sTransactionLog, "", "")

                Return dtCreditCheck

            End If
        Catch ex As Exception
            ' Any exception, including a missing row or table in the data read above, clears the
            ' wait flag, shows the message and returns Nothing.
            mboolWaitResponse = False
            mCommon.gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return Nothing

        End Try
    End Function

End Class
