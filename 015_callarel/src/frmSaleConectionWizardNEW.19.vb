' Runs a consumer credit check for the sale being built in the connection wizard, through the
' network integration web service. It builds the request from the customer panel, the form's
' address fields and the payment option, then either reuses or creates a vendor transaction ID for
' it. If the service reports several matching addresses, the user picks one and the request is
' sent again. A pending result is polled a limited number of times, and the final response is
' saved and handed to SetCreditCheckresults. The form-level state it relies on includes netAuth,
' serAuth, strVendorTransactionID, EnumMultipleAddressState and the progress flags in mCommon.
' Option Compare Text makes string comparisons here case-insensitive, including the AddressKey
' matches.
Option Compare Text

Imports System.Threading

Imports System.Web
Imports System.Xml.XPath
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports Guifreaks.NavigationBar
Imports Calritro.View.Common
Partial Public Class frmSaleConectionWizardNEW : Inherits frmBase

#Region "Mobile Credit Check"
    ''' <summary>
    ''' Returns True once a non-error response has been saved and passed to SetCreditCheckresults.
    ''' Returns False on an error response or an exception. It also returns False on a null response
    ''' or a missing process row, because a Function that reaches its end without Return gives its
    ''' default value, False.
    ''' </summary>
    Private Function VodafoneCreditCheck() As Boolean
        Try
            'To fix an issue when the current address of previous 6month is less than 6 month
            'then it was not checking the previous 1year5month address
            lstProofIDCreditCheck = Nothing
            Dim dtRetCon As Data.DataRow
            Dim dtRetPre As Data.DataRow
            Dim dt2Pre As Data.DataRow
            Dim ds As Data.DataSet
            Dim dr2 As Data.DataRow()

            Dim intRetryCount As Integer

            'variable holds if there is already a vendor transaction existing or not
            Dim bIsPreviousAttempt As Boolean = False

            ' eBusiness process 11 supplies the endpoint, the retry count and the service
            ' credentials, and only the first matching row is read.
            dr2 = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")

            If dr2.Length > 0 Then

                service = New Calritro.View.Common.wsNetworkIntegration.NetworkService()
                service.Url = dr2(0).Item("AddressToSend").ToString()
                ' ReSendAttempts sets how many times a pending result is polled further down. CInt
                ' throws on non-numeric text, and that ends the check in the Catch.
                intRetryCount = CInt(dr2(0).Item("ReSendAttempts").ToString())        'This variable stores how often the WebService has to be retried
                strWsTPointNetwrokServiceURL = dr2(0).Item("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = dr2(0).Item("LoginID").ToString()
                strWsTPointNetwrokServicePassword = dr2(0).Item("Password").ToString()
                ' The timeout is in milliseconds, so each web call may take up to five minutes.
                service.Timeout = 300000
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                ' Exit Try jumps straight to End Try, so the service is never called and the
                ' function returns the default False.
                Exit Try
            End If

            'Preparing objects...
            If netAuth Is Nothing Then
                ' netAuth is built only when the field is still Nothing, so later checks on this
                ' form reuse it; only the first row of tblNetworkIntegDetail is read.
                ds = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                netAuth.UserName = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")
                netAuth.Password = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")
                netAuth.DealerCode = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")
            End If
            If serAuth Is Nothing Then
                ' serAuth is also built once, from the process row's login, its password and the
                ' session dealer code; later changes to that row do not reach an existing serAuth.
                serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            Dim ci As New Calritro.View.Common.wsNetworkIntegration.ContractInfo
            ' Val gives 0 for blank or non-numeric text.
            ci.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)
            'checking the customer type
            Dim CustomerType = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            ' A null CustomerTypeID becomes 0, and Enum.Parse turns the numeric value, taken as a
            ' string, into the CustomerType value with that number.
            ci.ConsumerType = System.Enum.Parse(GetType(Calritro.View.Common.wsNetworkIntegration.CustomerType), CustomerType)
            ci.OptOut = False

            '*************************************************************************************'
            'Purpose is to generate a new vendor transaction ID if there is no previously saved one for the same sale in the DB,
            'otherwise it uses the pre generated transaction id from DB.

            Select Case bIsEditConnection
                ' For a new customer or one being added to, only connection rows of the current
                ' tariff process are searched. The first row with a non-blank
                ' NetworkVendorTransactionID supplies the ID and marks a previous attempt.
                Case False
                    Dim dr4() As DataRow

                    'Customer is being newly created or added to. (Part exchange). 
                    'Check if the current connection is first connection or any subsequent one.
                    'Purpose is to generate a new vendor transaction ID if 
                    'there is no previously saved one for the same connection,
                    'otherwise it would return the pre generated transaction id from DB.            
                    If dtConnection Is Nothing = False AndAlso dtConnection.Rows.Count > 0 Then
                        'Filter according to the current tariff process ID
                        dr4 = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")

                        'Check at the Connection level if a transaction ID is alreay assigned
                        For Each drTar As DataRow In dr4

                            'If Network vendortransactionID is assigned 
                            If Not IsDBNull(drTar("NetworkVendorTransactionID")) Then
                                'and if it is not an empty string
                                If drTar("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                    'assign the vendortransactionID so that you don't have to get a new one.
                                    strVendorTransactionID = IIf(IsDBNull(drTar("NetworkVendorTransactionID")), "", drTar("NetworkVendorTransactionID"))
                                    bIsPreviousAttempt = True   'indicates that there was a previous attempt on credit check
                                    'Exit the loop if it is assigned
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                ' When editing, every current row of dtConnection is searched whatever its tariff
                ' process, and DataViewRowState.CurrentRows leaves deleted rows out.
                Case True
                    Dim dr4() As DataRow

                    If dtConnection Is Nothing = False AndAlso dtConnection.Rows.Count > 0 Then
                        dr4 = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        For Each drTar As DataRow In dr4

                            'If Network vendortransactionID is assigned 
                            If Not IsDBNull(drTar("NetworkVendorTransactionID")) Then
                                'and if it is not an empty string
                                If drTar("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                    'assign the vendortransactionID so that you don't have to get a new one.
                                    strVendorTransactionID = IIf(IsDBNull(drTar("NetworkVendorTransactionID")), "", drTar("NetworkVendorTransactionID"))
                                    bIsPreviousAttempt = True   'indicates that there was a previous attempt on credit check
                                    'if the network vendor transactionID is assigned then there is no need to iterate further 
                                    'in this loop
                                    Exit For
                                End If
                            End If

                        Next

                    End If
            End Select

            ' With no reusable ID, a new one is made from dealer code, workstation ID and ticks.
            ' For example, dealer D12, workstation 7 and an 18-digit tick count give a
            ' 22-character ID.
            If bIsPreviousAttempt = False Then
                'When a new sale / connection is added and removed and added again and so on so the vendorTransactionID should be unique for each of these cases
                'To make ID unique we standardize a ID for vendorTransacrtion
                'VendorTransactionID = DealerID(here netAuth.DealerCode) + Workstation(cSession.LogedInWorkstationID) + date&Time.Now.ticks
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & (Date.Now.Ticks).ToString
            End If

            ' Both reused and new IDs are cut to their first 25 characters. An 8-character dealer
            ' code plus a 2-character workstation ID gives 28 characters, so the last three tick
            ' digits are dropped.
            If strVendorTransactionID.Length > 25 Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ' The same ID goes to VetConsumer or QueryStatus, to the polling calls and to
            ' SaveNetworkIntegTransaction, so it links every call of this check.
            ci.TransactionID = strVendorTransactionID

            Dim cust As New Calritro.View.Common.wsNetworkIntegration.Customer
            cust.FirstName = UcCustomerPanel2.mstrFirstName
            cust.LastName = UcCustomerPanel2.mstrSurName
            ' CDate throws on a date of birth it cannot convert, which ends the check in the Catch
            ' with False.
            cust.DOB = CDate(UcCustomerPanel2.mstrDateofBirth)
            cust.DOBSpecified = True
            cust.Phone = UcCustomerPanel2.mstrPhoneNumber

            ' A null employment status is sent as value 0 of EmploymentStatusType.
            cust.Status = System.Enum.Parse(GetType(Calritro.View.Common.wsNetworkIntegration.EmploymentStatusType), IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID), 0, UcCustomerPanel2.mintEmploymentStatusID))

            cust.Title = GetTitle(UcCustomerPanel2.Title.Trim)
            cust.Occupation = UcCustomerPanel2.EmploymentTypeText.Trim
            ' A blank email leaves the property unassigned instead of sending empty text.
            If UcCustomerPanel2.Email.Trim.Length > 0 Then
                cust.Email = UcCustomerPanel2.Email.Trim
            End If
            ci.Applicant = cust

            'Current address
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                ' Only whether these rows exist matters below. The address text that is sent comes
                ' from the form's address fields and the customer panel, not from the row's
                ' columns.
                dtRetCon = mdsAddress.Tables(0).Rows(0)
            Else
                If mCurrentCity <> "" Then
                    ' NewRow makes a detached row that is never added to the table; here it only
                    ' marks that a current city was entered.
                    dtRetCon = mdsAddress.Tables(0).NewRow()
                End If
            End If


            'Previous address
            If mdsAddress.Tables(0).Rows.Count > 1 Then
                dtRetPre = mdsAddress.Tables(0).Rows(1)
            Else
                'If Previous address city is not blank then create a new row for mdsAddress.Table(0)
                If mPreviousCity <> "" Then
                    dtRetPre = mdsAddress.Tables(0).NewRow()
                End If
            End If

            'Previous previous address
            If mdsAddress.Tables(0).Rows.Count > 2 Then
                dt2Pre = mdsAddress.Tables(0).Rows(2)
            Else
                'If previous previous address is not blank then create a new row for mdsAddress.Table(0)
                If mPreviousPreviousCity <> "" Then
                    dt2Pre = mdsAddress.Tables(0).NewRow
                End If
            End If


            'Assigning Current address
            If mCurrentCity <> "" Or dtRetCon IsNot Nothing Then

                ' A current address is sent when the table already has a row or a current city was
                ' entered; with neither, ci.CurrentAddress stays unset.
                Dim addCheck1 As New Calritro.View.Common.wsNetworkIntegration.Address
                addCheck1.AddressLine1 = mCurrentAddressLine1
                addCheck1.AddressLine2 = mCurrentAddressLine2
                addCheck1.PostCode = UcCustomerPanel2.mCurrentPostCode
                addCheck1.City = mCurrentCity
                addCheck1.HouseName = UcCustomerPanel2.mCurrentHouseName
                'According to the documentation of the network this is a mandatory property
                addCheck1.Country = CStr(UcCustomerPanel2.mCurrentCountryID)
                Dim ResStatus = UcCustomerPanel2.ResidentialStatus
                ' The panel's residential status text is parsed into ResidentialStatusType; text
                ' that is neither a member name nor a number throws into the Catch.
                addCheck1.Status = System.Enum.Parse(GetType(Calritro.View.Common.wsNetworkIntegration.ResidentialStatusType), ResStatus)
                addCheck1.StatusSpecified = True

                Dim dtCurrent As Date
                ' Months at the address are turned into a start date counted back from today. For
                ' example, 18 moves the date back one year and six months.
                If UcCustomerPanel2.mCurrentFrom > 0 Then
                    dtCurrent = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mCurrentFrom), Date.Now)
                    addCheck1.DateSince = dtCurrent
                    addCheck1.DateSinceSpecified = True
                Else
                    'Leave the date unspecified when it is not provided by the user
                    addCheck1.DateSince = Date.Now
                    ' With DateSinceSpecified False the XML serializer leaves DateSince out of the
                    ' request, so the Date.Now value is not sent.
                    addCheck1.DateSinceSpecified = False
                End If

                ' Information to go in Soluation Tag
                ci.CurrentAddress = addCheck1

            End If

            'If any previous city exists.
            'Assigning Previous address
            If mPreviousCity <> "" Or dtRetPre IsNot Nothing Then
                ' Exactly one previous address is sent, built from the form's previous-address
                ' fields however many rows the address table holds.
                Dim PreAdd As New Calritro.View.Common.wsNetworkIntegration.Address
                PreAdd.AddressLine1 = mPreviousAddressLine1
                PreAdd.AddressLine2 = mPreviousAddressLine2
                PreAdd.AddressLine3 = mPreviousAddressLine3
                PreAdd.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
                PreAdd.PostCode = UcCustomerPanel2.mPreviousPostCode
                PreAdd.City = mPreviousCity
                'According to the documentation of the network this is a mandatory property
                PreAdd.Country = CStr(UcCustomerPanel2.mPreviousCountryID)
                PreAdd.HouseName = UcCustomerPanel2.mPreviousHouseName

                ' Information to go in Soluation Tag
                Dim dtPrevious As Date
                If UcCustomerPanel2.mPreviousFrom > 0 Then
                    dtPrevious = DateAdd(DateInterval.Month, -(UcCustomerPanel2.mPreviousFrom), Date.Now)
                    PreAdd.DateSince = dtPrevious
                    PreAdd.DateSinceSpecified = True
                Else
                    'Leave the date unspecified when it is not provided by the user
                    PreAdd.DateSince = Date.Now
                    PreAdd.DateSinceSpecified = False
                End If
                'this saving should be done for the case that the AddressKey is saved only if response is Multiple addresses
                '******Begin Previous Address section
                If EnumMultipleAddressState = MultipleAddressState.Previous Then
                    ' The key is attached only when the last round ended with the user choosing a
                    ' previous address in the multiple-match dialog.
                    PreAdd.AddressKey = strAddressKey
                End If

                ' The reset means a chosen key is sent on one request only; later checks start
                ' with NoState.
                EnumMultipleAddressState = MultipleAddressState.NoState


                ci.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {PreAdd}

            End If

            Dim objPayment As New Calritro.View.Common.wsNetworkIntegration.Payment

            ' Invoice is sent when that option is chosen, otherwise DirectDebit. Bank details are
            ' filled in for both.
            If optInvoice.Checked = True Then
                objPayment.PaymentMethod = Calritro.View.Common.wsNetworkIntegration.PaymentMethod.Invoice
            Else
                objPayment.PaymentMethod = Calritro.View.Common.wsNetworkIntegration.PaymentMethod.DirectDebit
            End If

            Dim objBankAccount As New Calritro.View.Common.wsNetworkIntegration.BankAccount
            objBankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
            objBankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber
            objBankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim
            objPayment.BankAccount = objBankAccount
            ci.paymentInformation = objPayment

            ' The dealer sent in the contract is the network dealer ID from netAuth, not the
            ' session dealer code.
            ci.Dealer = netAuth.DealerCode

            '---------------------------------------------

            Dim cii As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo


            'If there was a previous attempt with the same vendor Transaction ID then,
            'Call QueryStatus

            If bIsPreviousAttempt = False Then
                'If No previous attempt found then call the web service for Credit Check
GoBackToCreditCheck: cii = service.VetConsumer(1, ci, serAuth, netAuth)
            Else
                'Query the status of the previous attempt
                cii = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
            End If

            ' The response comes from VetConsumer for a new ID, or from QueryStatus when an
            ' earlier attempt exists. A null response skips all handling, and the function returns
            ' the default False.
            If Not cii Is Nothing Then
                If cii.IsError = False Then

                    ' Every non-error response, including multiple-match ones, is saved before its
                    ' connection status is checked.
                    SaveNetworkIntegTransaction(cii, strVendorTransactionID)
                    If cii.BusinessObjectList.Length > 0 AndAlso Not cii.BusinessObjectList(0) Is Nothing AndAlso cii.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.MultipleMatchCurrentAddress Then

                        ' The wait flag is cleared and the progress abort flag is set before the
                        ' modal message and the address dialog appear.
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim objMulAdd As New Calritro.View.Customer.frmMultipleAddresses()

                        lstMultipleAdd = New List(Of Calritro.View.Common.wsNetworkIntegration.Address)
                        Dim iCnt As Integer = 0
                        ' Keys 0, 1, 2 and so on replace the keys the service returned. This lets
                        ' the dialog's choice be found again in the list and in the combo table.
                        For Each address As Calritro.View.Common.wsNetworkIntegration.Address In cii.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            address.AddressKey = iCnt.ToString
                            lstMultipleAdd.Add(address)
                            iCnt += 1
                        Next
                        objMulAdd.ListAddress = lstMultipleAdd
                        objMulAdd.StartPosition = FormStartPosition.CenterParent
                        ' The dialog is modal, and objMulAdd.Address holds the user's choice once
                        ' it closes.
                        objMulAdd.ShowDialog()

                        Dim addfound As Calritro.View.Common.wsNetworkIntegration.Address = objMulAdd.Address
                        ' bCmbMultipleAddressEvent is off while the combo is rebound and
                        ' preselected, and turned back on after the state is set.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"

                        Dim dtaddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtaddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        ' The combo is preselected by matching the chosen key against the
                        ' AddressKey column of the table built from the list. With no match, the
                        ' combo keeps its default selection.
                        Dim rows() As DataRow = dtaddress.Select("AddressKey = '" & addfound.AddressKey & "'")
                        If rows.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = rows(0).Item("AddID")
                        End If

                        ' Marks that the pending choice is for the current address; only the
                        ' Previous state is read back when the request is rebuilt.
                        EnumMultipleAddressState = DirectCast(MultipleAddressState.Current, MultipleAddressState)
                        bCmbMultipleAddressEvent = True

                        ' The chosen key goes on the request's current address, and the loop below
                        ' copies the matching address into both the customer panel and the
                        ' request.
                        ci.CurrentAddress.AddressKey = addfound.AddressKey

                        For Each add As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                            If add.AddressKey = addfound.AddressKey Then
                                ' CurrentClicked is called before the panel's PostCode,
                                ' AddressLine and City properties are set, and the other address
                                ' branches use the same order.
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = add.PostCode
                                UcCustomerPanel2.AddressLine1 = add.AddressLine1
                                UcCustomerPanel2.HouseName = add.HouseName
                                UcCustomerPanel2.AddressLine2 = add.AddressLine2
                                UcCustomerPanel2.AddressLine3 = add.AddressLine3
                                UcCustomerPanel2.AddressLine4 = add.AddressLine4
                                UcCustomerPanel2.City = add.City
                                UcCustomerPanel2.State = add.State

                                ci.CurrentAddress.PostCode = add.PostCode
                                ci.CurrentAddress.AddressLine1 = add.AddressLine1
                                ci.CurrentAddress.HouseName = add.HouseName
                                ci.CurrentAddress.AddressLine2 = add.AddressLine2
                                ci.CurrentAddress.AddressLine3 = add.AddressLine3
                                ci.CurrentAddress.AddressLine4 = add.AddressLine4
                                ci.CurrentAddress.City = add.City
                                ci.CurrentAddress.State = add.State

                                Application.DoEvents()
                                Exit For
                            End If
                        Next

                        objMulAdd.Dispose()
                        ' The corrected customer is saved from the panel, the abort flag is
                        ' cleared and a new progress thread is started before the request is sent
                        ' again.
                        UpdateCustomerUsingControl(True)
                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check..."
                        mCommon.gbShowTPointLog = False
                        Dim thrProgress As Thread = New Thread(AddressOf mCommon.ShowProgressWindow)
                        thrProgress.Start()

                        ' Jumps back to the VetConsumer call with the same transaction ID and the
                        ' updated request, even if the first call was QueryStatus.
                        GoTo GoBackToCreditCheck
                    ElseIf cii.BusinessObjectList.Length > 0 AndAlso Not cii.BusinessObjectList(0) Is Nothing AndAlso cii.BusinessObjectList(0).ConnectionStatus = Calritro.View.Common.wsNetworkIntegration.NetworkConnectionStatus.MultipleMatchPreviousAddress Then
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim objMulAdd As New Calritro.View.Customer.frmMultipleAddresses()

                        lstMultipleAdd = New List(Of Calritro.View.Common.wsNetworkIntegration.Address)

                        ' Unlike the current-address branch, the keys are not renumbered here, so
                        ' the match below uses the AddressKey values the service returned.
                        For Each address As Calritro.View.Common.wsNetworkIntegration.Address In cii.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(address)
                        Next
                        objMulAdd.ListAddress = lstMultipleAdd
                        objMulAdd.StartPosition = FormStartPosition.CenterParent
                        objMulAdd.ShowDialog()

                        Dim addfound As Calritro.View.Common.wsNetworkIntegration.Address = objMulAdd.Address
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"

                        Dim dtaddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtaddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim rows() As DataRow = dtaddress.Select("AddressKey = '" & addfound.AddressKey & "'")
                        If rows.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = rows(0).Item("AddID")
                        End If

                        EnumMultipleAddressState = DirectCast(MultipleAddressState.Previous, MultipleAddressState)
                        bCmbMultipleAddressEvent = True

                        Application.DoEvents()

                        If Not objMulAdd Is Nothing Then
                            objMulAdd.Dispose()

                        End If

                        ' If no previous address was sent, a new entry carrying only the chosen
                        ' key is created, and the loop below fills in its fields.
                        If ci.PreviousAddresses Is Nothing Then
                            Dim addtemp As New Calritro.View.Common.wsNetworkIntegration.Address
                            addtemp.AddressKey = addfound.AddressKey
                            ci.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {addtemp}
                        Else
                            ci.PreviousAddresses(0).AddressKey = addfound.AddressKey
                        End If
                        Application.DoEvents()

                        For Each add As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                            If add.AddressKey = addfound.AddressKey Then

                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = add.PostCode
                                UcCustomerPanel2.AddressLine1 = add.AddressLine1
                                UcCustomerPanel2.HouseName = add.HouseName
                                UcCustomerPanel2.AddressLine2 = add.AddressLine2
                                UcCustomerPanel2.AddressLine3 = add.AddressLine3
                                UcCustomerPanel2.AddressLine4 = add.AddressLine4
                                UcCustomerPanel2.City = add.City
                                UcCustomerPanel2.State = add.State

                                ci.PreviousAddresses(0).PostCode = add.PostCode
                                ci.PreviousAddresses(0).AddressLine1 = add.AddressLine1
                                ci.PreviousAddresses(0).HouseName = add.HouseName
                                ci.PreviousAddresses(0).AddressLine2 = add.AddressLine2
                                ci.PreviousAddresses(0).AddressLine3 = add.AddressLine3
                                ci.PreviousAddresses(0).AddressLine4 = add.AddressLine4
                                ci.PreviousAddresses(0).City = add.City
                                ci.PreviousAddresses(0).State = add.State

                                Application.DoEvents()
                                Exit For
                            End If
                        Next

                        UpdateCustomerUsingControl(True)
                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check..."
                        mCommon.gbShowTPointLog = False

                        Dim thrProgress As Thread = New Thread(AddressOf mCommon.ShowProgressWindow)
                        thrProgress.Start()
                        ' Sends the request again through VetConsumer, now carrying the
                        ' previous-address key and fields.
                        GoTo GoBackToCreditCheck
                    ElseIf cii.BusinessObjectList.Length > 0 AndAlso Not cii.BusinessObjectList(0) Is Nothing Then
                        'update the Current Address and Previous Address fields in CustomerPanel
                        If cii.BusinessObjectList(0).CurrentAddress IsNot Nothing Then
                            ' For any other response, the addresses the service returns overwrite
                            ' the address fields in the customer panel.
                            UcCustomerPanel2.CurrentClicked()
                            UcCustomerPanel2.PostCode = cii.BusinessObjectList(0).CurrentAddress.PostCode
                            UcCustomerPanel2.AddressLine1 = cii.BusinessObjectList(0).CurrentAddress.AddressLine1
                            UcCustomerPanel2.HouseName = cii.BusinessObjectList(0).CurrentAddress.HouseName
                            UcCustomerPanel2.AddressLine2 = cii.BusinessObjectList(0).CurrentAddress.AddressLine2
                            UcCustomerPanel2.AddressLine3 = cii.BusinessObjectList(0).CurrentAddress.AddressLine3
                            UcCustomerPanel2.AddressLine4 = cii.BusinessObjectList(0).CurrentAddress.AddressLine4
                            UcCustomerPanel2.City = cii.BusinessObjectList(0).CurrentAddress.City
                            UcCustomerPanel2.State = cii.BusinessObjectList(0).CurrentAddress.State

                        End If

                        If cii.BusinessObjectList(0).PreviousAddresses IsNot Nothing Then
                            UcCustomerPanel2.PreviousClicked()
                            ' Each previous address is written to the same panel fields in turn,
                            ' so when there are several, the last one remains.
                            For Each previous As Calritro.View.Common.wsNetworkIntegration.Address In cii.BusinessObjectList(0).PreviousAddresses
                                UcCustomerPanel2.PostCode = previous.PostCode
                                UcCustomerPanel2.AddressLine1 = previous.AddressLine1
                                UcCustomerPanel2.HouseName = previous.HouseName
                                UcCustomerPanel2.AddressLine2 = previous.AddressLine2
                                UcCustomerPanel2.AddressLine3 = previous.AddressLine3
                                UcCustomerPanel2.AddressLine4 = previous.AddressLine4
                                UcCustomerPanel2.City = previous.City
                                UcCustomerPanel2.State = previous.State
                            Next
                        End If
                    End If

                    ' The customer is saved from the panel for every non-error response that gets
                    ' this far.
                    UpdateCustomerUsingControl(True)
                    ' Code 6 means the check is still pending.
                    If cii.ErrorCode = 6 Then           'Customer check is still pending
                        'Do the retry of the credit check only when the retry count>0
                        If intRetryCount >= 0 Then
                            ' The loop's upper bound is read once when the For starts, so
                            ' decrementing intRetryCount inside does not shorten it.
                            ' ReSendAttempts 3 gives at most three polls and 15 seconds of sleep,
                            ' and 0 skips polling.
                            For intRetry As Integer = 0 To intRetryCount - 1
                                'Wait five seconds and then query for the credit status
                                Threading.Thread.Sleep(5000)
                                cii = New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                cii = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
                                intRetryCount -= 1

                                If Not cii Is Nothing Then
                                    If cii.IsError = False Then
                                        ' Any code other than 6 ends polling. The status text is
                                        ' shown unless the code is 1.
                                        If cii.ErrorCode <> 6 Then
                                            If Not cii.Status Is Nothing And cii.ErrorCode <> 1 Then
                                                mCommon.gbAbortPregressThread = True
                                                mCommon.MsgBox(cii.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        'Stops credit check when Error Code occures
                                        If Not cii.Status Is Nothing AndAlso cii.IsError = True Then
                                            ' An error during polling clears the transaction ID
                                            ' and returns False without saving or applying the
                                            ' response.
                                            strVendorTransactionID = ""
                                            mCommon.gbAbortPregressThread = True
                                            mCommon.MsgBox(cii.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Also reached when every poll is still pending. In that case the last
                        ' pending response is saved and applied, and True is still returned.
                        SaveNetworkIntegTransaction(cii, strVendorTransactionID)
                        SetCreditCheckresults(cii)
                        Return True
                    Else
                        ' For a finished response, the status text is shown unless the code is 1,
                        ' and the response is then saved and applied.
                        If Not cii.Status Is Nothing And cii.ErrorCode <> 1 Then
                            mCommon.gbAbortPregressThread = True
                            mCommon.MsgBox(cii.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        End If
                        SaveNetworkIntegTransaction(cii, strVendorTransactionID)
                        SetCreditCheckresults(cii)
                        Return True
                    End If
                Else
                    ' An error response is not saved and the transaction ID is cleared. Without
                    ' Status text, the function falls through to its default False.
                    strVendorTransactionID = ""
                    If Not cii.Status Is Nothing AndAlso cii.IsError = True Then
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox(cii.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                End If
            End If

        Catch ex As Exception
            ' The abort flag is set before the message box, matching the other error paths.
            mCommon.gbAbortPregressThread = True
            strVendorTransactionID = ""
            ' The sale ID is logged before it is cleared on the next line.
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            mstrNetworkSaleID = ""

            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        Finally

        End Try
    End Function
#End Region

End Class
