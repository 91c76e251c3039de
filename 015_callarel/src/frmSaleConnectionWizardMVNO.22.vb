' Builds a single credit-check request from the form's applicant, address, proof and payment
' fields and gets a decision for it: a new vet, a reused stored check, or a status query by
' transaction id. On acceptance it asks the network service for price plans and options and ticks
' the matching local products. Option Compare Text makes every = and <> between strings in this
' file ignore case, which the gender, credit card and plan code tests rely on. Labels drive the
' flow: an address prompt loops back to retrycredit, a referral re-enters CheckDecision, and the
' decision paths meet at GetDecision. Form fields such as strVendorTransactionID, netAuth,
' serAuth, EnumMultipleAddressState and dsTariffAndOptions carry state between calls, so
' service-only mode depends on an earlier full call having left the operator's id in
' strVendorTransactionID.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Threading
Imports Calritro.View.Customer
Imports System.Windows.Forms
Imports Calritro.View.Repair
Imports System.Drawing
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports calritro.cardtransaction
Imports Calritro.View.Common.wsCCPayments
Imports System.Security.Cryptography
Imports Calritro.View.Sale

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "TMobileCreditCheck"
    ''' <summary>
    ''' Runs the operator credit check for the customer on the form, then fetches the operator's
    ''' price plans and lets staff pick the tariff and its options. With bGetServiceOnly it skips
    ''' the applicant details and the credit check, and jumps straight to the price plan lookup
    ''' using the transaction id already held in strVendorTransactionID. It exits with False when
    ''' staff cancel, when the service reports an error, when no tariff is chosen or when no
    ''' matching local product is found.
    ''' </summary>
    Private Function TMobileCreditCheck(Optional ByVal bGetServiceOnly As Boolean = False) As Boolean
        ' Only the first row of this selection is read. It supplies the service address, the
        ' resend count and the process login that later go into serAuth.
        Dim eBusinessProcessRows() As DataRow
        ' The three address rows below only record whether a current, previous or oldest address
        ' exists. The address values sent to the operator come from the form's separate address
        ' fields, not from these rows.
        Dim drCurr As DataRow = Nothing
        Dim drHis As DataRow = Nothing
        Dim drOldest As DataRow = Nothing
        Dim dtCC As DataSet
        Dim cOutCredit As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo
        Dim lstPreviousProofs As List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProof)
        Dim mstrNetworkPricePlan As Calritro.View.Common.wsNetworkIntegration.PricePlan
        Dim dsTariff As DataSet
        ' Only the Return True at GetDecision gives a True result, and it depends on this flag.
        ' The flag is set only after staff have chosen a plan or options. An accepted check whose
        ' option dialog is closed without a choice therefore still ends with the default False.
        Dim bTariffSelected As Boolean = False
        Try
            ' Cleared first, so that lstProofIDCreditCheck holds only the proof ids accepted in
            ' this call's response. It stays Nothing unless an accepted response lists proofs.
            lstProofIDCreditCheck = Nothing
            Dim bRetriveCreditCheck As Boolean = False
            Dim GrantAuthority As Boolean = False

            ' Process 13 is looked up in the session's eBusiness process table. With no row, the
            ' method shows a message and leaves the Try block without contacting any service.
            eBusinessProcessRows = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            ' Application.DoEvents is called between most steps, so the window keeps handling
            ' queued messages while this long method runs on the UI thread. Other event handlers
            ' of the form can therefore run between these steps.
            Application.DoEvents()
            If eBusinessProcessRows.Length > 0 Then
                ' A new service proxy is created on each call and kept in the form field service,
                ' which every network call below uses.
                service = New Calritro.View.Common.wsNetworkIntegration.NetworkService()
                service.Url = IIf(IsDBNull(eBusinessProcessRows(0).Item("AddressToSend")), "", eBusinessProcessRows(0).Item("AddressToSend").ToString)
                Dim iResendAttempts As Integer = IIf(IsDBNull(eBusinessProcessRows(0).Item("ReSendAttempts")), 0, eBusinessProcessRows(0).Item("ReSendAttempts").ToString)
                ' The same address and the process login are also kept in form fields. The user
                ' name and password go into serAuth when it is first built.
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(eBusinessProcessRows(0).Item("AddressToSend")), "", eBusinessProcessRows(0).Item("AddressToSend").ToString)
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(eBusinessProcessRows(0).Item("LoginID")), "", eBusinessProcessRows(0).Item("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(eBusinessProcessRows(0).Item("Password")), "", eBusinessProcessRows(0).Item("Password"))
            Else
                ' Exit Try runs the empty Finally and leaves the Try statement. The function then
                ' ends with the Boolean default False.
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Exit Try
            End If
            Application.DoEvents()
            ' Both credentials are built once and kept on the form. Later calls do not read them
            ' again while they are set.
            If netAuth Is Nothing Then
                ' The dealer's integration login comes from the first row of
                ' tblNetworkIntegDetail. If that table has no row, Rows(0) throws, and the Catch
                ' block reports the error and returns False.
                Dim ddPwd As DataSet = oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication()
                ' These three values are reused below. UserName and Password become cInfo.Dealer
                ' and cInfo.DealerPersonCode, and DealerCode starts every generated transaction
                ' id.
                netAuth.UserName = IIf(IsDBNull(ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")), "", ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName"))
                netAuth.Password = IIf(IsDBNull(ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")), "", ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("Password"))
                netAuth.DealerCode = IIf(IsDBNull(ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")), "", ddPwd.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID"))
            End If
            Application.DoEvents()
            ' serAuth pairs the session dealer code with the process-13 login read above, while
            ' netAuth carries the dealer's own integration login. Every service call in this
            ' method passes both.
            If serAuth Is Nothing Then
                serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            ' cInfo is the one request object for this call. VetConsumer, GetAvailablePlans,
            ' GetAvailableServices and the tariff dialog all receive it. The multiple-address
            ' handling edits it in place before jumping back to retrycredit.
            Dim cInfo As New Calritro.View.Common.wsNetworkIntegration.ContractInfo()
            Application.DoEvents()
            ' Val reads leading digits and returns 0 for blank or non-numeric text. For example,
            ' "3a" gives 3 and "abc" gives 0.
            cInfo.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)
            ' The customer type comes from the first row of the first customer table. An empty
            ' table makes Rows(0) throw, and the Catch block reports it.
            Dim ConsumerType As Object = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            ' A missing customer type is sent as 0. Enum.Parse accepts the numeric value even if
            ' the enum defines no name for it.
            cInfo.ConsumerType = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.CustomerType), ConsumerType)
            cInfo.OptOut = False
            Application.DoEvents()
            ' Reuse a transaction id recorded on an earlier connection, if one exists. A new
            ' connection looks only at rows for this tariff's process; an edit looks at all rows.
            ' The first non-blank id wins and turns the call into a status query instead of a new
            ' vet.
            If Not bIsEditConnection Then
                ' When dtConnection is Nothing or empty, no earlier id is found and
                ' bRetriveCreditCheck stays False, so the credit check path is taken.
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then	'GC-1838
                    ' The process id is compared as quoted text in the row filter. Rows with a
                    ' blank or DBNull NetworkVendorTransactionID are passed over by the tests
                    ' below.
                    Dim tConnetion() As DataRow = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    For Each dr As DataRow In tConnetion
                        If Not IsDBNull(dr.Item("NetworkVendorTransactionID")) Then
                            If dr.Item("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr.Item("NetworkVendorTransactionID")), "", dr.Item("NetworkVendorTransactionID"))
                                bRetriveCreditCheck = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                ' In edit mode every row is searched regardless of process, so an id recorded for
                ' any earlier tariff can be reused.
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then	'GC-1838
                    For Each dr As DataRow In dtConnection.Rows
                        If Not IsDBNull(dr.Item("NetworkVendorTransactionID")) Then
                            If dr.Item("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr.Item("NetworkVendorTransactionID")), "", dr.Item("NetworkVendorTransactionID"))
                                bRetriveCreditCheck = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If

            Application.DoEvents()
            ' sDealerTransactionCode receives a copy of the id before the response replaces
            ' strVendorTransactionID. It is used only in the dealer|external status queries on the
            ' referral path.
            Dim sDealerTransactionCode As String = ""
            ' There are three cases. A found id is kept, service-only mode keeps whatever id the
            ' form already holds, and only otherwise is a new id built from the dealer code, the
            ' workstation id and the current tick count.
            If Not bRetriveCreditCheck AndAlso Not bGetServiceOnly Then
                ' A new id is built only for a fresh check. A retrieved id is kept as found. In
                ' service-only mode the id left by the earlier credit check is reused.
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString
            End If
            'Valid length of transaction id is 25. 	'GC-1887
            If (strVendorTransactionID.Length > 25 AndAlso Not bGetServiceOnly) Then
                ' Mid keeps the first 25 characters, so the excess is cut from the end of the tick
                ' count. For example, an 8-character dealer code, a 2-character workstation id and
                ' an 18-digit tick count give 28 characters, and the last 3 tick digits are
                ' dropped.
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' Keep the dealer-side id before the response overwrites strVendorTransactionID with
            ' the operator's external id. The later status queries send both ids as
            ' "dealer|external", so this copy must be taken before the overwrite.
            sDealerTransactionCode = strVendorTransactionID
            Application.DoEvents()
            ' Always True here, because an empty selection has already left the Try block above.
            If eBusinessProcessRows.Length > 0 Then
                ' The supplier site table is created empty in the session on first use. It is
                ' filled from the web service once per session for process 13. If the service
                ' returns no row, BranchCode stays unset and the lookup is repeated on the next
                ' call.
                If cSession.dsSupplierSite Is Nothing Then
                    ' The table needs the four columns added below before any row can be added to
                    ' it or selected from it.
                    cSession.dsSupplierSite = New DataSet
                    Dim dtSupplierSiteCode As New DataTable("tblSupplierSite")
                    dtSupplierSiteCode.Columns.Add("SiteID", System.Type.GetType("System.Int32"))
                    dtSupplierSiteCode.Columns.Add("ProductID", System.Type.GetType("System.Int32"))
                    dtSupplierSiteCode.Columns.Add("SupplierSiteCode", System.Type.GetType("System.String"))
                    dtSupplierSiteCode.Columns.Add("EBusinessProcessID", System.Type.GetType("System.Int32"))
                    ' Merge copies the empty table into the session data set under the name
                    ' tblSupplierSite, which the Select below depends on.
                    cSession.dsSupplierSite.Merge(dtSupplierSiteCode)
                End If
                ' Always True at this point, since the block above created the data set when it
                ' was missing.
                If Not cSession.dsSupplierSite Is Nothing Then
                    ' The cache is filtered only on the process id, so the first process-13 row is
                    ' used whatever its SiteID.
                    Dim dr() As DataRow = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("EBusinessProcessID = 13")
                    If dr.Length > 0 Then
                        cInfo.BranchCode = IIf(IsDBNull(dr(0)("SupplierSiteCode")), "", dr(0)("SupplierSiteCode"))
                    Else
                        ' The lookup passes 0, the process row's SupplierID, the logged-in site
                        ' and the dealer code.
                        Dim dsSupplierCode As DataSet = oWS.GetSupplierSiteCode(0, eBusinessProcessRows(0)("SupplierID"), cSession.LogedInSiteID, cSession.DealerCode)
                        Application.DoEvents()
                        ' Only a result that contains tblSupplierSite with at least one row is
                        ' used. Otherwise BranchCode is left empty in this request.
                        If Not dsSupplierCode Is Nothing AndAlso dsSupplierCode.Tables.Contains("tblSupplierSite") AndAlso dsSupplierCode.Tables("tblSupplierSite").Rows.Count > 0 Then
                            ' Cache the site code for this process, so later calls skip the web
                            ' service call.
                            cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, DBNull.Value, IIf(IsDBNull(dsSupplierCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), 13)
                            ' The request gets the same code that was just cached. A DBNull code
                            ' is both cached and sent as an empty string.
                            cInfo.BranchCode = IIf(IsDBNull(dsSupplierCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dsSupplierCode.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode"))
                        End If
                    End If
                End If
            End If
            Application.DoEvents()
            ' Until a response arrives, this is the dealer-side id or the id reused from an
            ' earlier connection.
            cInfo.TransactionID = strVendorTransactionID
            ' The dealer's integration user name and password from netAuth are sent as the
            ' request's Dealer and DealerPersonCode.
            cInfo.Dealer = netAuth.UserName
            cInfo.DealerPersonCode = netAuth.Password

            ' Any other connection type leaves ConnectionType at its default.
            If tConnectionType = ConnectionTypes.NEW_ Then
                ' The mapping is NEW_ to 1, UPGRADE to 2, MIGRATE to 3 and PREPAY to 4.
                cInfo.ConnectionType = 1
            ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
                cInfo.ConnectionType = 2
            ElseIf tConnectionType = ConnectionTypes.PREPAY Then
                cInfo.ConnectionType = 4
            ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
                cInfo.ConnectionType = 3
            End If
            '3-	Tariff Selection  ‘GetAvailableServices’ and ‘GetAvailablePlans’
            Application.DoEvents()
            ' Service-only mode sends no applicant, address, payment details or connection phone
            ' number, and runs no credit check. The id it sends is whatever strVendorTransactionID
            ' already holds.
            If bGetServiceOnly Then
                cInfo.ExternalTransactionID = strVendorTransactionID
                cInfo.TransactionID = strVendorTransactionID
                ' cmbTariffSearch.Tag must hold a Product, or the cast throws into the Catch
                ' block. If the product is missing from the cached tblProduct, HandsetOption keeps
                ' its default.
                Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(Me.cmbTariffSearch.Tag, Product).pProductID)
                If dr.Length > 0 Then
                    ' A product flag of 1 is sent as 2. Anything else, including a missing value
                    ' read as -1, is sent as 1.
                    Dim iHandsetOption As Integer = IIf(IsDBNull(dr(0).Item("HandsetOption")), -1, dr(0).Item("HandsetOption"))
                    If iHandsetOption = 1 Then
                        cInfo.HandsetOption = 2
                    Else
                        cInfo.HandsetOption = 1
                    End If
                End If
                ' The jump goes straight to GetPricePlans inside the accepted-result block. It
                ' skips the assignments of cInfo.ExternalTransactionID and strCreditClass made
                ' there; ExternalTransactionID was set just above instead.
                GoTo GetPricePlans
            Else
                '1 Customer
                Dim customer As New Calritro.View.Common.wsNetworkIntegration.Customer()
                ' Title is what GetTitle returns for the panel's trimmed title. TitleName sends
                ' the same trimmed text in upper case.
                customer.Title = GetTitle(UcCustomerPanel2.Title.Trim)
                customer.TitleName = UcCustomerPanel2.Title.Trim.ToUpper
                customer.FirstName = mstrFirstName
                customer.LastName = mstrSurName
                customer.Phone = mstrPhoneNumber
                Application.DoEvents()
                ' Any other gender text leaves Gender unset.
                If mstrGender = "Female" Then
                    ' Under Option Compare Text these tests ignore case, so "female" or "MALE"
                    ' still match.
                    customer.Gender = 0
                ElseIf mstrGender = "Male" Then
                    customer.Gender = 1
                End If
                Application.DoEvents()
                ' IsNetworkExists mirrors the panel flag. When the flag is True, one connection
                ' carrying the existing phone number is attached.
                customer.IsNetworkExists = UcCustomerPanel2.IsExistingCustomer
                If UcCustomerPanel2.IsExistingCustomer = True Then
                    Dim cons As New List(Of Calritro.View.Common.wsNetworkIntegration.Connection)
                    Dim con As New Calritro.View.Common.wsNetworkIntegration.Connection
                    con.PhoneNumber = UcCustomerPanel2.ExistingPhoneNumber
                    cons.Add(con)
                    customer.Connections = cons.ToArray()
                End If
                Application.DoEvents()
                ' The trading type, company name, VAT number and employee count come from the
                ' first tblCustomer row. Missing values are sent as 0 or as an empty string.
                customer.TradingAsType = CType(IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0).Item("TradingTypeID")), Calritro.View.Common.wsNetworkIntegration.TradingAsType)
                customer.Company = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("OrganisationName")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("OrganisationName"))
                customer.CompanyVATNo = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("CompanyVATNo")), "", mdsCustomer.Tables("tblCustomer").Rows(0).Item("CompanyVATNo"))
                customer.EmployeeCountID = IIf(IsDBNull(mdsCustomer.Tables("tblCustomer").Rows(0).Item("EmployeeCountID")), 0, mdsCustomer.Tables("tblCustomer").Rows(0).Item("EmployeeCountID"))
                Dim EmployementStatusText As Object = IIf(IsDBNull(mintEmploymentStatusID), 0, mintEmploymentStatusID)
                Dim bankAccount As New Calritro.View.Common.wsNetworkIntegration.BankAccount()
                ' The applicant's bank account and the payment bank account below are built from
                ' the same panel fields. Here, however, the sort code goes into BranchIdentifier,
                ' while the payment account uses SortCode.
                bankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
                bankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
                bankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim

                'to send acc since date
                Dim AccountSince As Date
                ' Months with the bank become a start date. For example, 18 gives today minus 18
                ' months. Zero leaves AccountSince unset.
                If mintTotalMonthsTimeWithBank > 0 Then
                    AccountSince = DateAdd(DateInterval.Month, -mintTotalMonthsTimeWithBank, Date.Now)
                    bankAccount.AccountSince = AccountSince
                End If
                customer.BankAccount = bankAccount

                customer.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.EmploymentStatusType), EmployementStatusText)

                '7-28-2009(de team implementation)
                If mintTotalMonthsTimeWithEmployer > 0 Then
                    ' Uses the same month-to-date rule as the bank account. For example, 24 months
                    ' gives today minus two years, and 0 leaves CurrentEmploymentDateSince unset.
                    Dim currDate As Date = DateAdd(DateInterval.Month, -mintTotalMonthsTimeWithEmployer, Date.Now)
                    customer.CurrentEmploymentDateSince = currDate
                End If

                ' CDate parses the stored text with the current culture. Empty or unreadable text
                ' throws InvalidCastException, which the Catch block reports. DOBSpecified True
                ' makes the serializer include DOB.
                customer.DOB = CDate(mstrDateofBirth)
                customer.DOBSpecified = True
                Dim proofs As New List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProof)

                ' The grid's data source is enumerated as DataRowView items, so it must be a list
                ' of such rows, such as a DataView. With no data source, an empty proof array is
                ' sent.
                If Not dgvProof.DataSource Is Nothing Then
                    For Each drvCustomer As DataRowView In dgvProof.DataSource
                        ' Only ticked proofs are sent. Each one costs a web service call for its
                        ' field values.
                        If drvCustomer.Item("Select") = False Then
                            Continue For
                        End If
                        Dim proof As New Calritro.View.Common.wsNetworkIntegration.CustomerProof()
                        ' A DBNull cell becomes Nothing in each of these four proof fields.
                        proof.ProofID = IIf(IsDBNull(drvCustomer.Item("ProofID")), Nothing, drvCustomer.Item("ProofID"))
                        proof.ProofType = IIf(IsDBNull(drvCustomer.Item("ProofTypeID")), Nothing, drvCustomer.Item("ProofTypeID"))
                        proof.ProofCategory = IIf(IsDBNull(drvCustomer.Item("ProofCategoryID")), Nothing, drvCustomer.Item("ProofCategoryID"))
                        proof.ProofDescription = IIf(IsDBNull(drvCustomer.Item("Description")), Nothing, drvCustomer.Item("Description"))
                        Application.DoEvents()
                        ' Field values are fetched from the web service for each proof id. A
                        ' Nothing result or an empty tblProofFieldValue sends the proof without
                        ' ProofDetails.
                        Dim dsProofDetails As DataSet = oWS.ListProofFieldValueForProof(drvCustomer.Item("ProofID"), cSession.DealerCode)
                        If Not dsProofDetails Is Nothing Then
                            If dsProofDetails.Tables("tblProofFieldValue").Rows.Count > 0 Then
                                Dim proofDetails As New List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProofDetail)
                                For Each dr As DataRow In dsProofDetails.Tables("tblProofFieldValue").Rows
                                    Dim proofDetail As New Calritro.View.Common.wsNetworkIntegration.CustomerProofDetail
                                    proofDetail.ProofData = IIf(IsDBNull(dr("ProofFieldValue")), "", dr("ProofFieldValue"))

                                    ' Values edited on the form, held in dtProofFieldValueClone,
                                    ' replace the stored field values.
                                    If dtProofFieldValueClone IsNot Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                                        Dim drProofField() As DataRow
                                        drProofField = dtProofFieldValueClone.Select("ProofID = " & dr("ProofID") & "AND ProofFieldID = " & dr("ProofFieldID"))
                                        If drProofField.Length > 0 Then
                                            proofDetail.ProofData = IIf(IsDBNull(drProofField(0)("ProofFieldValue")), "", drProofField(0)("ProofFieldValue"))
                                        End If
                                    End If
                                    ' ProofDetailTypeID carries the field id, which pairs each
                                    ' value with its field.
                                    proofDetail.ProofDetailTypeID = IIf(IsDBNull(dr("ProofFieldID")), "", dr("ProofFieldID"))
                                    proofDetails.Add(proofDetail)
                                Next
                                proof.ProofDetails = proofDetails.ToArray
                            End If
                        End If

                        ' A proof that was never updated reports its creation date.
                        If Not IsDBNull(drvCustomer.Item("UpdatedDate")) Then
                            proof.LastUpdatedDate = drvCustomer.Item("UpdatedDate")
                        Else
                            proof.LastUpdatedDate = drvCustomer.Item("CreatedDate")
                        End If
                        proofs.Add(proof)
                        Application.DoEvents()
                    Next
                End If
                customer.Proofs = proofs.ToArray

                ' Any other answer leaves IsCreditCardHolder unset.
                If CStr(UcCustomerPanel2.OwnsCreditCard) = "Yes" Then
                    ' Under Option Compare Text, "yes" and "no" in any case also match.
                    customer.IsCreditCardHolder = True
                ElseIf CStr(UcCustomerPanel2.OwnsCreditCard) = "No" Then
                    customer.IsCreditCardHolder = False
                End If
                cInfo.Applicant = customer

                Application.DoEvents()
                ' Address rows are ordered current, previous, oldest. When the table is short but
                ' a city was typed, a detached new row only marks that the address exists.
                If mdsAddress.Tables(0).Rows.Count > 0 Then
                    drCurr = mdsAddress.Tables(0).Rows(0)
                ElseIf mCurrentCity <> "" Then
                    drCurr = mdsAddress.Tables(0).NewRow()
                End If


                If mdsAddress.Tables(0).Rows.Count > 1 Then
                    drHis = mdsAddress.Tables(0).Rows(1)
                ElseIf mPreviousCity <> "" Then
                    drHis = mdsAddress.Tables(0).NewRow()
                End If

                If mdsAddress.Tables(0).Rows.Count > 2 Then
                    drOldest = mdsAddress.Tables(0).Rows(2)
                ElseIf mPreviousPreviousCity <> "" Then
                    drOldest = mdsAddress.Tables(0).NewRow()
                End If
                Application.DoEvents()
                ' Or evaluates both sides. Either a typed city or an address row sends a
                ' CurrentAddress, and its values come from the form's current-address fields even
                ' when drCurr is a new detached row.
                If mCurrentCity <> "" Or drCurr IsNot Nothing Then
                    Dim cAddress As New Calritro.View.Common.wsNetworkIntegration.Address()
                    cAddress.HouseName = mCurrentHouseName
                    cAddress.AddressLine1 = mCurrentAddressLine1
                    cAddress.AddressLine2 = mCurrentAddressLine2
                    cAddress.AddressLine3 = mCurrentAddressLine3
                    cAddress.AddressLine4 = mCurrentAddressLine4
                    cAddress.PostCode = mCurrentPostCode
                    cAddress.City = mCurrentCity
                    cAddress.Country = mCurrentCountryID
                    'Residential status mapping with tpoint is not confirmed yet
                    Dim ResidentialStatusText As Object = UcCustomerPanel2.ResidentialStatus
                    ' Enum.Parse is case-sensitive and does not follow Option Compare Text. A
                    ' residential status text that is neither a member name nor a number throws
                    ' ArgumentException, which the Catch block reports.
                    cAddress.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.ResidentialStatusType), ResidentialStatusText)
                    cAddress.StatusSpecified = True

                    ' With no months given, DateSinceSpecified False makes the serializer leave
                    ' DateSince out of the request.
                    If mCurrentFrom > 0 Then
                        ' For example, an mCurrentFrom of 30 gives a date two and a half years
                        ' back.
                        Dim DateSince As Date = DateAdd(DateInterval.Month, -mCurrentFrom, Date.Now)
                        cAddress.DateSince = DateSince
                        cAddress.DateSinceSpecified = True
                    Else
                        cAddress.DateSince = Date.Now
                        cAddress.DateSinceSpecified = False
                    End If
                    ' The operator's address key goes only on the address that raised the last
                    ' multiple-match prompt. The state is then reset.
                    If EnumMultipleAddressState = MultipleAddressState.Current Then
                        ' strAddressKey is the key chosen when the multiple-address prompt last
                        ' ran. The state that selects this address was set at the end of that
                        ' prompt.
                        cAddress.AddressKey = strAddressKey
                    End If
                    EnumMultipleAddressState = MultipleAddressState.NoState
                    cInfo.CurrentAddress = cAddress
                End If
                Application.DoEvents()
                ' The previous address follows the same rules as the current one and is sent as a
                ' one-element array.
                If mPreviousCity <> "" Or drHis IsNot Nothing Then
                    Dim cAddress As New Calritro.View.Common.wsNetworkIntegration.Address()
                    cAddress.HouseName = mPreviousHouseName
                    cAddress.AddressLine1 = mPreviousAddressLine1
                    cAddress.AddressLine2 = mPreviousAddressLine2
                    cAddress.AddressLine3 = mPreviousAddressLine3
                    cAddress.AddressLine4 = mPreviousAddressLine4
                    cAddress.PostCode = mPreviousPostCode
                    cAddress.City = mPreviousCity
                    cAddress.Country = mPreviousCountryID

                    If mPreviousFrom > 0 Then
                        Dim DateSince As Date = DateAdd(DateInterval.Month, -mPreviousFrom, Date.Now)
                        cAddress.DateSince = DateSince
                        cAddress.DateSinceSpecified = True
                    Else
                        cAddress.DateSince = Date.Now
                        cAddress.DateSinceSpecified = False
                    End If
                    If EnumMultipleAddressState = MultipleAddressState.Previous Then
                        cAddress.AddressKey = strAddressKey
                    End If
                    EnumMultipleAddressState = MultipleAddressState.NoState
                    cInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {cAddress}
                End If

                '12-Payment   wsNetworkIntegration.Payment(Billing information)
                Application.DoEvents()
                Dim paymentInfo As New Calritro.View.Common.wsNetworkIntegration.Payment
                ' Invoice payment sends method 1 with no bank details. Otherwise method 5 is sent
                ' with the panel's bank account.
                If optInvoice.Checked = True Then
                    'Estimmated invoice
                    paymentInfo.PaymentMethod = 1
                Else
                    ' Method 5 carries the panel's bank details with a SortCode. When the months
                    ' with the bank are known, it also carries the same derived AccountSince as
                    ' the applicant's account.
                    paymentInfo.PaymentMethod = 5   '/Post pay
                    Dim bankAccountPayment As New Calritro.View.Common.wsNetworkIntegration.BankAccount
                    bankAccountPayment.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
                    bankAccountPayment.AccountNumber = UcCustomerPanel2.BankAccountNumber.Trim
                    bankAccountPayment.SortCode = UcCustomerPanel2.BankSortCode.Trim
                    If mintTotalMonthsTimeWithBank > 0 Then
                        Dim AccountSincePayment As Date = DateAdd(DateInterval.Month, -mintTotalMonthsTimeWithBank, Date.Now)
                        bankAccountPayment.AccountSince = AccountSincePayment
                    End If
                    paymentInfo.BankAccount = bankAccountPayment
                End If
                cInfo.paymentInformation = paymentInfo

                ' Hide any earlier multiple-address choice before a new check.
                gbMultipleAddress.Visible = False
                Application.DoEvents()
                ' Applies the same handset rule as the service-only branch, this time to the full
                ' request.
                Dim drTariffProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CType(Me.cmbTariffSearch.Tag, Product).pProductID)
                If drTariffProduct.Length > 0 Then
                    Dim iHandsetOption As Integer = IIf(IsDBNull(drTariffProduct(0).Item("HandsetOption")), -1, drTariffProduct(0).Item("HandsetOption"))
                    If iHandsetOption = 1 Then
                        cInfo.HandsetOption = 2
                    Else
                        cInfo.HandsetOption = 1
                    End If
                End If
                ' The connection phone number is sent as typed, without trimming.
                cInfo.ConnectionPhoneNo = Me.txtPhoneNo.Text
                Application.DoEvents()

                ' cOutCredit starts as an empty result object, so the stored-result path can fill
                ' its BusinessObjectList. Every other path replaces it with a service response.
                cOutCredit = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                ' False here means no earlier transaction id was found, so the stored check list
                ' decides between reuse and a new vet. True means the found id is queried instead.
                If bRetriveCreditCheck = False Then

' Re-entered after staff pick one of several matching addresses. The stored check list is read
' again, and cInfo keeps the chosen AddressKey, because building the request is not repeated.
retrycredit:
                    Application.DoEvents()
                    ' Stored checks are listed for this customer and network. Only the first row
                    ' of the first table is read.
                    dtCC = oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                    Application.DoEvents()
                    If dtCC.Tables(0).Rows.Count > 0 Then
                        ' Both flags are set before the message box, so mboolWaitResponse is
                        ' cleared and the progress window is told to close while staff answer.
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        ' The stored connection count is shown in the question. If staff choose
                        ' Yes, it is also copied into the connections box.
                        Dim iCurrentConnectionsCreditChecked As Integer = IIf(IsDBNull(dtCC.Tables(0).Rows(0)("ConnectionsRequested")), 0, dtCC.Tables(0).Rows(0)("ConnectionsRequested"))

                        Dim dMsgboxResult As System.Windows.Forms.DialogResult
                        ' Yes, reusing the stored result, is the default button. Cancel ends the
                        ' check with False.
                        dMsgboxResult = MessageBox.Show("The customer has already been credit checked for " & iCurrentConnectionsCreditChecked & " connection/s. Do you wish to retrieve the previous result? 'No' option will do a new credit check for the customer.", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        ' No runs a new vet with the cInfo built above, under a new progress
                        ' window.
                        If dMsgboxResult = Windows.Forms.DialogResult.No Then
                            gbAbortPregressThread = False
                            gsProgressMessage = "Performing credit check..."
                            gbShowTPointLog = False
                            ' The progress window runs on its own thread and closes when
                            ' gbAbortPregressThread is True. Every path that shows a message box
                            ' sets the flag first.
                            Dim oProgessThread As New Thread(AddressOf mCommon.ShowProgressWindow)
                            oProgessThread.Start()
                            cOutCredit = service.VetConsumer(5, cInfo, serAuth, netAuth)
                            ' GrantAuthority marks a result that came from a fresh VetConsumer
                            ' call. Only such a result gets the close, wait or skip choice when it
                            ' is referred.
                            GrantAuthority = True
                        ElseIf dMsgboxResult = Windows.Forms.DialogResult.Yes Then
                            ' Yes builds a result from the stored credit check row without calling
                            ' the operator. GrantAuthority stays False, so a stored referral is
                            ' re-queried at once instead of offering the ten-minute wait.
                            Dim lst As New List(Of Calritro.View.Common.wsNetworkIntegration.ContractInfo)
                            ' curCnt is rebuilt from the stored row and becomes the only entry of
                            ' cOutCredit, so the decision code below reads it like a service
                            ' response.
                            Dim curCnt As New Calritro.View.Common.wsNetworkIntegration.ContractInfo

                            txtNumberOfConnectionsRequired.Text = iCurrentConnectionsCreditChecked
                            curCnt.ConnectionsRequested = IIf(IsDBNull(dtCC.Tables(0).Rows(0)("ConnectionsRequested")), 0, dtCC.Tables(0).Rows(0)("ConnectionsRequested"))
                            curCnt.ExternalTransactionID = IIf(IsDBNull(dtCC.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dtCC.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            curCnt.TransactionID = IIf(IsDBNull(dtCC.Tables(0).Rows(0)("NetworkVendorTransactionID")), "", dtCC.Tables(0).Rows(0)("NetworkVendorTransactionID"))
                            ' The Status column is assigned as stored. It becomes the entry's
                            ' ConnectionStatus, which CheckDecision reads.
                            curCnt.ConnectionStatus = dtCC.Tables(0).Rows(0)("Status")
                            Dim crdCheck As New Calritro.View.Common.wsNetworkIntegration.CreditCheck
                            ' ToString turns a DBNull class into an empty string, and a DBNull
                            ' deposit becomes 0.
                            crdCheck.CreditClass = dtCC.Tables(0).Rows(0)("CreditClass").ToString
                            crdCheck.DepositAmount = IIf(IsDBNull(dtCC.Tables(0).Rows(0)("DepositAmount")), 0, dtCC.Tables(0).Rows(0)("DepositAmount"))
                            curCnt.CreditCheck = crdCheck

                            lst.Add(curCnt)
                            cOutCredit.BusinessObjectList = lst.ToArray

                            ' Untick every proof first, so that only the proofs used by the stored
                            ' check end up selected.
                            For Each dgvr As DataGridViewRow In dgvProof.Rows
                                dgvr.Cells("Select").Value = False
                            Next

                            ' The IsDBNull test comes first, because AndAlso skips the comparison
                            ' when the value is DBNull.
                            If Not IsDBNull(dtCC.Tables(0).Rows(0)("ProofID")) AndAlso dtCC.Tables(0).Rows(0)("ProofID") <> "" Then
                                chkProofShowPrevious.Checked = True
                                ' ProofID holds comma-separated "id|type" pairs. For example,
                                ' "12|3,15|1" ticks proof 12 with type 3 and proof 15 with type 1.
                                ' Empty entries and entries without exactly one bar are skipped,
                                ' and so are ids with no row in dsProofHolder.
                                Dim strPreviousProofs() As String = dtCC.Tables(0).Rows(0)("ProofID").ToString.Split(",")
                                If strPreviousProofs.Length > 0 Then
                                    For Each strSingleProof As String In strPreviousProofs
                                        If strSingleProof = "" Then Continue For
                                        If strSingleProof.Split("|").Length = 2 Then
                                            ' The id part goes into the filter unquoted, so it is
                                            ' compared as a number against the ProofID column of
                                            ' dsProofHolder.
                                            Dim drproof() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & strSingleProof.Split("|")(0))
                                            If drproof.Length > 0 Then
                                                drproof(0).Item("Select") = True
                                                ' The stored proof type overwrites the held row's
                                                ' ProofTypeID, so the grid shows the type used by
                                                ' the stored check.
                                                drproof(0).Item("ProofTypeID") = strSingleProof.Split("|")(1)
                                                If lstPreviousProofs Is Nothing Then lstPreviousProofs = New List(Of Calritro.View.Common.wsNetworkIntegration.CustomerProof)

                                                ' The applicant object is created only once a stored
                                                ' proof matches a held row. If none matches,
                                                ' curCnt.Applicant stays Nothing and no proofs are
                                                ' attached.
                                                If curCnt.Applicant Is Nothing Then
                                                    Dim cust As New Calritro.View.Common.wsNetworkIntegration.Customer
                                                    curCnt.Applicant = cust
                                                End If

                                                Dim proof As New Calritro.View.Common.wsNetworkIntegration.CustomerProof()
                                                proof.ProofID = strSingleProof.Split("|")(0)
                                                proof.ProofType = strSingleProof.Split("|")(1)
                                                lstPreviousProofs.Add(proof)
                                            End If
                                        End If
                                    Next
                                    If Not curCnt.Applicant Is Nothing Then
                                        curCnt.Applicant.Proofs = lstPreviousProofs.ToArray
                                    End If
                                End If
                            End If

                            ' Marked as a success, so the stored result passes the IsError test
                            ' below.
                            cOutCredit.IsError = False

                            ' Copy the stored status into ErrorCode, because the code after this
                            ' tests ErrorCode, not ConnectionStatus, to find a referral. Any other
                            ' stored status leaves ErrorCode at its default.
                            If curCnt.ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted
                            ElseIf curCnt.ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                                cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit
                            ElseIf curCnt.ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred Then
                                cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred
                            End If

                        Else
                            ' Cancel returns False before anything is saved or sent.
                            Return False
                        End If

                    Else
                        ' With no stored check for this customer and network, a new vet runs
                        ' without asking.
                        cOutCredit = service.VetConsumer(5, cInfo, serAuth, netAuth)
                        GrantAuthority = True
                    End If
                    Application.DoEvents()
                Else
                    Application.DoEvents()
                    ' The id found on an earlier connection is queried alone, not in the
                    ' dealer|external form used on the referral path. GrantAuthority stays False
                    ' here.
                    cOutCredit = service.QueryStatus(5, strVendorTransactionID, serAuth, netAuth)
                    Application.DoEvents()
                End If

                ' A Nothing response skips every remaining step, and the function ends with the
                ' default False.
                If Not cOutCredit Is Nothing Then
                    If Not cOutCredit.IsError Then
                        Application.DoEvents()
                        ' From here on, the operator's external id replaces the dealer id as the
                        ' transaction id. Every later save, and the status query, relies on this.
                        cOutCredit.BusinessObjectList(0).TransactionID = cOutCredit.BusinessObjectList(0).ExternalTransactionID	'GC-1700
                        strVendorTransactionID = cOutCredit.BusinessObjectList(0).ExternalTransactionID	'GC-1700
                        'Scenario3 - credit check with same Random number with different other parameters
                        'scenario1 - creditchek with same random number with same other parameters.
                        'Scenario2 - credit check with different random number with same peramters.
                        SaveNetworkIntegTransaction(cOutCredit, strVendorTransactionID)
                        'save transaction status
                        Dim iCurrentConnectionsCreditChecked As Integer
                        ' Despite its name this is a string. It holds the external id, so the id
                        ' can be restored when a later response comes back without one.
                        Dim iTransactionID As String = ""

                        If cOutCredit.BusinessObjectList.Length > 0 Then
                            iTransactionID = cOutCredit.BusinessObjectList(0).ExternalTransactionID
                        End If

                        ' Both referral codes take the same path. For example, ReferredWithDeposit
                        ' is handled exactly like Referred.
                        If cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred OrElse cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                            ' An empty box counts as 0 connections.
                            iCurrentConnectionsCreditChecked = Integer.Parse(IIf(Me.txtNumberOfConnectionsRequired.Text.Trim = "", 0, Me.txtNumberOfConnectionsRequired.Text))

                            If Not cOutCredit Is Nothing AndAlso cOutCredit.BusinessObjectList.Length > 0 Then
                                If cOutCredit.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                    cOutCredit.BusinessObjectList(0).ExternalTransactionID = iTransactionID
                                End If
                                ' Fill in values the referral response left empty, so that the
                                ' saved transaction carries the id and the count.
                                If cOutCredit.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                    cOutCredit.BusinessObjectList(0).ConnectionsRequested = iCurrentConnectionsCreditChecked
                                End If
                            End If
                            ' The response is saved again after those fills, so the stored
                            ' transaction holds the id and the count even if the wait below never
                            ' happens.
                            SaveNetworkIntegTransaction(cOutCredit, strVendorTransactionID)

                            If GrantAuthority Then
                                gbAbortPregressThread = True
                                ' Yes saves the credit check and cancels the sale. Cancel jumps to
                                ' GetDecision, which saves the transaction and shows the referral
                                ' result without fetching tariffs. No waits ten minutes and then
                                ' asks the operator again.
                                Dim dMsgBoxResult As System.Windows.Forms.DialogResult = MessageBox.Show("Credit check is referred and the system will automatically check for a decision in 10 minutes. If you do not want to wait, close the sale and re-try in 10 minutes. Do you want to close the sale?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                If dMsgBoxResult = Windows.Forms.DialogResult.Yes Then
                                    Dim iCreditCheckID As Integer = -1
                                    ' GrantAuthority is True only on the paths that read dtCC, so
                                    ' the credit check save here can consult that list.
                                    If Not dtCC Is Nothing Then
                                        If dtCC.Tables(0).Rows.Count > 0 Then
                                            iCreditCheckID = SaveNetworkIntegCreditCheck(cOutCredit, dtCC.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                                        Else
                                            iCreditCheckID = SaveNetworkIntegCreditCheck(cOutCredit, -1)
                                        End If
                                    End If
                                    ' The form's cancel handler is called directly with no sender
                                    ' or event arguments. The method then ends with False.
                                    btnCancel_Click(Nothing, Nothing)
                                    Return False
                                ElseIf dMsgBoxResult = Windows.Forms.DialogResult.Cancel Then
                                    ' At GetDecision the result is saved and shown, but
                                    ' bTariffSelected is still False, so the method returns False.
                                    GoTo GetDecision
                                ElseIf dMsgBoxResult = Windows.Forms.DialogResult.No Then
                                    gbAbortPregressThread = False
                                    gsProgressMessage = "Performing credit check..."
                                    gbShowTPointLog = False
                                    ' A new progress window thread is started for the wait. The
                                    ' earlier window was told to close when the flag was raised
                                    ' above.
                                    Dim oProgessThread As New Thread(AddressOf mCommon.ShowProgressWindow)
                                    oProgessThread.Start()
                                    ' 600000 ms is the ten minutes given in the message.
                                    ' Thread.Sleep blocks this thread for the whole wait; only the
                                    ' separate progress window thread keeps drawing.
                                    Thread.Sleep(600000)
                                    cOutCredit = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                                    Application.DoEvents()
                                    ' The query id joins both ids with a bar. For example, a
                                    ' dealer id "AB12" and an external id "XY9" are sent as
                                    ' "AB12|XY9".
                                    cOutCredit = service.QueryStatus(5, sDealerTransactionCode & "|" & strVendorTransactionID, serAuth, netAuth)
                                    'GC-2179
                                    '6 = Refered and 7 = Refered with Deposit
                                    'If refered with refered with deposit wait for the decision.
                                    Application.DoEvents()
                                    If Not cOutCredit Is Nothing Then
                                        If Not cOutCredit.IsError Then
                                            ' A result that is no longer a referral shows the
                                            ' operator's status text, unless it is Accepted. A
                                            ' result that is still referred gets the missing id
                                            ' and count filled in again below.
                                            If cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred AndAlso cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                                                ' And evaluates both operands, so ErrorCode is read
                                                ' even when Status is Nothing.
                                                If Not cOutCredit.Status Is Nothing And cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                                    gbAbortPregressThread = True
                                                    MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                                End If
                                            End If
                                            If cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred OrElse cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                                                If Not cOutCredit Is Nothing AndAlso cOutCredit.BusinessObjectList.Length > 0 Then
                                                    If cOutCredit.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                        cOutCredit.BusinessObjectList(0).ExternalTransactionID = iTransactionID
                                                    End If
                                                    If cOutCredit.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                        cOutCredit.BusinessObjectList(0).ConnectionsRequested = iCurrentConnectionsCreditChecked
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' An error response with status text clears the
                                            ' transaction id and stops. An error with no status
                                            ' text goes on to be saved, and reaches CheckDecision
                                            ' if it has entries.
                                            If Not cOutCredit.Status Is Nothing AndAlso cOutCredit.IsError Then
                                                strVendorTransactionID = ""
                                                gbAbortPregressThread = True
                                                MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' A referral from a stored result or a queried id is queried again
                                ' at once with the dealer|external id. The result is then handled
                                ' exactly like the query after the wait.
                                cOutCredit = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                                Application.DoEvents()
                                cOutCredit = service.QueryStatus(5, sDealerTransactionCode & "|" & strVendorTransactionID, serAuth, netAuth)

                                Application.DoEvents()
                                If Not cOutCredit Is Nothing Then
                                    If Not cOutCredit.IsError Then
                                        If cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred AndAlso cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                                            If Not cOutCredit.Status Is Nothing And cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                                gbAbortPregressThread = True
                                                MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            End If
                                        End If
                                        If cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred OrElse cOutCredit.ErrorCode = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit Then
                                            If Not cOutCredit Is Nothing AndAlso cOutCredit.BusinessObjectList.Length > 0 Then
                                                If cOutCredit.BusinessObjectList(0).ExternalTransactionID Is Nothing Then
                                                    cOutCredit.BusinessObjectList(0).ExternalTransactionID = iTransactionID
                                                End If
                                                If cOutCredit.BusinessObjectList(0).ConnectionsRequested = 0 Then
                                                    cOutCredit.BusinessObjectList(0).ConnectionsRequested = iCurrentConnectionsCreditChecked
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Not cOutCredit.Status Is Nothing AndAlso cOutCredit.IsError Then
                                            strVendorTransactionID = ""
                                            gbAbortPregressThread = True
                                            MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                            Application.DoEvents()
                            ' Whatever the query returned is saved before the decision is handled.
                            SaveNetworkIntegTransaction(cOutCredit, strVendorTransactionID)
                            Application.DoEvents()
                            ' A Nothing response or an empty list skips CheckDecision. GetDecision
                            ' then saves whatever response exists, and the method returns False
                            ' because no tariff was selected.
                            If Not cOutCredit Is Nothing AndAlso cOutCredit.BusinessObjectList.Length > 0 Then
                                ' The re-queried response goes through the same decision handling
                                ' as a direct result.
                                GoTo CheckDecision
                            End If
                        Else
CheckDecision:
                            ' Status text is shown for anything that is not accepted. An empty
                            ' text and InvalidDealer are not shown.
                            If Not cOutCredit.Status Is Nothing And cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                ' The progress window is told to close before the status message
                                ' is shown.
                                gbAbortPregressThread = True
                                If cOutCredit.Status.ToString.Trim <> "" AndAlso cOutCredit.ErrorCode <> Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.InvalidDealer Then
                                    MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                End If
                            End If
                            ' The operator returns the candidate addresses in the first contact of
                            ' the applicant. The chosen key is written into both the request and
                            ' the customer panel, so the retry and the saved customer agree.
                            If cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.CurrentAddressMultiplesFound Then
                                ' Both multiple-match branches follow the same steps. Staff pick
                                ' an address in a dialog, the candidates are shown in
                                ' cmbMultipleAddress, the choice is copied into the panel and into
                                ' cInfo, the customer is updated, and the check is retried.
                                MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Dim frmMA As New frmMultipleAddresses
                                lstMultipleAdd = New List(Of Calritro.View.Common.wsNetworkIntegration.Address)
                                For Each MultipleAdd As Calritro.View.Common.wsNetworkIntegration.Address In cOutCredit.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                                    lstMultipleAdd.Add(MultipleAdd)
                                Next

                                ' The dialog receives the candidate list and is shown modally. Its
                                ' Address property is read once it closes.
                                frmMA.ListAddress = lstMultipleAdd
                                frmMA.StartPosition = FormStartPosition.CenterParent
                                frmMA.ShowDialog()

                                Dim add As Calritro.View.Common.wsNetworkIntegration.Address = frmMA.Address
                                ' The flag is lowered while the combo is rebound and its selection
                                ' is set. It is raised again once EnumMultipleAddressState has
                                ' been recorded.
                                bCmbMultipleAddressEvent = False
                                gbMultipleAddress.Visible = True
                                lblMultipleAddress.Text = "Current Address:"

                                ' PrepareAddressTable turns the candidates into a table with at
                                ' least the Address, AddID and AddressKey columns used here.
                                Dim dtMultipleAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                                cmbMultipleAddress.DataSource = dtMultipleAddress
                                cmbMultipleAddress.DisplayMember = "Address"
                                cmbMultipleAddress.ValueMember = "AddID"
                                ' The chosen candidate is found by its AddressKey and selected in
                                ' the combo by its AddID. With no matching row, the combo keeps
                                ' its default selection.
                                Dim drSeleccted() As DataRow = dtMultipleAddress.Select("AddressKey = '" & add.AddressKey & "'")
                                If drSeleccted.Length > 0 Then
                                    cmbMultipleAddress.SelectedValue = drSeleccted(0)("AddID")
                                End If
                                ' The address-building code reads this state the next time a full
                                ' request is built. The retry below reuses cInfo, so the key is
                                ' also written into cInfo directly.
                                EnumMultipleAddressState = MultipleAddressState.Current
                                bCmbMultipleAddressEvent = True
                                cInfo.CurrentAddress.AddressKey = add.AddressKey

                                For Each MultipleAdd As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                                    If MultipleAdd.AddressKey = add.AddressKey Then
                                        ' CurrentClicked is called on the panel before the address
                                        ' properties are set. The previous-address branch calls
                                        ' PreviousClicked at the same point.
                                        UcCustomerPanel2.CurrentClicked()
                                        UcCustomerPanel2.PostCode = MultipleAdd.PostCode
                                        UcCustomerPanel2.AddressLine1 = MultipleAdd.AddressLine1
                                        UcCustomerPanel2.HouseName = MultipleAdd.HouseName
                                        UcCustomerPanel2.AddressLine2 = MultipleAdd.AddressLine2
                                        UcCustomerPanel2.AddressLine3 = MultipleAdd.AddressLine3
                                        UcCustomerPanel2.AddressLine4 = MultipleAdd.AddressLine4
                                        UcCustomerPanel2.City = MultipleAdd.City
                                        UcCustomerPanel2.State = MultipleAdd.State

                                        ' The same values go into cInfo.CurrentAddress, so the
                                        ' retried request carries the chosen address and not only
                                        ' its key.
                                        cInfo.CurrentAddress.PostCode = MultipleAdd.PostCode
                                        cInfo.CurrentAddress.AddressLine1 = MultipleAdd.AddressLine1
                                        cInfo.CurrentAddress.HouseName = MultipleAdd.HouseName
                                        cInfo.CurrentAddress.AddressLine2 = MultipleAdd.AddressLine2
                                        cInfo.CurrentAddress.AddressLine3 = MultipleAdd.AddressLine3
                                        cInfo.CurrentAddress.AddressLine4 = MultipleAdd.AddressLine4
                                        cInfo.CurrentAddress.City = MultipleAdd.City
                                        cInfo.CurrentAddress.State = MultipleAdd.State
                                        Application.DoEvents()
                                        Exit For
                                    End If
                                Next
                                frmMA.Dispose()
                                ' UpdateCustomerUsingControl(True) runs after the panel holds the
                                ' chosen address and before the retry.
                                UpdateCustomerUsingControl(True)
                                ' Ask again with the chosen address key. If a stored check now
                                ' exists for this customer, staff are asked again whether to reuse
                                ' it.
                                GoTo retrycredit
                            ElseIf cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.PreviousAddressMultiplesFound Then
                                ' Follows the same flow as the current-address branch, but for the
                                ' first previous address.
                                MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Dim frmMA As New frmMultipleAddresses
                                lstMultipleAdd = New List(Of Calritro.View.Common.wsNetworkIntegration.Address)
                                For Each MultipleAdd As Calritro.View.Common.wsNetworkIntegration.Address In cOutCredit.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                                    lstMultipleAdd.Add(MultipleAdd)
                                Next
                                frmMA.ListAddress = lstMultipleAdd
                                frmMA.StartPosition = FormStartPosition.CenterParent
                                frmMA.ShowDialog()
                                Dim add As Calritro.View.Common.wsNetworkIntegration.Address = frmMA.Address
                                bCmbMultipleAddressEvent = False
                                gbMultipleAddress.Visible = True
                                lblMultipleAddress.Text = "Previous Address:"
                                Dim dtMultipleAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                                cmbMultipleAddress.DataSource = dtMultipleAddress
                                cmbMultipleAddress.DisplayMember = "Address"
                                cmbMultipleAddress.ValueMember = "AddID"
                                Dim drSeleccted() As DataRow = dtMultipleAddress.Select("AddressKey = '" & add.AddressKey & "'")
                                If drSeleccted.Length > 0 Then
                                    cmbMultipleAddress.SelectedValue = drSeleccted(0)("AddID")
                                End If
                                EnumMultipleAddressState = MultipleAddressState.Previous
                                bCmbMultipleAddressEvent = True
                                Application.DoEvents()
                                If Not frmMA Is Nothing Then frmMA.Dispose()
                                ' No previous address may have been sent. In that case a new
                                ' address carrying only the chosen key is added.
                                If cInfo.PreviousAddresses Is Nothing Then
                                    Dim sngleAddress As New Calritro.View.Common.wsNetworkIntegration.Address
                                    sngleAddress.AddressKey = add.AddressKey

                                    cInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {sngleAddress}
                                Else
                                    ' Only the first previous address gets the key, which matches
                                    ' the single previous address built above.
                                    cInfo.PreviousAddresses(0).AddressKey = add.AddressKey
                                End If
                                Application.DoEvents()

                                For Each MultipleAdd As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                                    If MultipleAdd.AddressKey = add.AddressKey Then
                                        UcCustomerPanel2.PreviousClicked()
                                        UcCustomerPanel2.PostCode = MultipleAdd.PostCode
                                        UcCustomerPanel2.AddressLine1 = MultipleAdd.AddressLine1
                                        UcCustomerPanel2.HouseName = MultipleAdd.HouseName
                                        UcCustomerPanel2.AddressLine2 = MultipleAdd.AddressLine2
                                        UcCustomerPanel2.AddressLine3 = MultipleAdd.AddressLine3
                                        UcCustomerPanel2.AddressLine4 = MultipleAdd.AddressLine4
                                        UcCustomerPanel2.City = MultipleAdd.City
                                        UcCustomerPanel2.State = MultipleAdd.State
                                        cInfo.PreviousAddresses(0).PostCode = MultipleAdd.PostCode
                                        cInfo.PreviousAddresses(0).AddressLine1 = MultipleAdd.AddressLine1
                                        cInfo.PreviousAddresses(0).HouseName = MultipleAdd.HouseName
                                        cInfo.PreviousAddresses(0).AddressLine2 = MultipleAdd.AddressLine2
                                        cInfo.PreviousAddresses(0).AddressLine3 = MultipleAdd.AddressLine3
                                        cInfo.PreviousAddresses(0).AddressLine4 = MultipleAdd.AddressLine4
                                        cInfo.PreviousAddresses(0).City = MultipleAdd.City
                                        cInfo.PreviousAddresses(0).State = MultipleAdd.State
                                        Application.DoEvents()
                                        Exit For
                                    End If
                                Next
                                UpdateCustomerUsingControl(True)
                                GoTo retrycredit
                            ElseIf cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                ' Lower the requested count to what the operator approved, never
                                ' raise it. For example, asking for 5 and getting 3 approved sets
                                ' the box to 3.
                                If Not txtNumberOfConnectionsRequired.Text = "" Then
                                    ' Convert.ToInt32 throws on non-numeric text, and the Catch
                                    ' block reports it. A blank box is skipped by the test above.
                                    Dim val As Integer = Convert.ToInt32(txtNumberOfConnectionsRequired.Text)
                                    If cOutCredit.BusinessObjectList(0).ConnectionsRequested < val Then
                                        txtNumberOfConnectionsRequired.Text = cOutCredit.BusinessObjectList(0).ConnectionsRequested.ToString
                                    End If
                                End If

                                ' Record the proof ids the operator accepted, and copy its proof
                                ' types back onto the held proof rows.
                                If Not cOutCredit.BusinessObjectList(0).Applicant Is Nothing AndAlso Not cOutCredit.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso cOutCredit.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                                    For Each proof As Calritro.View.Common.wsNetworkIntegration.CustomerProof In cOutCredit.BusinessObjectList(0).Applicant.Proofs
                                        If lstProofIDCreditCheck Is Nothing Then
                                            lstProofIDCreditCheck = New List(Of Integer)
                                        End If
                                        lstProofIDCreditCheck.Add(proof.ProofID)
                                        ' The accepted proof id goes into the filter unquoted, as
                                        ' a number.
                                        Dim drtmp() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & proof.ProofID)
                                        If drtmp.Length > 0 Then
                                            drtmp(0).Item("ProofTypeID") = proof.ProofType
                                        End If
                                    Next
                                End If
                            End If
                            Dim iCreditCheckID As Integer = -1
                            ' A credit check record is saved only for accepted or referred
                            ' results, and only when the stored list was queried. On the
                            ' retrieve-by-id path dtCC stays Nothing, so nothing is saved here.
                            If (cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted OrElse cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Referred OrElse cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.ReferredWithDeposit) AndAlso Not dtCC Is Nothing Then	'GC-2179
                                If dtCC.Tables(0).Rows.Count > 0 Then
                                    ' Pass the existing credit check id when the list had a row,
                                    ' and -1 when it was empty.
                                    iCreditCheckID = SaveNetworkIntegCreditCheck(cOutCredit, dtCC.Tables(0).Rows(0)("NetworkIntegCreditCheckID"))
                                Else
                                    iCreditCheckID = SaveNetworkIntegCreditCheck(cOutCredit, -1)
                                End If
                            End If

                            'Getting available tariffs after credit check
                            If cOutCredit.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.Accepted Then
                                ' This new object is replaced by the GetAvailablePlans result
                                ' below.
                                Dim NetworkOutput As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfPricePlan()
                                ' The accepted entry's external id goes into the request, so the
                                ' plan lookup refers to this credit check.
                                cInfo.ExternalTransactionID = cOutCredit.BusinessObjectList(0).ExternalTransactionID
                                ' The credit class is kept in the form field strCreditClass. On
                                ' the stored-result path it is the stored CreditClass text.
                                strCreditClass = cOutCredit.BusinessObjectList(0).CreditCheck.CreditClass	'GC-2179

' Also entered directly from the service-only path. There, no credit check ran in this call, so
' cOutCredit may still be Nothing.
GetPricePlans:
                                ' This is the first point that the service-only path and the
                                ' accepted path share, so both flags are set here for both paths.
                                mboolWaitResponse = False
                                gbAbortPregressThread = True

                                ' The flag is then lowered again, so the plan-lookup progress
                                ' window started next stays open until a message or a dialog below
                                ' raises the flag.
                                gbAbortPregressThread = False
                                gsProgressMessage = "Getting available price plans..."
                                gbShowTPointLog = False
                                Dim oProgessThread2 As New Thread(AddressOf mCommon.ShowProgressWindow)
                                oProgessThread2.Start()
                                Application.DoEvents()
                                ' GetAvailablePlans receives the whole cInfo, including the
                                ' ExternalTransactionID set by whichever path got here.
                                NetworkOutput = service.GetAvailablePlans(5, cInfo, serAuth, netAuth)
                                Application.DoEvents()

                                If NetworkOutput Is Nothing OrElse NetworkOutput.IsError Then
                                    gbAbortPregressThread = True
                                    ' On the service-only path cOutCredit is Nothing. A credit
                                    ' result is marked as failed only when the plan response
                                    ' exists and such a result exists.
                                    If Not NetworkOutput Is Nothing AndAlso Not cOutCredit Is Nothing Then cOutCredit.IsError = True
                                    MsgBox(If(NetworkOutput Is Nothing OrElse NetworkOutput.Status Is Nothing, "No price plans were returned by the network.", NetworkOutput.Status.ToString), MsgBoxStyle.Information, "calritro connect")
                                    Return False
                                End If

                                If Not NetworkOutput Is Nothing AndAlso Not NetworkOutput.IsError Then
                                    ' An empty plan list selects nothing. Control falls through to
                                    ' GetDecision, and the method returns False.
                                    If NetworkOutput.BusinessObjectList.Length > 0 Then
                                        Dim bTariffFound As Boolean = False
                                        Dim bOptions As Boolean = False
                                        ' An exact match between the operator's plans and the
                                        ' selected tariff's integration code gives a one-row
                                        ' tariff table. The options are then fetched separately.
                                        ' With no match, staff pick a plan in the selection
                                        ' dialog, and that dialog returns the options as well.
                                        Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & intMainTariffID)
                                        Dim dtTariffAndOption As New DataTable("tblTariff")
                                        ' If intMainTariffID is not among the cached products,
                                        ' neither the plan match nor the selection dialog runs.
                                        ' The method then ends with False after GetDecision.
                                        If dr.Length > 0 Then
                                            Dim strCode As String = dr(0)("IntegSupplierProductCode")
                                            For Each pricePlan As Calritro.View.Common.wsNetworkIntegration.PricePlan In NetworkOutput.BusinessObjectList
                                                ' Option Compare Text makes this match ignore case.
                                                ' For example, an operator code "abc1" matches a
                                                ' local code "ABC1".
                                                If pricePlan.Code = strCode Then
                                                    Application.DoEvents()
                                                    bTariffFound = True
                                                    ' The matched plan is kept, and the options dialog
                                                    ' below receives it as its PricePlan.
                                                    mstrNetworkPricePlan = pricePlan
                                                    dtTariffAndOption.Columns.Add("Selected", System.Type.GetType("System.Boolean"))
                                                    dtTariffAndOption.Columns.Add("Code", System.Type.GetType("System.String"))
                                                    dtTariffAndOption.Columns.Add("Description", System.Type.GetType("System.String"))
                                                    dtTariffAndOption.Columns.Add("RecurringCost", System.Type.GetType("System.Decimal"))
                                                    dtTariffAndOption.Columns.Add("OnOffCost", System.Type.GetType("System.Decimal"))
                                                    dtTariffAndOption.Columns.Add("DepositAmount", System.Type.GetType("System.Decimal"))
                                                    dtTariffAndOption.Columns.Add("AdminFee", System.Type.GetType("System.Decimal"))
                                                    dtTariffAndOption.Columns.Add("ConnectionFee", System.Type.GetType("System.Decimal"))
                                                    Dim drTariff As DataRow = dtTariffAndOption.NewRow
                                                    drTariff("Code") = pricePlan.Code
                                                    drTariff("Description") = pricePlan.Description
                                                    drTariff("RecurringCost") = pricePlan.RecurringCost
                                                    drTariff("OnOffCost") = pricePlan.OnOffCost
                                                    drTariff("DepositAmount") = pricePlan.DepositAmount
                                                    drTariff("AdminFee") = pricePlan.AdminFee
                                                    drTariff("ConnectionFee") = pricePlan.ConnectionFee
                                                    dtTariffAndOption.Rows.Add(drTariff)
                                                    Exit For
                                                End If
                                            Next
                                            If Not bTariffFound Then
                                                ' The selection dialog is given the filtered plans
                                                ' together with cInfo, netAuth and serAuth.
                                                Dim FrmTariff As frmTarrifAndServiceSelection = New frmTarrifAndServiceSelection()
                                                Dim lstPl As New List(Of Calritro.View.Common.wsNetworkIntegration.PricePlan)

                                                ' Only plans that map to a product in the local
                                                ' catalogue are offered.
                                                For Each pPl As Calritro.View.Common.wsNetworkIntegration.PricePlan In NetworkOutput.BusinessObjectList
                                                    ' The plan code is quoted in the filter, so it is
                                                    ' compared as text with IntegSupplierProductCode.
                                                    Dim dr2() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & pPl.Code & "'")
                                                    If dr2.Length > 0 Then
                                                        lstPl.Add(pPl)
                                                    End If
                                                Next

                                                FrmTariff.ListPricePlan = lstPl
                                                FrmTariff.ContractInfo = cInfo
                                                FrmTariff.NetworkAuth = netAuth
                                                FrmTariff.ServiceAuth = serAuth

                                                ' The progress window is told to close before the
                                                ' modal dialog opens.
                                                gbAbortPregressThread = True
                                                FrmTariff.StartPosition = FormStartPosition.CenterParent
                                                FrmTariff.ShowDialog()
                                                Dim lstString As New List(Of String)

                                                ' dsTariff is assigned only from a non-Nothing
                                                ' result, so it stays Nothing when the dialog
                                                ' returns none.
                                                If FrmTariff.TariffAndTariffOption IsNot Nothing Then
                                                    dsTariff = FrmTariff.TariffAndTariffOption
                                                End If

                                                ' The dialog returns no data set when staff close it
                                                ' without choosing. That ends the check with False.
                                                If dsTariff Is Nothing Then
                                                    ' cOutCredit is Nothing when this point is reached
                                                    ' from the service-only path.
                                                    If Not cOutCredit Is Nothing Then cOutCredit.IsError = True
                                                    MessageBox.Show("Tariff not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Return False
                                                End If
                                                ' The selection is kept on the form in
                                                ' dsTariffAndOptions as well as in dsTariff.
                                                dsTariffAndOptions = dsTariff

                                                If Not FrmTariff Is Nothing Then FrmTariff.Dispose()

                                                'Work on the options

                                                For Each r As DataRow In dsTariff.Tables("tblTariffOption").Rows
                                                    ' The returned set must contain tblTariffOption.
                                                    ' Each option's Code is collected for the ticking
                                                    ' step below.
                                                    lstString.Add(r("Code"))
                                                Next

                                                ' When tblTariff is empty, the local tariff lookup
                                                ' is skipped, but the options are still ticked and
                                                ' the selection still counts as made.
                                                If dsTariff.Tables("tblTariff").Rows.Count > 0 Then
                                                    ' The connection type of the tariff chosen on the
                                                    ' form comes from its product class. It stays 0
                                                    ' without a class row, and then only products whose
                                                    ' class connection type is also 0 or missing can
                                                    ' match.
                                                    Dim iMainTariffConnectionType As Integer = 0
                                                    If Not cmbTariffSearch.Tag Is Nothing AndAlso Not cmbTariffSearch.Tag Is Nothing Then
                                                        Dim iProductClassID As Integer = cmbTariffSearch.Tag.pProductClassID
                                                        Dim drProductClass() As DataRow = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & iProductClassID & "'")
                                                        If drProductClass.Length > 0 Then
                                                            iMainTariffConnectionType = IIf(IsDBNull(drProductClass(0).Item("ConnectionTypeID")), 0, drProductClass(0).Item("ConnectionTypeID"))
                                                        End If
                                                    End If

                                                    ' Several local products can share one operator
                                                    ' code. The loop takes the first one whose product
                                                    ' class has the same connection type as the tariff
                                                    ' selected on the form.
                                                    Dim drPackage() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & dsTariff.Tables("tblTariff").Rows(0)("Code") & "'")

                                                    ' A tariff code with no local product ends the
                                                    ' method with False before any option is ticked.
                                                    If drPackage.Length = 0 Then
                                                        MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                        Return False
                                                    End If
                                                    Dim iPackageConnectionType As Integer = 0
                                                    Dim iCountTariff As Integer = drPackage.Length
                                                    ' iCountTariff counts the rows left. A match on the
                                                    ' last row exits before the zero test, so it still
                                                    ' succeeds. Example: with three rows, where only the
                                                    ' third matches, the count reaches 0 on the third
                                                    ' row, but the Exit For comes first. A row whose
                                                    ' product class is missing fails at once, even if
                                                    ' later rows could match.
                                                    For Each dr1 As DataRow In drPackage

                                                        iCountTariff -= 1
                                                        Dim iProductClassId As Integer = IIf(IsDBNull(dr1.Item("ProductClassID")), 0, dr1.Item("ProductClassID"))

                                                        Dim drProductClass() As DataRow = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & iProductClassId & "'")

                                                        If drProductClass.Length > 0 Then
                                                            iPackageConnectionType = IIf(IsDBNull(drProductClass(0).Item("ConnectionTypeID")), 0, drProductClass(0).Item("ConnectionTypeID"))

                                                            ' A product whose class has a different connection
                                                            ' type is passed over, and the test of the remaining
                                                            ' row count below decides whether the loop goes on.
                                                            If iMainTariffConnectionType = iPackageConnectionType Then
                                                                ' SearchDetails is called with the matched product
                                                                ' id. On True, the service-only path refreshes the
                                                                ' trackable numbers and the styling, a full check
                                                                ' adds the tariff, and the loop stops.
                                                                If SearchDetails(CLng(dr1.Item("ProductID")), 0, Nothing) Then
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
                                                        If iCountTariff = 0 Then
                                                            MsgBox("Product not found(tariff)", MsgBoxStyle.Information, "calritro connect")
                                                            Return False
                                                        End If
                                                    Next
                                                End If
                                                ' Clear every ticked option before applying the ones
                                                ' chosen in the dialog, so earlier picks do not
                                                ' carry over.
                                                For Each Index As Integer In chkTariffOptions.CheckedIndices
                                                    Me.chkTariffOptions.SetItemChecked(Index, False)
                                                Next
                                                ' Map each chosen option code to a local product,
                                                ' and tick the list item with that product id. Codes
                                                ' with no product, or with no matching list item,
                                                ' are passed over without a message.
                                                For Each strOptions As String In lstString
                                                    ' Codes are quoted in the filter. When several
                                                    ' products share a code, the first product's
                                                    ' ProductID is used.
                                                    Dim drT() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & strOptions & "'")
                                                    If drT.Length > 0 Then
                                                        Dim ProductID As Integer = drT(0).Item("ProductID")
                                                        Dim IndexOF As Integer = -1
                                                        ' Each item's ID is read late-bound, and IndexOF
                                                        ' tracks the item's position for SetItemChecked.
                                                        For Each CurrentOp In Me.chkTariffOptions.Items
                                                            IndexOF += 1
                                                            If CurrentOp.ID = ProductID Then
                                                                'some extra changes were added to handle tariffoption services 10-06-2008
                                                                If bGetServiceOnly Then
                                                                    ' Only the service-only path clears
                                                                    ' mboolCreditCheckSucsess before ticking. The tick
                                                                    ' itself is the same in both branches.
                                                                    mboolCreditCheckSucsess = False
                                                                    Me.chkTariffOptions.SetItemChecked(IndexOF, True)
                                                                Else
                                                                    Me.chkTariffOptions.SetItemChecked(IndexOF, True)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                                ' Setting both flags here keeps the options lookup
                                                ' below from running, because the dialog has already
                                                ' supplied the options.
                                                bTariffFound = True
                                                bOptions = True
                                                bTariffSelected = True
                                            End If
                                            ' Reached only on an exact tariff match. The options
                                            ' come from GetAvailableServices for that plan code.
                                            If bTariffFound AndAlso Not bOptions Then
                                                Dim NetworkServiceOutput As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfServiceOption()

                                                ' The services request carries only the plan code,
                                                ' along with the same cInfo and credentials as the
                                                ' plan request.
                                                Dim pp As New Calritro.View.Common.wsNetworkIntegration.PricePlan()
                                                pp.Code = strCode

                                                NetworkServiceOutput = service.GetAvailableServices(5, pp, cInfo, serAuth, netAuth)

                                                ' A failed services call also marks an earlier
                                                ' credit result as failed before returning False.
                                                If NetworkServiceOutput Is Nothing OrElse NetworkServiceOutput.IsError Then
                                                    gbAbortPregressThread = True
                                                    If Not cOutCredit Is Nothing Then cOutCredit.IsError = True
                                                    MsgBox(If(NetworkServiceOutput Is Nothing OrElse NetworkServiceOutput.Status Is Nothing, "No service options were returned by the network.", NetworkServiceOutput.Status.ToString), MsgBoxStyle.Information, "calritro connect")
                                                    Return False
                                                Else
                                                    Dim lstServiceOptionCode As New List(Of String)
                                                    ' Options already ticked on the form are passed to
                                                    ' the dialog as preselected, but only if the
                                                    ' operator offers them for this plan.
                                                    For Each Products As Object In chkTariffOptions.CheckedItems 'GC-2002
                                                        ' The product id is quoted in the filter and
                                                        ' compared with the ProductID column.
                                                        Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = '" & Products.ID & "'")
                                                        If drProduct.Length > 0 Then
                                                            Dim ServiceCode As String = drProduct(0).Item("IntegSupplierProductCode")
                                                            For Each selectedService As Calritro.View.Common.wsNetworkIntegration.ServiceOption In NetworkServiceOutput.BusinessObjectList
                                                                If selectedService.Code = ServiceCode Then
                                                                    lstServiceOptionCode.Add(selectedService.Code)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    Next

                                                    ' Always true here, because this block runs only
                                                    ' when bOptions is False.
                                                    If Not bOptions Then
                                                        Dim lstServOp As New List(Of Calritro.View.Common.wsNetworkIntegration.ServiceOption)
                                                        For Each servOp As Calritro.View.Common.wsNetworkIntegration.ServiceOption In NetworkServiceOutput.BusinessObjectList
                                                            lstServOp.Add(servOp)
                                                        Next

                                                        Dim FrmTariff As New frmTarrifAndServiceSelection()
                                                        FrmTariff.TariffOption = lstServOp
                                                        FrmTariff.PricePlan = mstrNetworkPricePlan
                                                        FrmTariff.ListServiceOptionCode = lstServiceOptionCode

                                                        FrmTariff.StartPosition = FormStartPosition.CenterParent
                                                        gbAbortPregressThread = True
                                                        FrmTariff.ShowDialog()

                                                        Dim lstString As New List(Of String)
                                                        ' The form field is replaced with the dialog's
                                                        ' result, which may be Nothing.
                                                        dsTariffAndOptions = FrmTariff.TariffAndTariffOption

                                                        If Not FrmTariff Is Nothing Then FrmTariff.Dispose()


                                                        ' The ticks are cleared before the dialog result is
                                                        ' checked. Closing the dialog without a choice
                                                        ' therefore leaves no option ticked.
                                                        For Each Index As Integer In chkTariffOptions.CheckedIndices
                                                            Me.chkTariffOptions.SetItemChecked(Index, False)
                                                        Next

                                                        ' A returned data set counts as a selection even
                                                        ' when its tblTariffOption is empty.
                                                        If Not dsTariffAndOptions Is Nothing Then
                                                            bTariffSelected = True
                                                            For Each r As DataRow In dsTariffAndOptions.Tables("tblTariffOption").Rows
                                                                lstString.Add(r("Code"))
                                                            Next

                                                            For Each strOptions As String In lstString
                                                                ' Each chosen option is ticked through the same
                                                                ' code-to-product mapping as on the dialog path
                                                                ' above.
                                                                Dim drT() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & strOptions & "'")
                                                                If drT.Length > 0 Then
                                                                    Dim ProductID As Integer = drT(0).Item("ProductID")
                                                                    Dim IndexOF As Integer = -1
                                                                    For Each CurrentOp In Me.chkTariffOptions.Items
                                                                        IndexOF += 1
                                                                        If CurrentOp.ID = ProductID Then
                                                                            Me.chkTariffOptions.SetItemChecked(IndexOF, True)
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
' Reached after every decision path and from the referral Cancel choice. The latest response is
' saved and its results are shown.
GetDecision:
                            ' On the service-only path cOutCredit is Nothing, so nothing is saved
                            ' or shown here.
                            If Not cOutCredit Is Nothing Then
                                SaveNetworkIntegTransaction(cOutCredit, strVendorTransactionID)
                                SetCreditCheckresults(cOutCredit)
                            End If
                            ' Without a selection, the function runs to its end and returns the
                            ' default False.
                            If bTariffSelected Then Return True
                        End If
                    Else
                        ' A failed response drops the transaction id, so the next call builds a
                        ' new one instead of querying a failed id.
                        strVendorTransactionID = ""
                        ' Reached only for a response with IsError True. Without status text no
                        ' message is shown, and the method ends with False.
                        If Not cOutCredit.Status Is Nothing AndAlso cOutCredit.IsError Then
                            gbAbortPregressThread = True
                            MsgBox(cOutCredit.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Close the progress window and reset the ids, so that a later attempt starts a fresh
            ' transaction.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            ' The sale id is written to the log before it is cleared below.
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        Finally
        End Try
    End Function
#End Region

End Class
