' Runs an upgrade credit check for a customer phone number against the EE network web service and
' reports the outcome as a one-row DataTable. Customer, address, bank and proof data is loaded
' into form-level datasets, mapped onto a ContractInfo request, and then either replaced by a
' stored earlier result or sent through VetConsumer. A pending reply is re-queried with
' QueryStatus. An ambiguous address makes the user pick a match, and control jumps back to resend.
' Final results are saved through SaveNetworkIntegTransaction, SetCreditCheckresults and
' SaveNetworkIntegCreditCheck. Option Compare Text makes every = and <> string comparison here
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Guifreaks.NavigationBar
Imports Guifreaks.NavigationBar.Theme
Imports System.Threading
Imports System.Resources
Imports Salestar.Reports
Imports System.Data.SqlClient
Imports Calritro.View.Common.wsNetworkIntegration
Imports Jacksonsoft
Imports System.Web
Imports System.Web.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports AxWMPLib
Imports salestar.Communications

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Returns a table with one row holding eligibility, the transaction ID, the credit class and a
    ''' proof-ID string. It returns Nothing when the user cancels, no proof is attached, the service
    ''' reply is null or flagged as an error, or any exception is caught.
    ''' </summary>
    Private Function EECreditCheckUpgrade(ByVal strPhoneNumber As String, ByVal ConnectionID As Integer, ByVal NetworkID As Integer, ByVal SaleOrderID As Integer, Optional ByVal optConnectionID As Integer = -1) As DataTable
        Try
            Dim drNewAddress, drPreviousAddress As DataRow
            Dim dsCustomer As DataSet
            Dim dsCreditCheck As DataSet
            Dim pRetval As Integer
            Dim dsCommon As DataSet
            Dim dsProof As DataSet
            Dim lstProof As List(Of CustomerProof)
            Dim bIsRecheDed As Boolean

            ' bIsRecheDed records that a stored earlier result was reused, which later decides
            ' whether the credit-check record is updated instead of inserted.
            bIsRecheDed = False
            ' Earlier credit-check records for this customer, phone number and connection type.
            ' Whether row 0 exists decides, after the ReDo label, between reusing a stored result
            ' and a fresh VetConsumer call.
            dsCreditCheck = oWS.NetworkIntegrationCreditCheckList(iCustomerID, EE_NETWORK_ID, strPhoneNumber, cSession.DealerCode, tConnectionType)


            Dim drEbusiness() As DataRow
            ' The EE e-business process row supplies the retry count, the service URL and the
            ' service login. If no row matches, the three service fields keep their earlier values
            ' and pRetval stays 0, so no status polling happens later.
            drEbusiness = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EBusinessProcessID = " & EE_EBUSINESS_PROCESS_ID)
            If drEbusiness.Length > 0 Then
                ' ReSendAttempts bounds how many QueryStatus polls are made when the vet reply
                ' comes back with ErrorCode 6; a null value counts as zero.
                pRetval = IIf(IsDBNull(drEbusiness(0).Item("ReSendAttempts")), 0, Convert.ToInt32(drEbusiness(0).Item("ReSendAttempts")))
                strWsTPointNetwrokServiceURL = drEbusiness(0).Item("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = drEbusiness(0).Item("LoginID").ToString()
                strWsTPointNetwrokServicePassword = drEbusiness(0).Item("Password").ToString()
            End If

            service = New wsNetworkIntegration.NetworkService
            ' 10 * 60 * 1000 = 600000 milliseconds, so each web service call may run for up to ten
            ' minutes before timing out.
            service.Timeout = 10 * 60 * 1000
            service.Url = strWsTPointNetwrokServiceURL

            ' The network-side login is read from row 0 of tblNetworkIntegDetail. An empty table
            ' raises an exception, which the outer handler turns into an error box and a Nothing
            ' result.
            dsCommon = oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)

            netAuth = New wsNetworkIntegration.Authentication
            netAuth.UserName = dsCommon.Tables(("tblNetworkIntegDetail")).Rows(0)("UserName")
            netAuth.Password = dsCommon.Tables(("tblNetworkIntegDetail")).Rows(0)("Password")
            netAuth.DealerCode = dsCommon.Tables(("tblNetworkIntegDetail")).Rows(0)("DealerID")

            ' serAuth carries the service-side login from the e-business row, while netAuth
            ' carries the network dealer login. VetConsumer and QueryStatus are both given serAuth
            ' first, then netAuth.
            serAuth = New wsNetworkIntegration.Authentication
            serAuth.DealerCode = cSession.DealerCode
            serAuth.UserName = strWsTPointNetwrokServiceUserName
            serAuth.Password = strWsTPointNetwrokServicePassword

            Dim pAutharray(1) As Object
            pAutharray(0) = New Object
            pAutharray(1) = New Object
            pAutharray(0) = netAuth
            pAutharray(1) = serAuth

            Dim dtRetval As New DataTable
            Dim drDataRow As DataRow

            ' Result schema read by the caller. The success path fills every column but
            ' EligibleDate; the failure path fills IsEligible and VendorTransactionID and leaves
            ' CreditClass and ProofID as empty strings.
            dtRetval.Columns.Add("IsEligible", Type.GetType("System.Boolean"))
            dtRetval.Columns.Add("EligibleDate", Type.GetType("System.DateTime"))
            dtRetval.Columns.Add("VendorTransactionID", Type.GetType("System.String"))
            dtRetval.Columns.Add("CreditClass", Type.GetType("System.String"))
            dtRetval.Columns.Add("ProofID", Type.GetType("System.String"))

            Dim objConnectionInfo As New wsNetworkIntegration.ContractInfo

            objConnectionInfo.ConnectionsRequested = 1

            ' dsCustomer is a local that starts as Nothing, so this branch runs on every call. It
            ' rebuilds mdsCustomer, mdsAddress, mdsContactComunication, mdsType, mdsContact and
            ' mdsBank from one CustomerListAll fetch, and later code finds its data in these
            ' datasets by table name.
            If dsCustomer Is Nothing Then
                dsCustomer = oWS.CustomerListAll(iCustomerID, cSession.DealerCode)
                mdsCustomer = New DataSet
                mdsAddress = New DataSet
                mdsContactComunication = New DataSet
                mdsType = New DataSet
                mdsContact = New DataSet
                mdsBank = New DataSet
                dsProof = New DataSet
                mdsCustomer.Merge(dsCustomer.Tables("tblcustomer"))
                mdsCustomer.Merge(dsCustomer.Tables("Contact"))
                mdsCustomer.Merge(dsCustomer.Tables("tblAddress"))
                mdsCustomer.Merge(dsCustomer.Tables("tblAddressIDlist"))
                mdsCustomer.Merge(dsCustomer.Tables("tblCustomerType"))
                mdsCustomer.Merge(dsCustomer.Tables("tblContactCommunication"))
                mdsAddress.Merge(dsCustomer.Tables("tblAddressbyObjectType"))
                mdsContactComunication.Merge(dsCustomer.Tables("tblContactCommunication"))
                mdsType.Merge(dsCustomer.Tables("tblCustomerType"))
                mdsContact.Merge(dsCustomer.Tables("Contact"))
                mdsBank.Merge(dsCustomer.Tables("tblBankAddress"))
                mdsBank.Merge(dsCustomer.Tables("tblCustomerBankAccount"))
                ' The bank address table is renamed to tblAddress inside mdsBank only; the
                ' addresses sent in the request come from mdsAddress instead.
                mdsBank.Tables("tblBankAddress").TableName = "tblAddress"


                Dim dsTable, dsTable1 As DataTable
                ' Proofs come from the proof grid's current view, and only rows whose Select
                ' column is True are copied.
                dsTable = CType(dgvProof.DataSource, DataView).ToTable
                dsTable1 = dsTable.Clone
                Dim xRows = (From proof In dsTable
                             Where proof.Field(Of Boolean)("Select") = True
                           Select proof)
                ' With at least one ticked row, the copy is named tblProof, the name that the
                ' proof checks and ProofList calls further down look up.
                If xRows.Count > 0 Then
                    dsTable1 = xRows.CopyToDataTable
                    dsTable1.TableName = "tblProof"
                End If
                dsProof.Merge(dsTable1)

            End If
            ' CustomerTypeID falls back to 0 when null. The value reaches Enum.Parse as text,
            ' which accepts a numeric string, so ID 2 becomes the CustomerType member whose value
            ' is 2.
            Dim dctype As Object = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0)("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0)("CustomerTypeID"))

            objConnectionInfo.ConsumerType = CType([Enum].Parse(GetType(wsNetworkIntegration.CustomerType), dctype), CustomerType)
            objConnectionInfo.OptOut = False

            ' The request ID joins the network dealer code, the workstation ID and the current
            ' tick count, then keeps only the first 25 characters. For example, D1000 plus
            ' workstation 12 plus an 18-digit tick count is exactly 25 characters; a longer dealer
            ' code drops trailing tick digits. strTransactionID keeps this local ID even after
            ' strNetworkVendorTransactionID is replaced by the vendor's ID.
            Dim strNetworkVendorTransactionID As String = netAuth.DealerCode & cSession.LogedInWorkstationID & (DateTime.Now.Ticks()).ToString
            Dim strTransactionID As String = ""

            If strNetworkVendorTransactionID.Length > 25 Then
                strNetworkVendorTransactionID = Mid(strNetworkVendorTransactionID, 1, 25)
            End If
            strTransactionID = strNetworkVendorTransactionID
            objConnectionInfo.TransactionID = strNetworkVendorTransactionID

            objConnectionInfo.Dealer = netAuth.UserName
            ' DealerContactName is filled only for a new connection for a customer who is not
            ' marked as existing, although the request itself is marked UPGRADE on the following
            ' lines in every case.
            If tConnectionType = ConnectionTypes.NEW_ And chkExistingCustomerf.Checked = False Then
                objConnectionInfo.DealerContactName = cboProductInformation.SelectedValue
            End If
            objConnectionInfo.DealerPersonCode = netAuth.Password
            objConnectionInfo.ConnectionType = wsNetworkIntegration.ConnectionType.UPGRADE

            Dim objCustomer As New wsNetworkIntegration.Customer

            ' Title is trimmed and upper-cased, and null name fields become empty strings.
            objCustomer.TitleName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("Title")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("Title")).ToString.Trim.ToUpper
            objCustomer.FirstName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("FirstName")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("FirstName"))
            objCustomer.LastName = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("LastName")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("LastName"))

            ' The middle name comes from the primary contact in the customer panel's dataset, not
            ' from mdsCustomer; with no primary contact it is left unset.
            If UcCustomerPanel2.mdsCustomer.Tables.Contains("Contact") Then
                Dim drContact() As DataRow = UcCustomerPanel2.mdsCustomer.Tables("Contact").Select("bPrimaryContact = 1")
                If drContact.Length > 0 Then
                    objCustomer.MiddleName = drContact(0).Item("MiddleName").ToString()
                End If
            End If
            objCustomer.Phone = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("Phone")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("Phone"))
            ' Branch code lookup: the session caches supplier site codes in tblSupplierSite and
            ' creates the empty table on first use. A cached row for process 13 is used directly.
            ' Otherwise the code is fetched for the logged-in site and appended under 13, so the
            ' next call finds it in the cache.
            If drEbusiness IsNot Nothing Then
                If drEbusiness.Length > 0 Then
                    If cSession.dsSupplierSite Is Nothing Then
                        cSession.dsSupplierSite = New DataSet
                        Dim dt As New DataTable("tblSupplierSite")
                        dt.Columns.Add("SiteID", Type.GetType("System.Int32"))
                        dt.Columns.Add("ProductID", Type.GetType("System.Int32"))
                        dt.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                        dt.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                        cSession.dsSupplierSite.Merge(dt)
                    End If
                    If cSession.dsSupplierSite IsNot Nothing Then
                        Dim Drs As DataRow() = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")
                        If Drs.Length > 0 Then
                            objConnectionInfo.BranchCode = IIf(IsDBNull(Drs(0).Item("SupplierSiteCode")), "", Drs(0).Item("SupplierSiteCode"))
                        Else
                            Dim dsSupplierSiteCode As DataSet
                            dsSupplierSiteCode = oWS.GetSupplierSiteCode(0, drEbusiness(0).Item("SupplierID"), cSession.LogedInSiteID, cSession.DealerCode)
                            If Not dsSupplierSiteCode Is Nothing AndAlso dsSupplierSiteCode.Tables.Contains("tblSupplierSite") AndAlso dsSupplierSiteCode.Tables("tblSupplierSite").Rows.Count > 0 Then
                                ' The cached row stores the site ID, a null product ID, the site
                                ' code and process 13, in the column order defined above.
                                cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), 13)
                                objConnectionInfo.BranchCode = IIf(IsDBNull(dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierSiteCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode"))
                            End If
                        End If
                    End If
                End If
            End If
            objCustomer.IsNetworkExists = True
            Dim lstConnections As New List(Of wsNetworkIntegration.Connection)
            Dim objConnection As New wsNetworkIntegration.Connection

            objConnection.PhoneNumber = strPhoneNumber
            lstConnections.Add(objConnection)
            objCustomer.Connections = lstConnections.ToArray()
            ' Numeric customer fields default to 0 and text fields to an empty string when null.
            objCustomer.TradingAsType = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
            objCustomer.Company = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
            objCustomer.CompanyVATNo = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
            objCustomer.EmployeeCountID = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))
            ' Under Option Compare Text, both Male and male give Gender 1. Any other value,
            ' including a null sex read as an empty string, gives 0.
            If IIf((IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("Sex"))), "", mdsCustomer.Tables("tblCustomer").Rows(0)("Sex")) = "Male" Then
                objCustomer.Gender = 1
            Else : objCustomer.Gender = 0
            End If
            Dim EmploymentStatus As Object = IIf(IsDBNull((mdsCustomer.Tables(0).Rows(0)("EmploymentStatusID"))), 0, (mdsCustomer.Tables(0).Rows(0)("EmploymentStatusID")))
            Dim azAccount As New wsNetworkIntegration.BankAccount
            azAccount.AccountHolder = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountHolder")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountHolder"))
            azAccount.AccountNumber = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountNumber")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountNumber"))
            azAccount.BranchIdentifier = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0)("BankSortCode")), "", mdsBank.Tables("tblCustomerBankAccount").Rows(0)("BankSortCode"))
            ' AccountAge is taken as a month count and turned into a start date by stepping back
            ' from now, so an age of 18 gives an AccountSince date 18 months ago. Zero or null
            ' leaves AccountSince unset. The same value is reused for the direct debit account
            ' below.
            Dim BankMonthDeference As Integer = IIf(IsDBNull(mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountAge")), 0, mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountAge"))
            If BankMonthDeference > 0 Then
                Dim bankAge As Date = DateAdd(DateInterval.Month, -BankMonthDeference, DateTime.Now)
                azAccount.AccountSince = bankAge
            End If
            objCustomer.BankAccount = azAccount

            ' Employment status is parsed the same way as customer type, with null mapped to 0.
            objCustomer.Status = CType([Enum].Parse(GetType(EmploymentStatusType), IIf(IsDBNull((mdsCustomer.Tables(0).Rows(0)("EmploymentStatusID"))), 0, (mdsCustomer.Tables(0).Rows(0)("EmploymentStatusID")))), EmploymentStatusType)
            ' TimeWithEmployer is also a month count, so 6 gives a CurrentEmploymentDateSince six
            ' months before now.
            Dim intEmploymentDurationForm As Integer = IIf(IsDBNull((mdsCustomer.Tables(0).Rows(0)("TimeWithEmployer"))), 0, (mdsCustomer.Tables(0).Rows(0)("TimeWithEmployer")))
            If intEmploymentDurationForm > 0 Then
                Dim empAge As Date = DateAdd(DateInterval.Month, -intEmploymentDurationForm, DateTime.Now)
                objCustomer.CurrentEmploymentDateSince = empAge
            End If

            ' The Specified flag follows the XML proxy convention: unless DOBSpecified is set, the
            ' date of birth is not sent.
            If Not IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("BirthDay")) Then
                objCustomer.DOB = mdsCustomer.Tables("tblCustomer").Rows(0)("BirthDay")
                objCustomer.DOBSpecified = True
            End If
            ' Proofs are attached only when the ticked-proof table has rows. An Applicant with no
            ' proofs stops every fresh vet call further down.
            If Not dsProof Is Nothing AndAlso dsProof.Tables("tblProof").Rows.Count > 0 Then
                objCustomer.Proofs = ProofList(dsProof).ToArray
            End If
            If Not IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0)("bOwnsCreditCard")) Then
                objCustomer.IsCreditCardHolder = Convert.ToBoolean(mdsCustomer.Tables(("tblCustomer")).Rows(0)("bOwnsCreditCard"))
            End If
            objConnectionInfo.Applicant = objCustomer

            Dim strCurrentCity As String = ""
            Dim strPreviousCity As String = ""
            Dim strCurrentAddress1 As String = ""
            Dim strCurrentAddress2 As String = ""
            Dim strCurrentAddress3 As String = ""
            Dim strCurrentAddress4 As String = ""
            Dim strCurrentPostCode As String = ""
            Dim strCurrentCountry As String = ""
            Dim strCurrentHouseName As String = ""
            Dim strPreviousHouseName As String = ""
            Dim strPreviousAddress1 As String = ""
            Dim strPreviousAddress2 As String = ""
            Dim strPreviousAddress3 As String = ""
            Dim strPreviousAddress4 As String = ""
            Dim strPreviousPostCode As String = ""
            Dim strPreviousCountry As String = ""
            Dim intCurrentDurationForm As Integer = 0
            Dim intPreviousDurationForm As Integer = 0
            ' Row 0 of the address table is the current address and row 1, if present, is the
            ' previous address; any further rows are ignored. DurationForm is a month count, with
            ' null read as 0.
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                drNewAddress = mdsAddress.Tables(0).Rows(0)

                strCurrentCity = mdsAddress.Tables(0).Rows(0)("City")
                strCurrentHouseName = mdsAddress.Tables(0).Rows(0)("HouseName").ToString()
                strCurrentAddress1 = mdsAddress.Tables(0).Rows(0)("AddressLine1")
                strCurrentAddress2 = (mdsAddress.Tables(0).Rows(0)("AddressLine2")).ToString()
                strCurrentAddress3 = mdsAddress.Tables(0).Rows(0)("AddressLine3").ToString()
                strCurrentAddress4 = mdsAddress.Tables(0).Rows(0)("AddressLine4").ToString()
                strCurrentPostCode = mdsAddress.Tables(0).Rows(0)("PostCode")
                strCurrentCountry = mdsAddress.Tables(0).Rows(0)("Country")
                intCurrentDurationForm = IIf(IsDBNull(mdsAddress.Tables(0).Rows(0)("DurationForm")), 0, mdsAddress.Tables(0).Rows(0)("DurationForm"))
            End If
            If mdsAddress.Tables(0).Rows.Count > 1 Then
                drPreviousAddress = mdsAddress.Tables(0).Rows(1)
                strPreviousCity = mdsAddress.Tables(0).Rows(1)("City")
                strPreviousHouseName = mdsAddress.Tables(0).Rows(1)("HouseName").ToString()
                strPreviousAddress1 = mdsAddress.Tables(0).Rows(1)("AddressLine1")
                strPreviousAddress2 = (mdsAddress.Tables(0).Rows(1)("AddressLine2")).ToString()
                strPreviousAddress3 = mdsAddress.Tables(0).Rows(1)("AddressLine3").ToString()
                strPreviousAddress4 = mdsAddress.Tables(0).Rows(1)("AddressLine4").ToString()
                strPreviousPostCode = mdsAddress.Tables(0).Rows(1)("PostCode")
                strPreviousCountry = mdsAddress.Tables(0).Rows(1)("Country")
                intPreviousDurationForm = IIf(IsDBNull(mdsAddress.Tables(0).Rows(1)("DurationForm")), 0, mdsAddress.Tables(0).Rows(1)("DurationForm"))
            End If
            ' drNewAddress is set whenever a first address row exists, so this holds when that row
            ' exists or a city was read.
            If strCurrentCity <> "" Or Not drNewAddress Is Nothing Then
                Dim objCurrentAddressInfo As New wsNetworkIntegration.Address()
                objCurrentAddressInfo.HouseName = strCurrentHouseName
                objCurrentAddressInfo.AddressLine1 = strCurrentAddress1
                objCurrentAddressInfo.AddressLine2 = strCurrentAddress2
                objCurrentAddressInfo.AddressLine3 = strCurrentAddress3
                objCurrentAddressInfo.AddressLine4 = strCurrentAddress4
                objCurrentAddressInfo.PostCode = strCurrentPostCode
                objCurrentAddressInfo.City = strCurrentCity
                objCurrentAddressInfo.Country = strCurrentCountry
                ' Residential status is read from the customer row and parsed like the other
                ' enums, with null mapped to 0.
                Dim Residential As Object = IIf(IsDBNull((mdsCustomer.Tables(0).Rows(0)("ResedentialStatusID"))), 0, (mdsCustomer.Tables(0).Rows(0)("ResedentialStatusID")))
                objCurrentAddressInfo.Status = CType([Enum].Parse(GetType(ResidentialStatusType), Residential), ResidentialStatusType)
                objCurrentAddressInfo.StatusSpecified = True
                ' A positive duration gives a DateSince that many months back and marks it as
                ' sent. Otherwise DateSince is set to now but flagged as not specified, so it is
                ' left out of the request.
                If intCurrentDurationForm > 0 Then
                    Dim curAddAge As Date = DateAdd(DateInterval.Month, -intCurrentDurationForm, DateTime.Now)
                    objCurrentAddressInfo.DateSince = curAddAge
                    objCurrentAddressInfo.DateSinceSpecified = True
                Else
                    objCurrentAddressInfo.DateSince = DateTime.Now
                    objCurrentAddressInfo.DateSinceSpecified = False
                End If
                objConnectionInfo.CurrentAddress = objCurrentAddressInfo
            End If
            If strPreviousCity <> "" Or Not drPreviousAddress Is Nothing Then
                Dim objPreviousAddress As New wsNetworkIntegration.Address()
                objPreviousAddress.HouseName = strPreviousHouseName
                objPreviousAddress.AddressLine1 = strPreviousAddress1
                objPreviousAddress.AddressLine2 = strPreviousAddress2
                objPreviousAddress.AddressLine3 = strPreviousAddress3
                objPreviousAddress.AddressLine4 = strPreviousAddress4
                objPreviousAddress.PostCode = strPreviousPostCode
                objPreviousAddress.City = strPreviousCity
                objPreviousAddress.Country = strPreviousCountry

                If intPreviousDurationForm > 0 Then
                    Dim preAddAge As Date = DateAdd(DateInterval.Month, -intPreviousDurationForm, DateTime.Now)
                    objPreviousAddress.DateSince = preAddAge
                    objPreviousAddress.DateSinceSpecified = True
                Else
                    objPreviousAddress.DateSince = DateTime.Now
                    objPreviousAddress.DateSinceSpecified = False
                End If
                ' Only one previous address is sent, as a one-element array that the
                ' PreviousAddressVet handling below updates in place.
                objConnectionInfo.PreviousAddresses = New wsNetworkIntegration.Address() {objPreviousAddress}
            End If

            Dim objPayment As New wsNetworkIntegration.Payment
            ' Payment index 1 sends a debit card with no bank details. Any other index, including
            ' -1, sends direct debit with the customer's first bank account.
            If cmbPaymentBy.SelectedIndex = 1 Then
                objPayment.PaymentMethod = wsNetworkIntegration.PaymentMethod.DebitCard
            Else
                objPayment.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit
                Dim bankAccount As New wsNetworkIntegration.BankAccount
                bankAccount.AccountHolder = IIf(IsDBNull((mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountHolder"))), "", (mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountHolder")))
                bankAccount.AccountNumber = IIf(IsDBNull((mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountNumber"))), "", (mdsBank.Tables("tblCustomerBankAccount").Rows(0)("AccountNumber")))
                bankAccount.SortCode = IIf(IsDBNull((mdsBank.Tables("tblCustomerBankAccount").Rows(0)("BankSortCode"))), "", (mdsBank.Tables("tblCustomerBankAccount").Rows(0)("BankSortCode")))

                If BankMonthDeference > 0 Then
                    Dim bankAge As Date = DateAdd(DateInterval.Month, -BankMonthDeference, DateTime.Now)
                    bankAccount.AccountSince = bankAge
                End If
                objPayment.BankAccount = bankAccount
            End If
            objConnectionInfo.paymentInformation = objPayment

            ' pNACInfo is created before the label, so after a jump back to ReDo the stored-result
            ' branch reuses the last reply object and overwrites its list and flags.
            Dim pNACInfo As New wsNetworkIntegration.BusinessObjectOutOfContractInfo
' Control returns here after an address choice. With no stored record, the updated request is
' vetted again. With a stored record, the same reuse question comes back, because dsCreditCheck is
' not reloaded.
ReDo:
            If dsCreditCheck.Tables(0).Rows.Count > 0 Then
                Dim intConnectionsRequested As Integer = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCreditCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                Dim dresponse As DialogResult = Windows.Forms.DialogResult.Cancel

                ' When no existing phone number is selected and no new one is typed, the stored
                ' result is reused without asking.
                If Me.cmbCalritroExistingPhoneNo.SelectedIndex = -1 And txtNewPhoneNumber.Text = "" Then
                    dresponse = Windows.Forms.DialogResult.Yes
                Else
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    ' Yes reuses the stored result, No runs a fresh vet, and Cancel returns
                    ' Nothing.
                    dresponse = MessageBox.Show("The customer has already been credit checked for the given phone number. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If

                If dresponse = Windows.Forms.DialogResult.No Then
                    ' Proofs are attached again before the count check, so the count reflects the
                    ' grid rows ticked when the method started.
                    If dsProof IsNot Nothing AndAlso dsProof.Tables("tblProof").Rows.Count > 0 Then
                        objCustomer.Proofs = ProofList(dsProof).ToArray
                    End If
                    Dim intProofCount As Integer
                    If objConnectionInfo.Applicant Is Nothing Then
                        intProofCount = 0
                    ElseIf objConnectionInfo.Applicant.Proofs Is Nothing Then
                        intProofCount = 0
                    Else
                        intProofCount = objConnectionInfo.Applicant.Proofs.Count
                    End If
                    ' A fresh vet needs at least one proof. Without one, the button is re-enabled,
                    ' the credit-check timer is stopped and Nothing is returned.
                    If intProofCount = 0 Then
                        gbAbortPregressThread = True

                        mCommon.MsgBox("No proof(s) submitted", MsgBoxStyle.Information, "salestar connect")
                        btnCreditCheck.Enabled = True
                        tmrCreditCheck.Stop()
                        Return Nothing
                    End If

                    pNACInfo = service.VetConsumer(EE_NETWORK_ID, objConnectionInfo, serAuth, netAuth)

                ElseIf dresponse = Windows.Forms.DialogResult.Yes Then
                    ' The stored credit-check row is rebuilt into a ContractInfo and wrapped as if
                    ' it were a service reply, so the shared result handling below treats both
                    ' paths alike.
                    Try
                        bIsRecheDed = True
                        Dim lstContractInfo As New List(Of wsNetworkIntegration.ContractInfo)
                        Dim objContractInfo As New wsNetworkIntegration.ContractInfo
                        objContractInfo.ConnectionsRequested = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("ConnectionsRequested")), 0, dsCreditCheck.Tables(0).Rows(0)("ConnectionsRequested"))
                        objContractInfo.ExternalTransactionID = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                        objContractInfo.TransactionID = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dsCreditCheck.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                        objContractInfo.ConnectionStatus = CType(dsCreditCheck.Tables(0).Rows(0)("Status"), NetworkConnectionStatus)
                        objContractInfo.MaxMRCThreshold = Decimal.Parse(IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("MaxMRCThreshold")), 0, dsCreditCheck.Tables(0).Rows(0)("MaxMRCThreshold")))
                        objContractInfo.ApplyMRCThreshold = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("ApplyMRCThreshold")), "", dsCreditCheck.Tables(0).Rows(0)("ApplyMRCThreshold"))
                        objContractInfo.CurrentStackId = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("CurrentStackId")), "", dsCreditCheck.Tables(0).Rows(0)("CurrentStackId"))
                        objContractInfo.UpgradeEligibilityStatus = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("UpgradeEligibilityStatus")), "", dsCreditCheck.Tables(0).Rows(0)("UpgradeEligibilityStatus"))

                        Dim intPaymentBy As Integer
                        ' The payment combo is set to the stored PaymentTypeID, keeping its
                        ' current index when that column is null.
                        intPaymentBy = IIf(IsDBNull(dsCreditCheck.Tables(0).Rows(0)("PaymentTypeID")), cmbPaymentBy.SelectedIndex, dsCreditCheck.Tables(0).Rows(0)("PaymentTypeID"))
                        cmbPaymentBy.SelectedIndex = intPaymentBy
                        If Not IsDBNull(dsCreditCheck.Tables(0).Rows(0)("ProofID")) AndAlso dsCreditCheck.Tables(0).Rows(0)("ProofID") <> "" Then
                            ' ProofID holds comma-separated id|type pairs in the format written at
                            ' the end of this method. For ,12|3,15|1 the leading empty entry is
                            ' skipped, the grid rows with ProofID 12 and 15 are ticked with types
                            ' 3 and 1, and two CustomerProof entries are built. Pairs without
                            ' exactly one bar are ignored.
                            Dim strArray() As String = dsCreditCheck.Tables(0).Rows(0)("ProofID").ToString().Split(",")
                            If strArray.Length > 0 Then
                                For Each srtconarray As String In strArray
                                    If srtconarray = "" Then
                                        Continue For
                                    Else
                                        Dim subArray() As String = srtconarray.Split("|")
                                        If subArray.Length = 2 Then
                                            Dim drs As DataRow()
                                            drs = dsProofHolder.Tables(0).Select("ProofID =" & subArray(0))
                                            If drs.Length > 0 Then
                                                drs(0).Item("Select") = True
                                                drs(0).Item("ProofTypeID") = subArray(1)
                                            End If
                                            If lstProof Is Nothing Then lstProof = New List(Of CustomerProof)
                                            If objContractInfo.Applicant Is Nothing Then
                                                Dim newCustomer As New wsNetworkIntegration.Customer
                                                objContractInfo.Applicant = newCustomer
                                            End If
                                            Dim myproof As New CustomerProof
                                            myproof.ProofID = CType(subArray(0), Integer)
                                            myproof.ProofType = CType(subArray(1), Integer)
                                            lstProof.Add(myproof)
                                        End If
                                    End If
                                Next
                                ' Applicant is created only when a valid pair was seen, and
                                ' lstProof is created at the same point, so the list exists
                                ' whenever it is converted here.
                                If Not objContractInfo.Applicant Is Nothing Then
                                    objContractInfo.Applicant.Proofs = lstProof.ToArray
                                End If

                            End If
                        End If

                        Dim objCreditCheck As New wsNetworkIntegration.CreditCheck()
                        objCreditCheck.CreditClass = dsCreditCheck.Tables(0).Rows(0)("CreditClass")
                        objCreditCheck.DepositAmount = dsCreditCheck.Tables(0).Rows(0)("DepositAmount")
                        objContractInfo.CreditCheck = objCreditCheck
                        lstContractInfo.Add(objContractInfo)
                        pNACInfo.BusinessObjectList = lstContractInfo.ToArray()
                        pNACInfo.IsError = False
                        ' ErrorCode mirrors the stored status for 1, 6 and 7; for any other status
                        ' it keeps the value already on pNACInfo.
                        If objContractInfo.ConnectionStatus = 1 Then
                            pNACInfo.ErrorCode = 1
                        ElseIf objContractInfo.ConnectionStatus = 7 Then
                            pNACInfo.ErrorCode = 7
                        ElseIf objContractInfo.ConnectionStatus = 6 Then
                            pNACInfo.ErrorCode = 6
                        End If
                    Catch ex As Exception
                        ' Any failure while rebuilding the stored result, such as a missing column
                        ' or a value that does not convert, falls back to a fresh vet under the
                        ' same proof requirement.
                        mCommon.MsgBox("The previous credit result cannot be used for this connection type. Customer will be credit checked again", MsgBoxStyle.Information, "salestar connect")
                        If objConnectionInfo.Applicant Is Nothing OrElse objConnectionInfo.Applicant.Proofs Is Nothing OrElse objConnectionInfo.Applicant.Proofs.Count = 0 Then
                            gbAbortPregressThread = True
                            mCommon.MsgBox("No proof(s) submitted", MsgBoxStyle.Information, "salestar connect")
                            btnCreditCheck.Enabled = True
                            tmrCreditCheck.Stop()
                            Return Nothing
                        End If
                        pNACInfo = service.VetConsumer(EE_NETWORK_ID, objConnectionInfo, serAuth, netAuth)
                    End Try
                ElseIf dresponse = Windows.Forms.DialogResult.Cancel Then
                    Return Nothing
                End If
            Else
                ' With no stored record, a fresh vet always runs, provided at least one proof is
                ' attached.
                Dim intProofCount As Integer
                If objConnectionInfo.Applicant Is Nothing Then
                    intProofCount = 0
                ElseIf objConnectionInfo.Applicant.Proofs Is Nothing Then
                    intProofCount = 0
                Else
                    intProofCount = objConnectionInfo.Applicant.Proofs.Count
                End If
                If intProofCount = 0 Then
                    gbAbortPregressThread = True
                    mCommon.MsgBox("No proof(s) submitted", MsgBoxStyle.Information, "salestar connect")
                    btnCreditCheck.Enabled = True
                    tmrCreditCheck.Stop()
                    Return Nothing
                End If
                pNACInfo = service.VetConsumer(EE_NETWORK_ID, objConnectionInfo, serAuth, netAuth)
            End If
            ' On a non-error reply, the vendor's ExternalTransactionID replaces the request ID in
            ' both the reply and strNetworkVendorTransactionID before the transaction is saved.
            If Not pNACInfo Is Nothing Then
                If pNACInfo.IsError = False Then
                    pNACInfo.BusinessObjectList(0).TransactionID = pNACInfo.BusinessObjectList(0).ExternalTransactionID
                    strNetworkVendorTransactionID = pNACInfo.BusinessObjectList(0).ExternalTransactionID
                    SaveNetworkIntegTransaction(iCustomerID, iSaleOrderID, pNACInfo, strNetworkVendorTransactionID, ConnectionID, strPhoneNumber)
                    Dim pendingResponse As wsNetworkIntegration.BusinessObjectOutOfContractInfo = pNACInfo
                    ' ErrorCode 6 starts status polling with QueryStatus, keyed by the local
                    ' request ID and the vendor ID joined by a bar.
                    If pNACInfo.ErrorCode = 6 Then
                        If pRetval >= 0 Then
                            ' The For bound is fixed when the loop starts, so decrementing pRetval
                            ' does not shorten this loop; it only leaves fewer polls for a later
                            ' pass after ReDo. With pRetval 3, at most three polls run, ending
                            ' early at the first non-error reply whose ErrorCode is not 6.
                            For counter As Integer = 0 To pRetval - 1
                                pNACInfo = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                pNACInfo = service.QueryStatus(1, strTransactionID & "|" & strNetworkVendorTransactionID, serAuth, netAuth)
                                pRetval -= 1
                                If Not pNACInfo Is Nothing Then
                                    If pNACInfo.IsError = False Then
                                        If pNACInfo.ErrorCode <> 6 Then
                                            If Not pNACInfo.Status Is Nothing And pNACInfo.ErrorCode <> 1 Then
                                                gbAbortPregressThread = True
                                                mCommon.MsgBox(pNACInfo.Status.ToString, MsgBoxStyle.Information, "salestar connect")
                                            End If
                                            Exit For
                                        End If
                                    ElseIf Not pNACInfo.Status Is Nothing AndAlso pNACInfo.IsError = True Then
                                        strNetworkVendorTransactionID = ""
                                        gbAbortPregressThread = True
                                        mCommon.MsgBox(pNACInfo.Status.ToString, MsgBoxStyle.Information, "salestar connect")
                                        Return Nothing
                                    End If
                                End If
                            Next
                        End If
                        ' If polling ended on a null or error reply, the original pending reply is
                        ' restored before the second save, so the code below always works on a
                        ' non-null reply.
                        If pNACInfo Is Nothing OrElse pNACInfo.IsError Then
                            pNACInfo = pendingResponse
                        End If
                        SaveNetworkIntegTransaction(iCustomerID, iSaleOrderID, pNACInfo, strNetworkVendorTransactionID, ConnectionID, strPhoneNumber)
                    End If
                    ' Any non-blank status text is shown, except when ErrorCode is 1.
                    If Not pNACInfo.Status Is Nothing And pNACInfo.ErrorCode <> 1 Then
                        If pNACInfo.Status.ToString.Trim <> "" Then
                            gbAbortPregressThread = True
                            mboolWaitResponse = False
                            mCommon.MsgBox(pNACInfo.Status.ToString, MsgBoxStyle.Information, "salestar connect")
                        End If
                    End If
                    ' An address-vet status means several addresses matched. The candidates come
                    ' from the first contact of the reply's applicant. The chosen key and fields
                    ' are copied into the request's current address, and control jumps back to
                    ' ReDo to resend.
                    If pNACInfo.BusinessObjectList(0).ConnectionStatus = NetworkConnectionStatus.NewAddressVet Then
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim objfrmMultipleAddresses As New Calritro.View.Customer.frmMultipleAddresses
                        Dim lstAddress As New List(Of wsNetworkIntegration.Address)
                        For Each addr In pNACInfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstAddress.Add(addr)
                        Next
                        objfrmMultipleAddresses.ListAddress = lstAddress
                        objfrmMultipleAddresses.ShowDialog()
                        ' Only the key of the address chosen in the dialog is used; the field
                        ' values are then copied from the matching candidate in lstAddress.
                        Dim addressKey As wsNetworkIntegration.Address = objfrmMultipleAddresses.Address
                        objfrmMultipleAddresses.Dispose()
                        objConnectionInfo.CurrentAddress.AddressKey = addressKey.AddressKey
                        For Each selAdd As wsNetworkIntegration.Address In lstAddress
                            If selAdd.AddressKey = addressKey.AddressKey Then
                                objConnectionInfo.CurrentAddress.PostCode = selAdd.PostCode
                                objConnectionInfo.CurrentAddress.AddressLine1 = selAdd.AddressLine1
                                objConnectionInfo.CurrentAddress.AddressLine2 = selAdd.AddressLine2
                                objConnectionInfo.CurrentAddress.AddressLine3 = selAdd.AddressLine3
                                objConnectionInfo.CurrentAddress.AddressLine4 = selAdd.AddressLine4
                                objConnectionInfo.CurrentAddress.City = selAdd.City
                                objConnectionInfo.CurrentAddress.State = selAdd.State
                                Exit For
                            End If
                        Next
                        GoTo ReDo
                    ElseIf pNACInfo.BusinessObjectList(0).ConnectionStatus = NetworkConnectionStatus.PreviousAddressVet Then
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim objfrmMultipleAddresses As New Calritro.View.Customer.frmMultipleAddresses
                        Dim lstAddress As New List(Of wsNetworkIntegration.Address)
                        For Each addr In pNACInfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstAddress.Add(addr)
                        Next
                        objfrmMultipleAddresses.ListAddress = lstAddress
                        objfrmMultipleAddresses.ShowDialog()
                        Dim addressKey As wsNetworkIntegration.Address = objfrmMultipleAddresses.Address
                        objfrmMultipleAddresses.Dispose()
                        objConnectionInfo.PreviousAddresses(0).AddressKey = addressKey.AddressKey
                        For Each selAdd As wsNetworkIntegration.Address In lstAddress
                            If selAdd.AddressKey = addressKey.AddressKey Then
                                objConnectionInfo.PreviousAddresses(0).PostCode = selAdd.PostCode
                                objConnectionInfo.PreviousAddresses(0).AddressLine1 = selAdd.AddressLine1
                                objConnectionInfo.PreviousAddresses(0).AddressLine2 = selAdd.AddressLine2
                                objConnectionInfo.PreviousAddresses(0).AddressLine3 = selAdd.AddressLine3
                                objConnectionInfo.PreviousAddresses(0).AddressLine4 = selAdd.AddressLine4
                                objConnectionInfo.PreviousAddresses(0).City = selAdd.City
                                objConnectionInfo.PreviousAddresses(0).State = selAdd.State
                                Exit For
                            End If
                        Next
                        GoTo ReDo
                    End If

                    If Not pNACInfo Is Nothing Then
                        SetCreditCheckresults(pNACInfo)
                    End If
                    ' Replies with status 1, 3, 6 or 7 are recorded as credit checks. A new record
                    ' is inserted with ID -1, unless the result came from a stored row, in which
                    ' case that row's NetworkIntegCreditCheckID is updated.
                    If (pNACInfo.BusinessObjectList(0).ConnectionStatus = 1 _
                                OrElse pNACInfo.BusinessObjectList(0).ConnectionStatus = 6 _
                                OrElse pNACInfo.BusinessObjectList(0).ConnectionStatus = 3 _
                                OrElse pNACInfo.BusinessObjectList(0).ConnectionStatus = 7) Then

                        If dsCreditCheck.Tables(0).Rows.Count = 0 Then
                            SaveNetworkIntegCreditCheck(pNACInfo, -1, Convert.ToInt32(iCustomerID), strPhoneNumber.ToString)
                        ElseIf bIsRecheDed Then
                            SaveNetworkIntegCreditCheck(pNACInfo, dsCreditCheck.Tables(0).Rows(0)("NetworkIntegCreditCheckID"), Convert.ToInt32(iCustomerID), strPhoneNumber.ToString)
                        Else
                            SaveNetworkIntegCreditCheck(pNACInfo, -1, Convert.ToInt32(iCustomerID), strPhoneNumber.ToString)
                        End If
                        bIsRecheDed = False
                    End If
                    ' Only status 1 counts as eligible: the connection is saved through
                    ' ConnectionForEligibilityCheckSave, and the returned row carries the vendor
                    ' ID, the credit class and the proofs.
                    If pNACInfo.BusinessObjectList(0).ConnectionStatus = 1 Then
                        Dim dtConnectionUpgrade As DataTable = TblUpdateUpgradeCreditCheckResultTotblConnection()
                        dtConnectionUpgrade.Rows.Add(5, ConnectionID, 1, DBNull.Value)

                        Dim dsConnect As New DataSet
                        dsConnect.Merge(dtConnectionUpgrade)
                        oWS.ConnectionForEligibilityCheckSave(dsConnect, True, cSession.DealerCode)

                        Dim strIDs As String = ""
                        If Not pNACInfo.BusinessObjectList(0).Applicant Is Nothing AndAlso Not pNACInfo.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso pNACInfo.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                            For Each getNA1CUstomerProof As wsNetworkIntegration.CustomerProof In pNACInfo.BusinessObjectList(0).Applicant.Proofs
                                ' Each proof appends ,id|type, so proofs 12 of type 3 and 15 of
                                ' type 1 give ,12|3,15|1, the format the stored-result branch
                                ' parses.
                                strIDs += "," & getNA1CUstomerProof.ProofID & "|" & getNA1CUstomerProof.ProofType
                            Next
                        End If
                        dtRetval.Rows.Add(True, DBNull.Value, strNetworkVendorTransactionID, pNACInfo.BusinessObjectList(0).CreditCheck.CreditClass, strIDs)
                        Return dtRetval
                    Else
                        ' Any other status returns an ineligible row holding the local request ID
                        ' rather than the vendor's.
                        dtRetval.Rows.Add(False, DBNull.Value, strTransactionID, "", "")
                        Return dtRetval
                    End If
                Else
                    ' An error reply clears the wait flags and passes its status text, or an empty
                    ' string, to NewBankValidator; the method then returns Nothing.
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    NewBankValidator(IIf(pNACInfo.Status Is Nothing, "", pNACInfo.Status))
                End If

            End If
            ' Reached after an error reply or a null reply, and both give Nothing.
            bIsRecheDed = False
            Return Nothing
        Catch ex As Exception
            ' Any exception above clears the wait flags, shows its message and returns Nothing, so
            ' the caller sees the same result as a cancel.
            mboolWaitResponse = False
            gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
End Class
