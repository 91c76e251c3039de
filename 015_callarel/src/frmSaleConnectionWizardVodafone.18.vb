' Runs a credit check for a Vodafone sale through the network integration web service and applies
' the answer to the wizard. VodafoneCreditCheck reads endpoint settings from the session's
' eBusiness process list and builds cached authentication objects. It then assembles a
' ContractInfo from form controls and the form's customer, address and payment fields, and either
' vets the consumer afresh or queries the status of an earlier transaction. When the service
' reports several matching current or previous addresses, the user picks one in a dialog, the
' choice is copied into the customer panel and the contract, and the vet is sent again. A pending
' answer (error code 6) is polled, and the final result goes to SaveNetworkIntegTransaction and
' SetCreditCheckresults; Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Web
Imports System.Web.Services
Imports System.Math
Imports salestar
Imports System.Data.SqlClient
Imports System.Threading
Imports Calritro.View.Customer.frmCreditResult
Imports Calritro.View.Common
Imports callarel.Salestar.Common
Imports callarel.frmSaleConnectionWizard
Imports Calritro.View.UserControls

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Proof ID With Credit Check"
    'This used to Hold the List of Proof ID for Credit Check  

#End Region

#Region "Multiple Address Logic"
#End Region

    ''' <summary>
    ''' The result is True only after a non-error response has been saved and applied. It is False
    ''' by default when the eBusiness row is missing, when the service returns Nothing, or when an
    ''' error response has no Status, and it is set to False explicitly on error responses with a
    ''' Status and on any exception.
    ''' </summary>
    Private Function VodafoneCreditCheck() As Boolean
        Dim drCurrentAddress As DataRow = Nothing
        Dim drPreviousAddress As DataRow = Nothing
        Dim objAddress As wsNetworkIntegration.Address
        Dim objBankAccount As wsNetworkIntegration.BankAccount
        Dim bTransactionFound As Boolean
        Dim objContract As wsNetworkIntegration.ContractInfo
        Try
            Dim objCustomer As wsNetworkIntegration.Customer
            Dim dtSince As DateTime
            Dim drEBusiness() As DataRow
            Dim drPreviousPreviousAddress As DataRow
            Dim intReSendAttempts As Integer
            Dim objCustomerType As Object
            Dim objEmploymentStatus As Object
            Dim objPayment As wsNetworkIntegration.Payment
            Dim objResult As wsNetworkIntegration.BusinessObjectOutOfContractInfo
            Dim dsNetworkPassword As DataSet
            Dim objResidentialStatus As Object

            ' Clears the proof-ID list and the found-transaction flag so nothing from an earlier
            ' run carries into this check.
            lstProofIDCreditCheck = Nothing
            bTransactionFound = False
            ' The row with EBusinessProcessID 11 supplies the service endpoint, the resend count
            ' and the service login, and only its first match is used. Without such a row the
            ' check stops after a message and returns False.
            drEBusiness = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
            If drEBusiness.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService()
                service.Url = drEBusiness(0)("AddressToSend").ToString()
                ' ReSendAttempts bounds how often a pending (error code 6) answer is polled
                ' further down. A non-numeric value makes CInt throw, which ends the check in the
                ' Catch.
                intReSendAttempts = CInt(drEBusiness(0)("ReSendAttempts").ToString())
                strWsTPointNetwrokServiceURL = drEBusiness(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = drEBusiness(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = drEBusiness(0)("Password").ToString()
                ' Timeout is in milliseconds, so each service call may wait up to five minutes.
                service.Timeout = 300000
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If

            ' netAuth is held in a field and built only when it is still Nothing, from the first
            ' row of tblNetworkIntegDetail. Its DealerCode later prefixes new transaction IDs and
            ' is sent as the contract's Dealer.
            If netAuth Is Nothing Then
                dsNetworkPassword = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication()
                netAuth.UserName = CStr(dsNetworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = CStr(dsNetworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = CStr(dsNetworkPassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If

            ' serAuth is cached the same way, using the service login of the eBusiness row read
            ' above and the session's dealer code. Because it is built once, later changes to that
            ' row's login are not picked up by it.
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            objContract = New wsNetworkIntegration.ContractInfo()
            ' Val tolerates non-numeric text, so an empty box requests zero connections.
            objContract.ConnectionsRequested = CInt(Val(txtNumberOfConnectionsRequired.Text))
            ' A null CustomerTypeID becomes 0. Enum.Parse accepts numeric text, so the type is
            ' chosen by underlying value: 2 maps to whichever CustomerType member has the value 2.
            objCustomerType = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0)("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0)("CustomerTypeID"))
            objContract.ConsumerType = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.CustomerType), CStr(objCustomerType)), wsNetworkIntegration.CustomerType)
            objContract.OptOut = False

            ' Looks for a vendor transaction ID already stored on a connection row. A new sale
            ' only considers rows of the current tariff's eBusiness process, while an edit
            ' considers every row. The first non-blank ID wins and switches the call below from
            ' VetConsumer to QueryStatus, so an earlier check is resumed rather than submitted
            ' again.
            If Not bIsEditConnection Then
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    For Each drConnection As DataRow In dtConnection.Select("TariffEbusinessProcessID = '" & CStr(intTariffEbusinessProcessID) & "'")
                        If Not IsDBNull(drConnection("NetworkVendorTransactionID")) Then
                            If drConnection("NetworkVendorTransactionID").ToString().Trim() <> "" Then
                                strVendorTransactionID = CStr(IIf(IsDBNull(drConnection("NetworkVendorTransactionID")), "", drConnection("NetworkVendorTransactionID")))
                                bTransactionFound = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    For Each drConnection As DataRow In dtConnection.Rows
                        If Not IsDBNull(drConnection("NetworkVendorTransactionID")) Then
                            If drConnection("NetworkVendorTransactionID").ToString().Trim() <> "" Then
                                strVendorTransactionID = CStr(IIf(IsDBNull(drConnection("NetworkVendorTransactionID")), "", drConnection("NetworkVendorTransactionID")))
                                bTransactionFound = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If

            ' A fresh ID concatenates the dealer code, the workstation ID and the current tick
            ' count, and the ticks make successive IDs differ.
            If Not bTransactionFound Then
                strVendorTransactionID = netAuth.DealerCode & CStr(cSession.LogedInWorkstationID) & Now.Ticks.ToString()
            End If
            ' IDs are cut to 25 characters, reused ones included. For example, a 7-character
            ' dealer code plus workstation 12 plus an 18-digit tick count gives 27 characters, so
            ' the last two tick digits are dropped.
            If strVendorTransactionID.Length > 25 Then strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            objContract.TransactionID = strVendorTransactionID

            objCustomer = New wsNetworkIntegration.Customer()
            objCustomer.FirstName = mstrFirstName
            objCustomer.LastName = mstrSurName
            ' CDate throws on an unparsable date of birth, which ends the check through the Catch.
            objCustomer.DOB = CDate(mstrDateofBirth)
            objCustomer.DOBSpecified = True
            objCustomer.Phone = mstrPhoneNumber
            ' Employment status goes through the same numeric Enum.Parse as the customer type.
            objEmploymentStatus = IIf(IsDBNull(mintEmploymentStatusID), 0, mintEmploymentStatusID)
            objCustomer.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.EmploymentStatusType), CStr(objEmploymentStatus)), wsNetworkIntegration.EmploymentStatusType)
            objCustomer.Title = GetTitle(UcCustomerPanel2.Title.Trim())
            objCustomer.Occupation = UcCustomerPanel2.EmploymentTypeText.Trim()
            ' Email is set only when the panel holds a non-blank value; otherwise it stays unset
            ' on the request.
            If UcCustomerPanel2.Email.Trim().Length > 0 Then objCustomer.Email = UcCustomerPanel2.Email.Trim()
            objContract.Applicant = objCustomer

            ' These rows only mark that an address exists: either a stored row, or a new detached
            ' row when only the form's city field is filled. The address values actually sent come
            ' from the form's address fields, not from the rows.
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                drCurrentAddress = mdsAddress.Tables(0).Rows(0)
            ElseIf mCurrentCity <> "" Then
                drCurrentAddress = mdsAddress.Tables(0).NewRow()
            End If
            If mdsAddress.Tables(0).Rows.Count > 1 Then
                drPreviousAddress = mdsAddress.Tables(0).Rows(1)
            ElseIf mPreviousCity <> "" Then
                drPreviousAddress = mdsAddress.Tables(0).NewRow()
            End If
            If mdsAddress.Tables(0).Rows.Count > 2 Then
                drPreviousPreviousAddress = mdsAddress.Tables(0).Rows(2)
            ElseIf mPreviousPreviousCity <> "" Then
                drPreviousPreviousAddress = mdsAddress.Tables(0).NewRow()
            End If

            ' The current address is sent when a city is known or a stored row exists. Its
            ' residential status comes from the customer panel and is parsed as an enum like the
            ' others.
            If mCurrentCity <> "" Or Not drCurrentAddress Is Nothing Then
                objAddress = New wsNetworkIntegration.Address()
                objAddress.AddressLine1 = mCurrentAddressLine1
                objAddress.AddressLine2 = mCurrentAddressLine2
                objAddress.PostCode = mCurrentPostCode
                objAddress.City = mCurrentCity
                objAddress.HouseName = mCurrentHouseName
                objAddress.Country = CStr(mCurrentCountryID)
                objResidentialStatus = UcCustomerPanel2.ResidentialStatus
                objAddress.Status = DirectCast([Enum].Parse(GetType(wsNetworkIntegration.ResidentialStatusType), CStr(objResidentialStatus)), wsNetworkIntegration.ResidentialStatusType)
                objAddress.StatusSpecified = True
                ' Months at the address become a start date: mCurrentFrom 18 gives a date 18
                ' months before now. With zero the date is still filled but flagged as not
                ' specified, so the proxy's serializer leaves it out of the request.
                If mCurrentFrom > 0 Then
                    dtSince = DateAdd(DateInterval.Month, -mCurrentFrom, Now)
                    objAddress.DateSince = dtSince
                    objAddress.DateSinceSpecified = True
                Else
                    objAddress.DateSince = Now
                    objAddress.DateSinceSpecified = False
                End If
                objContract.CurrentAddress = objAddress
            End If

            ' At most one previous address is sent, as a one-element array.
            If mPreviousCity <> "" Or Not drPreviousAddress Is Nothing Then
                objAddress = New wsNetworkIntegration.Address()
                objAddress.AddressLine1 = mPreviousAddressLine1
                objAddress.AddressLine2 = mPreviousAddressLine2
                objAddress.AddressLine3 = mPreviousAddressLine3
                objAddress.AddressLine4 = mPreviousAddressLine4
                objAddress.PostCode = mPreviousPostCode
                objAddress.City = mPreviousCity
                objAddress.Country = CStr(mPreviousCountryID)
                objAddress.HouseName = mPreviousHouseName
                If mPreviousFrom > 0 Then
                    dtSince = DateAdd(DateInterval.Month, -mPreviousFrom, Now)
                    objAddress.DateSince = dtSince
                    objAddress.DateSinceSpecified = True
                Else
                    objAddress.DateSince = Now
                    objAddress.DateSinceSpecified = False
                End If
                ' When an earlier call left the state at Previous, the key held in strAddressKey
                ' is attached to the previous address. The state is then reset, so that key is
                ' applied only once.
                If EnumMultipleAddressState = MultipleAddressState.Previous Then objAddress.AddressKey = strAddressKey
                EnumMultipleAddressState = MultipleAddressState.NoState
                objContract.PreviousAddresses = New wsNetworkIntegration.Address() {objAddress}
            End If

            objPayment = New wsNetworkIntegration.Payment()
            ' Bank details are sent for both payment methods; only the method flag follows the
            ' invoice option.
            If optInvoice.Checked Then
                objPayment.PaymentMethod = wsNetworkIntegration.PaymentMethod.Invoice
            Else
                objPayment.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit
            End If
            objBankAccount = New wsNetworkIntegration.BankAccount()
            objBankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
            objBankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber
            objBankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim()
            objPayment.BankAccount = objBankAccount
            objContract.paymentInformation = objPayment
            objContract.Dealer = netAuth.DealerCode

            objResult = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
            ' With a stored transaction ID the status of that transaction is queried; otherwise
            ' the consumer is submitted for vetting.
            If Not bTransactionFound Then
' The label sits before the VetConsumer call only. The multiple-address branches jump back here
' and resend the contract already built above, changed only by what those branches patch, and
' always with VetConsumer even if QueryStatus was used first.
VetConsumerAgain:
                objResult = service.VetConsumer(1, objContract, serAuth, netAuth)
            Else
                objResult = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
            End If

            If Not objResult Is Nothing Then
                ' A non-error response is recorded straight away, before the multiple-address
                ' checks, and is recorded again further down with the final result.
                If Not objResult.IsError Then
                    SaveNetworkIntegTransaction(objResult, strVendorTransactionID)

                    ' MultipleCurrentAddress means the service could not settle the applicant's
                    ' current address. The candidates are taken from the first contact of the
                    ' first business object's applicant.
                    If objResult.BusinessObjectList.Length > 0 AndAlso Not objResult.BusinessObjectList(0) Is Nothing AndAlso objResult.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.MultipleCurrentAddress Then
                        ' gbAbortPregressThread is raised before the message box and lowered again
                        ' only just before a new progress thread is started at the end of this
                        ' branch.
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim frmAddresses As New Global.Calritro.View.Customer.frmMultipleAddresses()
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)()
                        ' Keys are assigned by position here, so three candidates get keys 0, 1
                        ' and 2. The user's choice is matched back to the combo row and the list
                        ' by that key.
                        Dim intAddressKey As Integer = 0
                        For Each objFoundAddress As wsNetworkIntegration.Address In objResult.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            objFoundAddress.AddressKey = intAddressKey.ToString()
                            lstMultipleAdd.Add(objFoundAddress)
                            intAddressKey = intAddressKey + 1
                        Next
                        frmAddresses.ListAddress = lstMultipleAdd
                        frmAddresses.StartPosition = FormStartPosition.CenterParent
                        frmAddresses.ShowDialog()
                        ' The dialog's Address is read before the dialog is disposed, and the code
                        ' below uses its AddressKey to find the chosen candidate.
                        Dim objSelectedAddress As wsNetworkIntegration.Address = frmAddresses.Address
                        frmAddresses.Dispose()

                        ' The combo is rebound with the candidates while bCmbMultipleAddressEvent
                        ' is False, and the row whose AddressKey matches the choice is
                        ' preselected. The flag returns to True only after the state has been set
                        ' to Current.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        Dim dtAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim drSelected() As DataRow = dtAddress.Select("AddressKey = '" & objSelectedAddress.AddressKey & "'")
                        If drSelected.Length > 0 Then cmbMultipleAddress.SelectedValue = drSelected(0)("AddID")
                        EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True

                        ' Relies on the current address having been built above. The chosen
                        ' candidate's key and lines are copied into both the customer panel and
                        ' the contract, so the resent vet and the saved customer agree.
                        objContract.CurrentAddress.AddressKey = objSelectedAddress.AddressKey
                        For Each objItem As wsNetworkIntegration.Address In lstMultipleAdd
                            If objItem.AddressKey = objSelectedAddress.AddressKey Then
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = objItem.PostCode
                                UcCustomerPanel2.AddressLine1 = objItem.AddressLine1
                                UcCustomerPanel2.HouseName = objItem.HouseName
                                UcCustomerPanel2.AddressLine2 = objItem.AddressLine2
                                UcCustomerPanel2.AddressLine3 = objItem.AddressLine3
                                UcCustomerPanel2.AddressLine4 = objItem.AddressLine4
                                UcCustomerPanel2.City = objItem.City
                                UcCustomerPanel2.State = objItem.State
                                objContract.CurrentAddress.PostCode = objItem.PostCode
                                objContract.CurrentAddress.AddressLine1 = objItem.AddressLine1
                                objContract.CurrentAddress.HouseName = objItem.HouseName
                                objContract.CurrentAddress.AddressLine2 = objItem.AddressLine2
                                objContract.CurrentAddress.AddressLine3 = objItem.AddressLine3
                                objContract.CurrentAddress.AddressLine4 = objItem.AddressLine4
                                objContract.CurrentAddress.City = objItem.City
                                objContract.CurrentAddress.State = objItem.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        ' The customer is saved through the panel only after it holds the chosen
                        ' address.
                        UcCustomerPanel2.UpdateCustomer(True)

                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        ' A new progress thread is started before jumping back, because the
                        ' earlier one was told to abort; each resend therefore gets its own
                        ' thread.
                        Dim thrProgress As New Thread(AddressOf mCommon.ShowProgressWindow)
                        thrProgress.Start()
                        ' Each further MultipleCurrentAddress answer shows the dialog again before
                        ' another resend.
                        GoTo VetConsumerAgain
                    End If

                    ' Same flow for MultiplePreviousAddress, except the candidates keep the
                    ' AddressKey values the service returned, since none are assigned here.
                    If objResult.BusinessObjectList.Length > 0 AndAlso Not objResult.BusinessObjectList(0) Is Nothing AndAlso objResult.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.MultiplePreviousAddress Then
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")
                        Dim frmPreviousAddresses As New Global.Calritro.View.Customer.frmMultipleAddresses()
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)()
                        For Each objFoundAddress As wsNetworkIntegration.Address In objResult.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(objFoundAddress)
                        Next
                        frmPreviousAddresses.ListAddress = lstMultipleAdd
                        frmPreviousAddresses.StartPosition = FormStartPosition.CenterParent
                        frmPreviousAddresses.ShowDialog()
                        Dim objSelectedPrevious As wsNetworkIntegration.Address = frmPreviousAddresses.Address

                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dtPreviousAddress As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dtPreviousAddress
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim drPreviousSelected() As DataRow = dtPreviousAddress.Select("AddressKey = '" & objSelectedPrevious.AddressKey & "'")
                        If drPreviousSelected.Length > 0 Then cmbMultipleAddress.SelectedValue = drPreviousSelected(0)("AddID")
                        EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True
                        Application.DoEvents()
                        If Not frmPreviousAddresses Is Nothing Then frmPreviousAddresses.Dispose()

                        ' If no previous address was sent, a contract entry holding only the
                        ' chosen key is created so the resent vet can carry it.
                        If objContract.PreviousAddresses Is Nothing Then
                            objAddress = New wsNetworkIntegration.Address()
                            objAddress.AddressKey = objSelectedPrevious.AddressKey
                            objContract.PreviousAddresses = New wsNetworkIntegration.Address() {objAddress}
                        Else
                            objContract.PreviousAddresses(0).AddressKey = objSelectedPrevious.AddressKey
                        End If
                        Application.DoEvents()

                        For Each objItem As wsNetworkIntegration.Address In lstMultipleAdd
                            If objItem.AddressKey = objSelectedPrevious.AddressKey Then
                                ' The panel is switched with PreviousClicked before the chosen
                                ' lines are written to it and to the contract's single previous
                                ' address.
                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = objItem.PostCode
                                UcCustomerPanel2.AddressLine1 = objItem.AddressLine1
                                UcCustomerPanel2.HouseName = objItem.HouseName
                                UcCustomerPanel2.AddressLine2 = objItem.AddressLine2
                                UcCustomerPanel2.AddressLine3 = objItem.AddressLine3
                                UcCustomerPanel2.AddressLine4 = objItem.AddressLine4
                                UcCustomerPanel2.City = objItem.City
                                UcCustomerPanel2.State = objItem.State
                                objContract.PreviousAddresses(0).PostCode = objItem.PostCode
                                objContract.PreviousAddresses(0).AddressLine1 = objItem.AddressLine1
                                objContract.PreviousAddresses(0).HouseName = objItem.HouseName
                                objContract.PreviousAddresses(0).AddressLine2 = objItem.AddressLine2
                                objContract.PreviousAddresses(0).AddressLine3 = objItem.AddressLine3
                                objContract.PreviousAddresses(0).AddressLine4 = objItem.AddressLine4
                                objContract.PreviousAddresses(0).City = objItem.City
                                objContract.PreviousAddresses(0).State = objItem.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        UcCustomerPanel2.UpdateCustomer(True)

                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        Dim thrPreviousProgress As New Thread(AddressOf mCommon.ShowProgressWindow)
                        thrPreviousProgress.Start()
                        GoTo VetConsumerAgain
                    End If

                    ' Error code 6 is handled as a pending answer and polled with QueryStatus. A
                    ' non-error answer with any other code ends the polling and shows its Status
                    ' unless the code is 1. An error answer with a Status clears the transaction
                    ' ID and returns False. If every poll is still pending, the last answer is
                    ' saved and applied as it is.
                    If objResult.ErrorCode = 6 Then
                        If intReSendAttempts >= 0 Then
                            ' The For bound is evaluated once on entry, so decrementing
                            ' intReSendAttempts inside the loop does not change the number of
                            ' polls. With a count of 3, polls happen after 5, 10 and 15 seconds at
                            ' most, and each Sleep blocks the calling thread.
                            For intAttempt As Integer = 0 To intReSendAttempts - 1
                                Thread.Sleep(5000)
                                objResult = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                                objResult = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
                                intReSendAttempts = intReSendAttempts - 1
                                If Not objResult Is Nothing Then
                                    If Not objResult.IsError Then
                                        If Not objResult.ErrorCode = 6 Then
                                            If Not objResult.Status Is Nothing And Not objResult.ErrorCode = 1 Then
                                                gbAbortPregressThread = True
                                                mCommon.MsgBox(objResult.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        If Not objResult.Status Is Nothing AndAlso objResult.IsError Then
                                            strVendorTransactionID = ""
                                            gbAbortPregressThread = True
                                            mCommon.MsgBox(objResult.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            VodafoneCreditCheck = False
                                            Exit Function
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Saving and applying happen after the loop, whether it ended early or ran
                        ' out of attempts.
                        SaveNetworkIntegTransaction(objResult, strVendorTransactionID)
                        SetCreditCheckresults(objResult)
                    Else
                        ' Error code 1 is the only code whose Status is not shown to the user
                        ' here. Any other status text is displayed before the result is saved and
                        ' applied.
                        If Not objResult.Status Is Nothing And Not objResult.ErrorCode = 1 Then
                            gbAbortPregressThread = True
                            mCommon.MsgBox(objResult.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        End If
                        SaveNetworkIntegTransaction(objResult, strVendorTransactionID)
                        SetCreditCheckresults(objResult)
                    End If
                    VodafoneCreditCheck = True
                Else
                    ' An error response clears the stored transaction ID. Without a Status it
                    ' falls through silently and the function still returns False by default.
                    strVendorTransactionID = ""
                    If Not objResult.Status Is Nothing AndAlso objResult.IsError Then
                        gbAbortPregressThread = True
                        mCommon.MsgBox(objResult.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        VodafoneCreditCheck = False
                        Exit Function
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, whether from parsing, missing rows or the service call, lowers
            ' nothing and aborts the progress display. It also clears the transaction ID and logs
            ' the network sale ID before clearing that ID too.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString())
            mstrNetworkSaleID = ""
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "salestar connect")
            VodafoneCreditCheck = False
            Exit Function
        End Try
    End Function

End Class
