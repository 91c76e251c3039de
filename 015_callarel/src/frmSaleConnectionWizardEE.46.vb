' Builds the contract request (ContractInfo) that is sent to the network integration web service,
' drawing on the form's controls, the customer panel (UcCustomerPanel2) and session caches. It
' first reads eBusiness process row 14 for the service URL and login, and creates netAuth and
' serAuth the first time they are needed. It then picks a vendor transaction ID, either reused
' from an existing connection row or newly generated, and resolves the branch code through the
' cached supplier site table. When bGetServiceOnly is True it stops after the contract header and
' handset option; otherwise it goes on to add the applicant, proofs, addresses and payment. Option
' Compare Text makes every string "=" and "<>" test below case-insensitive, so "female" and "YES"
' still match.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.SqlClient
Imports calritro.cardtransaction
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region " FillContractInfo "

    ''' <summary>
    ''' Returns False only when no process row 14 exists: the Exit Function leaves the Boolean
    ''' result at its default. Every other path ends with Return True. Failures in the web service
    ''' calls, table lookups or type conversions surface as exceptions, not as False.
    ''' Application.DoEvents is called between steps so the UI keeps pumping messages during the
    ''' slow web service calls.
    ''' </summary>
    Private Function FillContractInfo(ByVal bGetServiceOnly As Boolean) As Boolean

        Dim dtStartTime As DateTime = Date.Now
        Dim blnResult As Boolean = False
        ' Cleared at the start of every build, so nothing from a previous call is carried over.
        lstProofIDCreditCheck = Nothing
        Dim blnIsExistingVendorTransactionID As Boolean = False
        Dim blnIsAddressFound As Boolean = False
        Dim blnIsValid As Boolean
        Dim dtExpiryDate As Date
        Dim arrValues() As String
        Dim oServiceOption As wsNetworkIntegration.BusinessObjectOutOfServiceOption
        Dim oPricePlan As wsNetworkIntegration.BusinessObjectOutOfPricePlan
        Dim iRetry As Integer
        Dim SuplSiteCode As DataSet
        ' The process row with ID 14 holds the endpoint address, resend attempts and login used
        ' for the web service; all three are read from the first matching row only.
        Dim drMobile() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=14")
        Application.DoEvents()
        If drMobile.Length > 0 Then
            service = New wsNetworkIntegration.NetworkService

            service.Timeout = 600000
            ' DBNull values fall back to an empty string, so the URL, LoginID and Password fields
            ' are never Nothing after this block.
            service.Url = IIf(IsDBNull(drMobile(0)("AddressToSend")), "", drMobile(0)("AddressToSend").ToString)
            iRetry = IIf(IsDBNull(drMobile(0)("ReSendAttempts")), 0, drMobile(0)("ReSendAttempts").ToString)

            ' The URL and credentials are also kept in form-level fields, and the credentials are
            ' used below when serAuth is first built.
            strWsTPointNetwrokServiceURL = IIf(IsDBNull(drMobile(0)("AddressToSend")), "", drMobile(0)("AddressToSend").ToString)
            strWsTPointNetwrokServiceUserName = IIf(IsDBNull(drMobile(0)("LoginID")), "", drMobile(0)("LoginID"))
            strWsTPointNetwrokServicePassword = IIf(IsDBNull(drMobile(0)("Password")), "", drMobile(0)("Password"))
        Else
            ' Missing configuration clears the wait flag and raises the abort flag for the
            ' progress thread before the message is shown. This lets any waiting progress display
            ' end.
            mboolWaitResponse = False
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
            Exit Function
        End If
        Application.DoEvents()
        ' netAuth is built only once per form instance, from the dealer's network password row for
        ' EE_NETWORK_ID. Rows(0) requires the lookup to return at least one row. Its DealerCode
        ' seeds new transaction IDs, and its UserName and Password become ContractInfo.Dealer and
        ' DealerPersonCode.
        If netAuth Is Nothing Then
            Dim dsNettworkPassword As DataSet = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
            netAuth = New wsNetworkIntegration.Authentication
            netAuth.UserName = IIf(IsDBNull(dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
            netAuth.Password = IIf(IsDBNull(dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
            netAuth.DealerCode = IIf(IsDBNull(dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsNettworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
        End If
        Application.DoEvents()
        ' serAuth combines the session dealer code with the process row login. Like netAuth, it is
        ' created only while the field is Nothing and is then reused.
        If serAuth Is Nothing Then
            serAuth = New wsNetworkIntegration.Authentication
            serAuth.DealerCode = cSession.DealerCode
            serAuth.UserName = strWsTPointNetwrokServiceUserName
            serAuth.Password = strWsTPointNetwrokServicePassword
        End If
        Application.DoEvents()
        ' Val reads leading digits and ignores the rest, so "3a" gives 3 and non-numeric text
        ' gives 0.
        ContractInfo.ConnectionsRequested = CInt(Val(txtNumberOfConnectionsRequired.Text))
        ' A null CustomerTypeID becomes 0. Enum.Parse receives the number as a string, and a
        ' numeric string is accepted even when no CustomerType member has that value.
        Dim oTypeID As Object = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0)("CustomerTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0)("CustomerTypeID"))
        ContractInfo.ConsumerType = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.CustomerType), oTypeID), wsNetworkIntegration.CustomerType)
        ContractInfo.OptOut = False
        Application.DoEvents()
        ' For a new connection, only connection rows for the current tariff's eBusiness process
        ' are searched. When editing, every connection row is searched. In both cases the first
        ' non-blank NetworkVendorTransactionID is reused, so the same ID is sent again rather than
        ' a fresh one.
        If bIsEditConnection = False Then

            'Below code is added to prevent sending duplicate ID for activation 

            If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim drService() As DataRow = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                Dim IRow As Integer = 0
                While (IRow < drService.Length)
                    Dim drtemp As DataRow = drService(IRow)
                    If Not IsDBNull(drtemp("NetworkVendorTransactionID")) Then
                        If drtemp("NetworkVendorTransactionID").ToString.Trim <> "" Then
                            strVendorTransactionID = IIf(IsDBNull(drtemp("NetworkVendorTransactionID")), "", drtemp("NetworkVendorTransactionID"))
                            blnIsExistingVendorTransactionID = True
                            Exit While
                        End If
                    End If
                    IRow += 1
                End While
            End If
        Else
            'get actiavte service dtls from 
            If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                For Each drConnection As DataRow In dtConnection.Rows
                    If Not IsDBNull(drConnection("NetworkVendorTransactionID")) Then
                        If drConnection("NetworkVendorTransactionID").ToString.Trim <> "" Then
                            strVendorTransactionID = IIf(IsDBNull(drConnection("NetworkVendorTransactionID")), "", drConnection("NetworkVendorTransactionID"))

                            blnIsExistingVendorTransactionID = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        Application.DoEvents()
        Dim strVendTranID As String = ""
        ' A fresh ID is generated only when no existing ID was found and a full build was
        ' requested. For example, dealer code "D12", workstation 7 and a 19-digit tick count give
        ' a 23-character ID.
        If (Not blnIsExistingVendorTransactionID) AndAlso Not bGetServiceOnly Then
            strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & Date.Now.Ticks.ToString
        End If
        ' IDs longer than 25 characters keep their first 25 (Mid is 1-based). In service-only mode
        ' the ID is left untouched. strVendorTransactionID must already hold a string here,
        ' because .Length is read from it.
        If strVendorTransactionID.Length > 25 AndAlso Not bGetServiceOnly Then
            strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
        End If
        strVendTranID = strVendorTransactionID
        Application.DoEvents()
        If drMobile.Length > 0 Then
            ' The supplier site cache is created on first use with a fixed four-column schema.
            ' Merge adds it to the session dataset so later lookups can find "tblSupplierSite".
            If cSession.dsSupplierSite Is Nothing Then
                cSession.dsSupplierSite = New DataSet
                Dim tblSupplierSites As New DataTable("tblSupplierSite")
                tblSupplierSites.Columns.Add("SiteID", Type.GetType("System.Int32"))
                tblSupplierSites.Columns.Add("ProductID", Type.GetType("System.Int32"))
                tblSupplierSites.Columns.Add("SupplierSiteCode", Type.GetType("System.String"))
                tblSupplierSites.Columns.Add("EBusinessProcessID", Type.GetType("System.Int32"))
                cSession.dsSupplierSite.Merge(tblSupplierSites)
            End If
            If cSession.dsSupplierSite IsNot Nothing Then
                ' The cache is filtered on EBusinessProcessID alone, so the first cached row for
                ' this process supplies the branch code whatever its SiteID.
                Dim drSupplierSiteCode() As DataRow = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = " & EE_EBUSINESS_PROCESS_ID.ToString)

                If drSupplierSiteCode.Length > 0 Then
                    ContractInfo.BranchCode = IIf(IsDBNull(drSupplierSiteCode(0)("SupplierSiteCode")), "", drSupplierSiteCode(0)("SupplierSiteCode"))
                Else
                    ' On a cache miss the supplier site code is fetched once. It is then stored
                    ' with the logged-in site and a null ProductID so the next call hits the
                    ' cache. If the fetch returns no rows, BranchCode keeps its previous value.
                    SuplSiteCode = Common.oWS.GetSupplierSiteCode(0, drMobile(0)("SupplierID"), cSession.LogedInSiteID, cSession.DealerCode)
                    Application.DoEvents()
                    If SuplSiteCode IsNot Nothing AndAlso SuplSiteCode.Tables.Contains("tblSupplierSite") AndAlso SuplSiteCode.Tables("tblSupplierSite").Rows.Count > 0 Then
                        cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, DBNull.Value, IIf(IsDBNull(SuplSiteCode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", SuplSiteCode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), EE_EBUSINESS_PROCESS_ID)
                        ContractInfo.BranchCode = IIf(IsDBNull(SuplSiteCode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode")), "", SuplSiteCode.Tables("tblSupplierSite").Rows(0)("SupplierSiteCode"))
                    End If
                End If
            End If
        End If

        Application.DoEvents()
        ContractInfo.TransactionID = strVendorTransactionID
        ContractInfo.Dealer = netAuth.UserName
        ContractInfo.DealerPersonCode = netAuth.Password
        ' DealerContactName is set only for new or migrate connections where the existing-customer
        ' box is unchecked. Or and And here evaluate both operands.
        If (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) And Not chkExistingCustomerf.Checked Then
            ContractInfo.DealerContactName = cboProductInformation.SelectedValue

        End If

        ' Connection types map to codes: NEW_ is 1, UPGRADE is 2 and PREPAY is 4. Any other type
        ' leaves ConnectionType unchanged.
        If tConnectionType = mCommon.ConnectionTypes.NEW_ Then
            ContractInfo.ConnectionType = 1
        ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
            ContractInfo.ConnectionType = 2
        ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
            ContractInfo.ConnectionType = 4
        ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then

            ' For MIGRATE the upgrade selection picks the code: 5 gives 5, EE_NETWORK_ID gives 6
            ' and 4 gives 7. The checks run in order, so a later match overwrites an earlier one.
            ' An unmatched selection leaves the previous code in place.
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
        ' Service-only mode sends the transaction ID as both external and internal ID and sets the
        ' handset option. It then returns before any applicant, address or payment data is built.
        If bGetServiceOnly Then
            With ContractInfo
                .ExternalTransactionID = strVendorTransactionID
                .TransactionID = strVendorTransactionID
                ' cmbTariffSearch.Tag must hold a Product, or the CType conversion throws. A
                ' HandsetOption of 1 means new contract handsets, and any other value, including a
                ' null read as -1, means SIM only. If the product is not in the cache,
                ' HandsetOption is left unchanged.
                Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
                If drProduct.Length > 0 Then
                    Dim oVal As Integer = IIf(IsDBNull(drProduct(0)("HandsetOption")), -1, drProduct(0)("HandsetOption"))
                    If oVal = 1 Then
                        .HandsetOption = wsNetworkIntegration.HandsetOption.Contract_Handsets_NEW
                    Else
                        .HandsetOption = wsNetworkIntegration.HandsetOption.NEW_SIM_ONLY
                    End If
                End If
            End With
            Return True

        End If
        Dim customer As wsNetworkIntegration.Customer = New wsNetworkIntegration.Customer
        customer.Title = GetTitle(UcCustomerPanel2.Title.Trim)
        customer.TitleName = UcCustomerPanel2.Title.Trim.ToUpper
        customer.FirstName = UcCustomerPanel2.mstrFirstName
        customer.LastName = UcCustomerPanel2.mstrSurName
        customer.Phone = mstrPhoneNumber
        Application.DoEvents()
        ' A gender other than Female or Male leaves Gender at its default value.
        If UcCustomerPanel2.mstrGender = "Female" Then
            customer.Gender = wsNetworkIntegration.Gender.Female
        ElseIf UcCustomerPanel2.mstrGender = "Male" Then
            customer.Gender = wsNetworkIntegration.Gender.Male
        End If
        If UcCustomerPanel2.mdsCustomer IsNot Nothing AndAlso UcCustomerPanel2.mdsCustomer.Tables.Contains("Contact") AndAlso UcCustomerPanel2.mdsCustomer.Tables("Contact").Rows.Count > 0 Then
            ' The middle name comes from the first contact row flagged as primary. Without such a
            ' row, MiddleName is not set.
            Dim drprimarycontact() As DataRow = UcCustomerPanel2.mdsCustomer.Tables("Contact").Select("bPrimaryContact = 1")
            If drprimarycontact.Length > 0 Then
                customer.MiddleName = drprimarycontact(0)("MiddleName")
            End If
        End If
        Application.DoEvents()
        customer.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
        ' An existing network customer is sent with a single Connection carrying the existing
        ' phone number.
        If UcCustomerPanel2.IsExistingCustomer Then
            Dim lstConnections As New List(Of wsNetworkIntegration.Connection)
            Dim oConnectionInfo = New wsNetworkIntegration.Connection
            oConnectionInfo.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
            lstConnections.Add(oConnectionInfo)
            customer.Connections = lstConnections.ToArray
        End If

        Application.DoEvents()
        ' These organisation fields come from the first tblCustomer row; nulls become 0 or an
        ' empty string.
        customer.TradingAsType = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("TradingTypeID"))
        customer.Company = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("OrganisationName"))
        customer.CompanyVATNo = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo")), "", UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("CompanyVATNo"))
        customer.EmployeeCountID = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID")), 0, UcCustomerPanel2.mdsCustomer.Tables("tblCustomer").Rows(0)("EmployeeCountID"))
        Dim oEmploymentStatusIDtrust = IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID), 0, UcCustomerPanel2.mintEmploymentStatusID)
        Dim bankAccount As New wsNetworkIntegration.BankAccount
        bankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
        bankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
        bankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim
        ' Time with the bank is turned into a start date by counting back from now: 30 months
        ' gives a date two and a half years ago. Zero or fewer months leaves AccountSince unset.
        If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
            Dim dtAccountSince As Date = Date.Now.AddMonths(-UcCustomerPanel2.mintTotalMonthsTimeWithBank)
            bankAccount.AccountSince = dtAccountSince
        End If
        customer.BankAccount = bankAccount
        ' The employment status ID is parsed into the enum the same way as the customer type, so a
        ' numeric value outside the enum is still accepted.
        customer.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.EmploymentStatusType), oEmploymentStatusIDtrust), wsNetworkIntegration.EmploymentStatusType)
        If UcCustomerPanel2.mintTotalMonthsTimeWithEmployer > 0 Then
            ' Time with the employer is turned into a date the same way as time with the bank, and
            ' is skipped when the month count is not positive.
            Dim dtCurrentEmploymentDateSince As Date = DateAdd(DateInterval.Month, -UcCustomerPanel2.mintTotalMonthsTimeWithEmployer, Date.Now())
            customer.CurrentEmploymentDateSince = dtCurrentEmploymentDateSince
        End If
        ' The date of birth string is converted with the current culture's date rules, and a
        ' string that cannot be parsed throws.
        customer.DOB = CType(UcCustomerPanel2.mstrDateofBirth, Date)
        customer.DOBSpecified = True
        Dim lstCusProof As New List(Of wsNetworkIntegration.CustomerProof)
        ' Each grid row whose Select column is True becomes one CustomerProof. Its field values
        ' are fetched by a separate web service call for each selected proof.
        If dgvProof.DataSource IsNot Nothing Then
            For Each oRowView As DataRowView In dgvProof.DataSource
                If oRowView("Select") = False Then
                Else

                    Dim oCustomerProofEE As New wsNetworkIntegration.CustomerProof
                    oCustomerProofEE.ProofID = IIf(IsDBNull(oRowView("ProofID")), Nothing, oRowView("ProofID"))
                    oCustomerProofEE.ProofType = IIf(IsDBNull(oRowView("ProofTypeID")), Nothing, oRowView("ProofTypeID"))
                    oCustomerProofEE.ProofCategory = IIf(IsDBNull(oRowView("ProofCategoryID")), Nothing, oRowView("ProofCategoryID"))
                    oCustomerProofEE.ProofDescription = IIf(IsDBNull(oRowView("Description")), Nothing, oRowView("Description"))
                    Application.DoEvents()
                    Dim dsProofDetail As Data.DataSet = Common.oWS.ListProofFieldValueForProof(oRowView("ProofID"), cSession.DealerCode)
                    If Not dsProofDetail Is Nothing Then
                        If dsProofDetail.Tables("tblProofFieldValue").Rows.Count > 0 Then

                            Dim lstProofDetail As New List(Of wsNetworkIntegration.CustomerProofDetail)
                            For Each dr As Data.DataRow In dsProofDetail.Tables("tblProofFieldValue").Rows
                                Dim cpofd As New wsNetworkIntegration.CustomerProofDetail
                                cpofd.ProofData = IIf(IsDBNull(dr("ProofFieldValue")), "", dr("ProofFieldValue"))
                                ' When dtProofFieldValueClone has a row with the same ProofID and
                                ' ProofFieldID, that row's value replaces the fetched one. A
                                ' DBNull value there becomes an empty string in every branch.
                                If dtProofFieldValueClone IsNot Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                    Dim drfiledval() As DataRow = dtProofFieldValueClone.Select("ProofID = " & dr("ProofID") & "AND ProofFieldID = " & dr("ProofFieldID"))
                                    If drfiledval.Length > 0 Then
                                        If drfiledval(0)("ProofFieldID") = 5 OrElse drfiledval(0)("ProofFieldID") = 34 OrElse drfiledval(0)("ProofFieldID") = 204 OrElse drfiledval(0)("ProofFieldID") = 210 OrElse drfiledval(0)("ProofFieldID") = 216 OrElse drfiledval(0)("ProofFieldID") = 209 OrElse drfiledval(0)("ProofFieldID") = 215 Then
                                            If Not IsDBNull(drfiledval(0)("ProofFieldValue")) Then
                                                cpofd.ProofData = drfiledval(0)("ProofFieldValue")
                                            Else
                                                cpofd.ProofData = IIf(IsDBNull(drfiledval(0)("ProofFieldValue")), "", drfiledval(0)("ProofFieldValue"))
                                            End If
                                        Else
                                            cpofd.ProofData = IIf(IsDBNull(drfiledval(0)("ProofFieldValue")), "", drfiledval(0)("ProofFieldValue"))

                                        End If

                                    End If


                                End If
                                ' Each detail is tagged with its ProofFieldID, so the service can
                                ' tell which proof field the data belongs to.
                                cpofd.ProofDetailTypeID = IIf(IsDBNull(dr("ProofFieldID")), "", dr("ProofFieldID"))
                                lstProofDetail.Add(cpofd)
                            Next
                            oCustomerProofEE.ProofDetails = lstProofDetail.ToArray
                        End If
                    End If
                    ' The last updated date falls back to the creation date for proofs that were
                    ' never updated.
                    If Not IsDBNull(oRowView("UpdatedDate")) Then
                        oCustomerProofEE.LastUpdatedDate = oRowView("UpdatedDate")
                    Else
                        oCustomerProofEE.LastUpdatedDate = oRowView("CreatedDate")
                    End If
                    lstCusProof.Add(oCustomerProofEE)
                    Application.DoEvents()
                End If
            Next

        End If
        ' Proofs becomes an empty array when the grid has no data source or no row is selected.
        customer.Proofs = lstCusProof.ToArray
        ' Any answer other than Yes or No leaves IsCreditCardHolder at its default value.
        If UcCustomerPanel2.OwnsCreditCard = "Yes" Then
            customer.IsCreditCardHolder = True
        ElseIf UcCustomerPanel2.OwnsCreditCard = "No" Then
            customer.IsCreditCardHolder = False
        End If

        ContractInfo.Applicant = customer

        Application.DoEvents()

        Dim rowCurrentAddress As DataRow
        ' Address table rows are read in order as current, previous and the one before that. When
        ' a row is missing but the matching city field is filled, a detached NewRow, not added to
        ' the table, stands in so the checks below still pass.
        If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 0 Then
            rowCurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(0)
        ElseIf UcCustomerPanel2.mCurrentCity <> "" Then
            rowCurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
        End If

        Dim rowPreviousAddress As DataRow
        If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 1 Then
            rowPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(1)
        ElseIf UcCustomerPanel2.mPreviousCity <> "" Then
            rowPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
        End If

        Dim rowPreviousPreviousAddress As DataRow

        If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 2 Then
            rowPreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(2)
        ElseIf UcCustomerPanel2.mPreviousPreviousCity <> "" Then
            rowPreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
        End If
        Application.DoEvents()
        Dim CurrentAddress As wsNetworkIntegration.Address
        ' The test reads the form's own mCurrentCity, while every address value is taken from
        ' UcCustomerPanel2.
        If mCurrentCity <> "" Or Not rowCurrentAddress Is Nothing Then
            CurrentAddress = New wsNetworkIntegration.Address
            CurrentAddress.HouseName = UcCustomerPanel2.mCurrentHouseName
            CurrentAddress.AddressLine1 = UcCustomerPanel2.mCurrentAddressLine1
            CurrentAddress.AddressLine2 = UcCustomerPanel2.mCurrentAddressLine2
            CurrentAddress.AddressLine3 = UcCustomerPanel2.mCurrentAddressLine3
            CurrentAddress.AddressLine4 = UcCustomerPanel2.mCurrentAddressLine4
            CurrentAddress.PostCode = UcCustomerPanel2.mCurrentPostCode
            CurrentAddress.City = UcCustomerPanel2.mCurrentCity
            CurrentAddress.Country = UcCustomerPanel2.mCurrentCountryID
            Dim oResi = UcCustomerPanel2.ResidentialStatus
            ' ResidentialStatus is parsed into the service enum, and StatusSpecified marks it as
            ' supplied.
            CurrentAddress.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.ResidentialStatusType), oResi), wsNetworkIntegration.ResidentialStatusType)
            CurrentAddress.StatusSpecified = True
            ' Months at the address are counted back from now. With zero months, DateSince is set
            ' to now but DateSinceSpecified is False, so it is flagged as not supplied.
            If UcCustomerPanel2.mCurrentFrom > 0 Then
                Dim dtDateSinceCurrent As Date = DateAdd(DateInterval.Month, -UcCustomerPanel2.mCurrentFrom, Date.Now)
                CurrentAddress.DateSince = dtDateSinceCurrent
                CurrentAddress.DateSinceSpecified = True
            Else
                CurrentAddress.DateSince = Date.Now
                CurrentAddress.DateSinceSpecified = False
            End If
            ' A chosen multiple-address key is attached only to the address the state points at.
            ' The state is then reset so the key is not reused on the next build.
            If EnumMultipleAddressState = MultipleAddressState.Current Then
                CurrentAddress.AddressKey = strAddressKey
                EnumMultipleAddressState = MultipleAddressState.NoState
            End If
            ContractInfo.CurrentAddress = CurrentAddress
        End If

        Application.DoEvents()

        If UcCustomerPanel2.mPreviousCity <> "" Or Not rowPreviousAddress Is Nothing Then
            Dim PreviousAddress = New wsNetworkIntegration.Address
            PreviousAddress.HouseName = UcCustomerPanel2.mPreviousHouseName
            PreviousAddress.AddressLine1 = UcCustomerPanel2.mPreviousAddressLine1
            PreviousAddress.AddressLine2 = UcCustomerPanel2.mPreviousAddressLine2
            PreviousAddress.AddressLine3 = UcCustomerPanel2.mPreviousAddressLine3
            PreviousAddress.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
            PreviousAddress.PostCode = UcCustomerPanel2.mPreviousPostCode
            PreviousAddress.City = UcCustomerPanel2.mPreviousCity
            PreviousAddress.Country = UcCustomerPanel2.mPreviousCountryID
            If UcCustomerPanel2.mPreviousFrom > 0 Then
                Dim dtDateSincePrevious As Date = DateAdd(DateInterval.Month, -UcCustomerPanel2.mPreviousFrom, Date.Now)
                PreviousAddress.DateSince = dtDateSincePrevious
                PreviousAddress.DateSinceSpecified = True
            Else
                PreviousAddress.DateSince = Date.Now
                PreviousAddress.DateSinceSpecified = False
            End If
            ' The state is reset here even when it did not point at the previous address, so a
            ' pending key for the current address is also discarded at this step.
            If EnumMultipleAddressState = MultipleAddressState.Previous Then
                PreviousAddress.AddressKey = strAddressKey
            End If
            EnumMultipleAddressState = MultipleAddressState.NoState
            ' Only one previous address is sent, as a one-element array.
            ContractInfo.PreviousAddresses = {PreviousAddress}
        End If
        Application.DoEvents()
        '' added payment info
        Dim payment = New wsNetworkIntegration.Payment
        ' Index 1 means cash. Any other index, including -1 for no selection, sends direct debit
        ' with the applicant's bank details, using SortCode instead of the BranchIdentifier field
        ' used on the applicant's account.
        If cmbPaymentBy.SelectedIndex = 1 Then         'cash 
            payment.PaymentMethod = wsNetworkIntegration.PaymentMethod.Cash
        Else
            payment.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit
            Dim PaymentBankAccount As New wsNetworkIntegration.BankAccount
            PaymentBankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
            PaymentBankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
            PaymentBankAccount.SortCode = UcCustomerPanel2.BankSortCode.Trim
            If UcCustomerPanel2.mintTotalMonthsTimeWithBank > 0 Then
                Dim dtAccountSince As Date = DateAdd(DateInterval.Month, -UcCustomerPanel2.mintTotalMonthsTimeWithBank, Date.Now)
                PaymentBankAccount.AccountSince = dtAccountSince
            End If
            payment.BankAccount = PaymentBankAccount
        End If
        ContractInfo.paymentInformation = payment
        ' The multiple-address chooser is hidden once its key has been consumed above.
        gbMultipleAddress.Visible = False
        Application.DoEvents()
        ' The handset option is set again from the product cache with the same rule as
        ' service-only mode: 1 means new contract handsets, anything else SIM only.
        Dim drProductInfo() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID)
        If drProductInfo.Length > 0 Then
            Dim oHandsetOption As Integer = IIf(IsDBNull(drProductInfo(0)("HandsetOption")), -1, drProductInfo(0)("HandsetOption"))
            If oHandsetOption = 1 Then
                ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.Contract_Handsets_NEW
            Else
                ContractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.NEW_SIM_ONLY
            End If
        End If
        ' The phone number is sent exactly as typed, without trimming or validation.
        ContractInfo.ConnectionPhoneNo = txtPhoneNo.Text
        Return True
    End Function

#End Region

End Class
