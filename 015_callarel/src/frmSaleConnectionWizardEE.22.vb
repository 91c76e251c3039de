' Runs a consumer credit check through the network integration web service for the sale being
' built in this wizard. Request data is drawn from the customer panel, the eBusiness process setup
' and any transaction ID already stored on the connection rows. A new request goes through
' VetConsumer, and a request that already has an ID goes through QueryStatus. If the service
' reports an ambiguous current or previous address, the user picks one, the choice is copied back
' into the panel and the request, and the check is re-sent. A response with code 6 is polled
' again, and the final response is saved and handed to SetCreditCheckresults. Option Compare Text
' makes the string comparisons here case-insensitive, including the AddressKey matches.
Option Compare Text

Imports Calritro.View.Common

Imports Calritro.View.Common.WcfServiceLibrary
Imports Calritro.View.Common.Manager
Imports Calritro.View.Customer


Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Methods"

    ''' <summary>
    ''' Returns False from the explicit failure paths (service error with a status, or an
    ''' exception). Exit Function on missing setup also yields the Boolean default, False.
    ''' </summary>
    Private Function VodafoneCreditCheck() As Boolean
        ' Taken from the ReSendAttempts column and used as the number of status polls when the
        ' service answers with code 6.
        Dim intVCounter As Integer
        Try
            ' Cleared at the start of every check, before any request is built.
            lstProofIDCreditCheck = Nothing
            Dim CurrentAddress As DataRow
            Dim PreviousAddress As DataRow
            Dim PreviousPreviousAddress As DataRow
            Dim addr As wsNetworkIntegration.Address
            Dim acct As wsNetworkIntegration.BankAccount
            Dim strVCustomerTypeID As Object
            Dim boolVSendOI As Boolean = False

            Dim dtEbusinessProcess() As DataRow
            ' Only the first row matching this process ID is used. It supplies the endpoint, the
            ' retry count and the service-level credentials.
            dtEbusinessProcess = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
            If dtEBusinessProcess.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                ' The timeout is in milliseconds, so 600000 lets one web call run for up to ten
                ' minutes.
                service.Timeout = 600000
                service.Url = dtEBusinessProcess(0)("AddressToSend").ToString()
                ' The column text is converted to Integer implicitly. Non-numeric text throws, and
                ' the Catch block handles it.
                intVCounter = dtEBusinessProcess(0)("ReSendAttempts").ToString()

                ' These fields are copied into serAuth only while serAuth is Nothing. Once serAuth
                ' exists, later setup changes do not reach it.
                strWsTPointNetwrokServiceURL = dtEBusinessProcess(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = dtEBusinessProcess(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = dtEBusinessProcess(0)("Password").ToString()
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If

            ' netAuth is built once and then reused by later checks. It reads row 0 of the
            ' returned table, so an empty result throws into the Catch block.
            If netAuth Is Nothing Then
                Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)

                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = CType(ds.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName"), String)
                netAuth.Password = CType(ds.Tables("tblNetworkIntegDetail").Rows(0).Item("Password"), String)
                netAuth.DealerCode = CType(ds.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID"), String)
            End If

            ' serAuth pairs the session dealer code with the credentials from the eBusiness row.
            ' Both objects are sent on every service call below.
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            Dim contractinfo As New wsNetworkIntegration.ContractInfo
            ' Val returns 0 for blank or non-numeric text, so an empty box requests zero
            ' connections.
            contractinfo.ConnectionsRequested = Val(txtNumberOfConnectionsRequired.Text)

            ' A DBNull customer type becomes 0. Enum.Parse accepts either a member name or a
            ' numeric string, so an ID of 2 maps to whichever CustomerType member has the value 2.
            strVCustomerTypeID = IIf(IsDBNull(UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")) = True, 0, UcCustomerPanel2.mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            contractinfo.ConsumerType = [Enum].Parse(GetType(wsNetworkIntegration.CustomerType), strVCustomerTypeID)

            contractinfo.OptOut = False

            ' For a new connection, only rows for the current tariff eBusiness process are
            ' searched. When editing, every connection row is searched. The first row with a
            ' non-blank NetworkVendorTransactionID wins and switches the call from VetConsumer to
            ' QueryStatus.
            If bIsEditConnection = False Then
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    Dim dr() As DataRow
                    ' The process ID is embedded in quotes inside a DataTable filter expression,
                    ' so it is compared as text.
                    dr = dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    Dim i As Integer
                    For i = 0 To dr.Length - 1
                        If Not IsDBNull(dr(i)("NetworkVendorTransactionID")) Then
                            If dr(i)("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr(i)("NetworkVendorTransactionID")) = True, "", dr(i)("NetworkVendorTransactionID"))
                                boolVSendOI = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    Dim dr As DataRow
                    For Each dr In dtConnection.Rows
                        If Not IsDBNull(dr("NetworkVendorTransactionID")) Then
                            If dr("NetworkVendorTransactionID").ToString.Trim <> "" Then
                                strVendorTransactionID = IIf(IsDBNull(dr("NetworkVendorTransactionID")) = True, "", dr("NetworkVendorTransactionID"))
                                boolVSendOI = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If

            ' Without a stored ID, a fresh one is built from the dealer code, the workstation ID
            ' and the current tick count. For example, a 6-character dealer code, a 3-character
            ' workstation ID and an 18-digit tick count give 27 characters.
            If boolVSendOI = False Then
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString()
            End If

            ' Mid keeps characters 1 to 25. In the 27-character example, the last two tick digits
            ' are dropped. Reused IDs are cut the same way.
            If strVendorTransactionID.Length > 25 Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If

            contractinfo.TransactionID = strVendorTransactionID


            Dim cust As New wsNetworkIntegration.Customer
            cust.FirstName = UcCustomerPanel2.mstrFirstName
            cust.LastName = UcCustomerPanel2.mstrSurName
            ' DOBSpecified is always True, so the date of birth is always serialised, even when
            ' the panel value is empty or a default.
            cust.DOB = UcCustomerPanel2.mstrDateofBirth
            cust.DOBSpecified = True
            cust.Phone = UcCustomerPanel2.mstrPhoneNumber

            Dim strVEmploymentStatusID As Object
            ' A DBNull employment status becomes 0 and is parsed into the enum the same way as the
            ' customer type.
            strVEmploymentStatusID = IIf(IsDBNull(UcCustomerPanel2.mintEmploymentStatusID) = True, 0, UcCustomerPanel2.mintEmploymentStatusID)
            cust.Status = [Enum].Parse(GetType(wsNetworkIntegration.EmploymentStatusType), strVEmploymentStatusID)

            cust.Title = GetTitle(UcCustomerPanel2.Title.Trim)

            cust.Occupation = UcCustomerPanel2.EmploymentTypeText.Trim
            ' Email is set only when it is non-blank after trimming. Otherwise the property keeps
            ' its default.
            If UcCustomerPanel2.Email.Trim.Length > 0 Then
                cust.Email = UcCustomerPanel2.Email.Trim
            End If

            contractinfo.Applicant = cust

            ' Row 0 is the current address, row 1 the previous and row 2 the one before that. When
            ' a row is missing but a city was typed, a detached NewRow stands in. The values sent
            ' always come from the customer panel's m* fields, not from the row.
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 0 Then
                CurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(0)
            ElseIf UcCustomerPanel2.mCurrentCity <> "" Then
                CurrentAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 1 Then
                PreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(1)
            ElseIf UcCustomerPanel2.mPreviousCity <> "" Then
                PreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If
            If UcCustomerPanel2.mdsAddress.Tables(0).Rows.Count > 2 Then
                PreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).Rows(2)
            ElseIf UcCustomerPanel2.mPreviousPreviousCity <> "" Then
                PreviousPreviousAddress = UcCustomerPanel2.mdsAddress.Tables(0).NewRow
            End If

            If UcCustomerPanel2.mCurrentCity <> "" Or Not CurrentAddress Is Nothing Then
                addr = New wsNetworkIntegration.Address
                addr.AddressLine1 = UcCustomerPanel2.mCurrentAddressLine1
                addr.AddressLine2 = UcCustomerPanel2.mCurrentAddressLine2
                addr.PostCode = UcCustomerPanel2.mCurrentPostCode
                addr.City = UcCustomerPanel2.mCurrentCity
                addr.HouseName = UcCustomerPanel2.mCurrentHouseName
                addr.Country = UcCustomerPanel2.mCurrentCountryID
                Dim s = UcCustomerPanel2.ResidentialStatus
                ' The residential status text must be a member name or a number of
                ' ResidentialStatusType. Any other value throws into the Catch block.
                addr.Status = [Enum].Parse(GetType(wsNetworkIntegration.ResidentialStatusType), s)
                addr.StatusSpecified = True
                ' mCurrentFrom is a count of months. For example, 30 gives DateSince as now minus
                ' 30 months, flagged as specified. With 0, the date is filled in but
                ' DateSinceSpecified stays False.
                If UcCustomerPanel2.mCurrentFrom > 0 Then
                    Dim dt As DateTime = DateAdd(DateInterval.Month, -UcCustomerPanel2.mCurrentFrom, DateTime.Now)
                    addr.DateSince = dt
                    addr.DateSinceSpecified = True
                Else
                    addr.DateSince = DateTime.Now
                    addr.DateSinceSpecified = False
                End If

                contractinfo.CurrentAddress = addr
            End If

            ' Only one previous address is sent, as a one-element array.
            If UcCustomerPanel2.mPreviousCity <> "" Or Not PreviousAddress Is Nothing Then
                addr = New wsNetworkIntegration.Address

                addr.AddressLine1 = UcCustomerPanel2.mPreviousAddressLine1
                addr.AddressLine2 = UcCustomerPanel2.mPreviousAddressLine2
                addr.AddressLine3 = UcCustomerPanel2.mPreviousAddressLine3
                addr.AddressLine4 = UcCustomerPanel2.mPreviousAddressLine4
                addr.PostCode = UcCustomerPanel2.mPreviousPostCode
                addr.City = UcCustomerPanel2.mPreviousCity
                addr.Country = UcCustomerPanel2.mPreviousCountryID
                addr.HouseName = UcCustomerPanel2.mPreviousHouseName
                If UcCustomerPanel2.mPreviousFrom > 0 Then
                    Dim dt As DateTime = DateAdd(DateInterval.Month, -UcCustomerPanel2.mPreviousFrom, DateTime.Now)
                    addr.DateSince = dt
                    addr.DateSinceSpecified = True
                Else
                    addr.DateSince = DateTime.Now
                    addr.DateSinceSpecified = False
                End If
                ' The Previous state is set by the previous-address branch below. That branch's
                ' retry jumps past this block, so the stored key is first used by a later call of
                ' this function. The state is then reset here, so the key is attached to one
                ' request only.
                If EnumMultipleAddressState = MultipleAddressState.Previous Then
                    addr.AddressKey = strAddressKey
                End If
                EnumMultipleAddressState = MultipleAddressState.NoState

                contractinfo.PreviousAddresses = New wsNetworkIntegration.Address() {addr}
            End If

            Dim pay As New wsNetworkIntegration.Payment
            ' Index 1 selects direct debit. Every other index, including -1 for no selection,
            ' falls to debit card.
            If cmbPaymentBy.SelectedIndex = 1 Then
                pay.PaymentMethod = wsNetworkIntegration.PaymentMethod.DirectDebit ' Payment Method is Direct Debit
            Else
                pay.PaymentMethod = wsNetworkIntegration.PaymentMethod.DebitCard ' Payment Method is Debit Card
            End If

            ' The bank account is attached whichever payment method was chosen.
            acct = New wsNetworkIntegration.BankAccount
            acct.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim
            acct.AccountNumber = UcCustomerPanel2.BankAccountNumber
            acct.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim
            pay.BankAccount = acct


            contractinfo.paymentInformation = pay


            ' The dealer sent in the contract comes from the integration account (netAuth), not
            ' from the session dealer code.
            contractinfo.Dealer = netAuth.DealerCode

            Dim ChecData As New wsNetworkIntegration.BusinessObjectOutOfContractInfo
            ' The StartVCheck label sits inside the VetConsumer branch. Every retry after an
            ' address choice therefore re-vets with the updated contractinfo and the same
            ' transaction ID, even when the first call was QueryStatus.
            If boolVSendOI = False Then
StartVCheck:
                ChecData = service.VetConsumer(1, contractinfo, serAuth, netAuth)
            Else
                ChecData = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
            End If
            ' A Nothing response skips all handling, and the function falls through to its default
            ' result.
            If Not ChecData Is Nothing Then

                If ChecData.IsError = False Then
                    ' Every non-error response is saved with the transaction ID before it is
                    ' examined, including each address-failure response that leads to a retry.
                    SaveNetworkIntegTransaction(ChecData, strVendorTransactionID)
                    ' Only the first business object is inspected for the address-proof status.
                    If ChecData.BusinessObjectList.Length > 0 AndAlso Not ChecData.BusinessObjectList(0) Is Nothing AndAlso ChecData.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.AuthenticationCurrentAddressProofFailure Then
                        ' The progress flag is raised before the message box and the modal dialog.
                        ' It is cleared just before a new thread runs ShowProgressWindow again.
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "salestar connect")

                        Dim frmMultipleAddress As New frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        Dim intVAddressCounter As Integer = 0
                        ' The candidate addresses come from the first contact of the returned
                        ' applicant. They are offered both in the dialog and in the combo box.
                        For Each addrvs As wsNetworkIntegration.Address In ChecData.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            ' These addresses keep the AddressKey values they were received with,
                            ' so the chosen key matches both the combo table and lstMultipleAdd.
                            lstMultipleAdd.Add(addrvs)
                            intVAddressCounter += 1
                        Next

                        frmMultipleAddress.ListAddress = lstMultipleAdd
                        frmMultipleAddress.StartPosition = FormStartPosition.CenterParent
                        frmMultipleAddress.ShowDialog()
                        Dim addressData As wsNetworkIntegration.Address = frmMultipleAddress.Address
                        frmMultipleAddress.Dispose()

                        ' The flag is False for the whole rebinding and selection of the combo. It
                        ' is set to True only after the multiple-address state has been recorded.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        Dim dt As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dt
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        ' PrepareAddressTable's output is filtered by AddressKey, and the matching
                        ' AddID drives the combo selection. If no row matches, the combo keeps its
                        ' default selection.
                        Dim rows() As DataRow = dt.Select("AddressKey = '" & addressData.AddressKey & "'")
                        If rows.Length > 0 Then cmbMultipleAddress.SelectedValue = rows(0)("AddID")

                        EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True

                        ' This relies on the current-address block above having created
                        ' contractinfo.CurrentAddress.
                        contractinfo.CurrentAddress.AddressKey = addressData.AddressKey
                        ' The chosen address is copied into the panel after CurrentClicked and
                        ' into the request, so the panel and the retried request carry the same
                        ' values.
                        For Each dummyaddress As wsNetworkIntegration.Address In lstMultipleAdd
                            If dummyaddress.AddressKey = addressData.AddressKey Then
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = dummyaddress.PostCode
                                UcCustomerPanel2.AddressLine1 = dummyaddress.AddressLine1
                                UcCustomerPanel2.HouseName = dummyaddress.HouseName
                                UcCustomerPanel2.AddressLine2 = dummyaddress.AddressLine2
                                UcCustomerPanel2.AddressLine3 = dummyaddress.AddressLine3
                                UcCustomerPanel2.AddressLine4 = dummyaddress.AddressLine4
                                UcCustomerPanel2.City = dummyaddress.City
                                UcCustomerPanel2.State = dummyaddress.State

                                contractinfo.CurrentAddress.PostCode = dummyaddress.PostCode
                                contractinfo.CurrentAddress.AddressLine1 = dummyaddress.AddressLine1
                                contractinfo.CurrentAddress.HouseName = dummyaddress.HouseName
                                contractinfo.CurrentAddress.AddressLine2 = dummyaddress.AddressLine2
                                contractinfo.CurrentAddress.AddressLine3 = dummyaddress.AddressLine3
                                contractinfo.CurrentAddress.AddressLine4 = dummyaddress.AddressLine4
                                contractinfo.CurrentAddress.City = dummyaddress.City
                                contractinfo.CurrentAddress.State = dummyaddress.State
                                ' DoEvents lets the form process pending messages before the loop
                                ' exits.
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        ' Called once the panel holds the chosen address, before the progress
                        ' window restarts and the request is re-sent.
                        UpdateCustomerUsingControl(True)
                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check..."
                        mCommon.gbShowTPointLog = False
                        ' The progress window runs on its own thread, while the credit-check call
                        ' continues on this one.
                        Dim oThread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        oThread.Start()
                        '----  and wait for the response again
                        GoTo StartVCheck
                    ElseIf ChecData.BusinessObjectList.Length > 0 AndAlso Not ChecData.BusinessObjectList(0) Is Nothing AndAlso ChecData.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.AuthenticationPreviousAddressProofFailure Then
                        mboolWaitResponse = False
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "salestar connect")

                        ' Unlike the current-address branch, this dialog is disposed only after
                        ' the combo box has been rebound.
                        Dim frmMultipleAddress As New frmMultipleAddresses
                        lstMultipleAdd = New List(Of wsNetworkIntegration.Address)
                        For Each addrvs As wsNetworkIntegration.Address In ChecData.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(addrvs)
                        Next

                        frmMultipleAddress.ListAddress = lstMultipleAdd
                        frmMultipleAddress.StartPosition = FormStartPosition.CenterParent
                        frmMultipleAddress.ShowDialog()
                        Dim addressData As wsNetworkIntegration.Address = frmMultipleAddress.Address

                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dt As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dt
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim rows() As DataRow = dt.Select("AddressKey = '" & addressData.AddressKey & "'")
                        If rows.Length > 0 Then cmbMultipleAddress.SelectedValue = rows(0)("AddID")

                        EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True

                        Application.DoEvents()
                        If Not frmMultipleAddress Is Nothing Then frmMultipleAddress.Dispose()

                        ' If no previous address was sent at first, a new Address holding only the
                        ' chosen key is added so the retry still carries the choice.
                        If contractinfo.PreviousAddresses Is Nothing Then
                            addr = New wsNetworkIntegration.Address
                            addr.AddressKey = addressData.AddressKey
                            contractinfo.PreviousAddresses = New wsNetworkIntegration.Address() {addr}
                        Else
                            contractinfo.PreviousAddresses(0).AddressKey = addressData.AddressKey
                        End If

                        Application.DoEvents()
                        ' The matching candidate fills the panel after PreviousClicked, and its
                        ' fields are copied into the first previous address of the request.
                        For Each dummyaddress As wsNetworkIntegration.Address In lstMultipleAdd
                            If dummyaddress.AddressKey = addressData.AddressKey Then
                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = dummyaddress.PostCode
                                UcCustomerPanel2.AddressLine1 = dummyaddress.AddressLine1
                                UcCustomerPanel2.HouseName = dummyaddress.HouseName
                                UcCustomerPanel2.AddressLine2 = dummyaddress.AddressLine2
                                UcCustomerPanel2.AddressLine3 = dummyaddress.AddressLine3
                                UcCustomerPanel2.AddressLine4 = dummyaddress.AddressLine4
                                UcCustomerPanel2.City = dummyaddress.City
                                UcCustomerPanel2.State = dummyaddress.State
                                contractinfo.PreviousAddresses(0).PostCode = dummyaddress.PostCode
                                contractinfo.PreviousAddresses(0).AddressLine1 = dummyaddress.AddressLine1
                                contractinfo.PreviousAddresses(0).HouseName = dummyaddress.HouseName
                                contractinfo.PreviousAddresses(0).AddressLine2 = dummyaddress.AddressLine2
                                contractinfo.PreviousAddresses(0).AddressLine3 = dummyaddress.AddressLine3
                                contractinfo.PreviousAddresses(0).AddressLine4 = dummyaddress.AddressLine4
                                contractinfo.PreviousAddresses(0).City = dummyaddress.City
                                contractinfo.PreviousAddresses(0).State = dummyaddress.State
                                Application.DoEvents()
                                Exit For
                            End If
                        Next
                        UpdateCustomerUsingControl(True)
                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check..."
                        mCommon.gbShowTPointLog = False
                        Dim oThread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        ' This is the same retry as the current-address branch. The method sets no
                        ' limit on how many address rounds can happen.
                        oThread.Start()
                        '----  and wait for the response again
                        GoTo StartVCheck
                    ElseIf ChecData.BusinessObjectList.Length > 0 AndAlso Not ChecData.BusinessObjectList(0) Is Nothing Then
                        If Not ChecData.BusinessObjectList(0).CurrentAddress Is Nothing Then
                            UcCustomerPanel2.CurrentClicked()
                            UcCustomerPanel2.PostCode = ChecData.BusinessObjectList(0).CurrentAddress.PostCode
                            UcCustomerPanel2.AddressLine1 = ChecData.BusinessObjectList(0).CurrentAddress.AddressLine1
                            UcCustomerPanel2.HouseName = ChecData.BusinessObjectList(0).CurrentAddress.HouseName
                            UcCustomerPanel2.AddressLine2 = ChecData.BusinessObjectList(0).CurrentAddress.AddressLine2
                            UcCustomerPanel2.AddressLine3 = ChecData.BusinessObjectList(0).CurrentAddress.AddressLine3
                            UcCustomerPanel2.AddressLine4 = ChecData.BusinessObjectList(0).CurrentAddress.AddressLine4
                            UcCustomerPanel2.City = ChecData.BusinessObjectList(0).CurrentAddress.City
                            UcCustomerPanel2.State = ChecData.BusinessObjectList(0).CurrentAddress.State
                        End If

                        If Not ChecData.BusinessObjectList(0).PreviousAddresses Is Nothing Then
                            ' j is 1 on the first pass, which switches the panel to
                            ' previous-address mode. The pass where j reaches 2 exits before
                            ' writing, so at most one previous address is copied.
                            Dim j As Integer = 1
                            For Each prevadd As wsNetworkIntegration.Address In ChecData.BusinessObjectList(0).PreviousAddresses
                                If j = 1 Then
                                    UcCustomerPanel2.PreviousClicked()
                                ElseIf j = 2 Then
                                    Exit For
                                End If
                                ' The first previous address is written to the previous-address
                                ' panel fields.
                                UcCustomerPanel2.PostCode = prevadd.PostCode
                                UcCustomerPanel2.AddressLine1 = prevadd.AddressLine1
                                UcCustomerPanel2.HouseName = prevadd.HouseName
                                UcCustomerPanel2.AddressLine2 = prevadd.AddressLine2
                                UcCustomerPanel2.AddressLine3 = prevadd.AddressLine3
                                UcCustomerPanel2.AddressLine4 = prevadd.AddressLine4
                                UcCustomerPanel2.City = prevadd.City
                                UcCustomerPanel2.State = prevadd.State
                                j = j + 1
                            Next
                        End If
                    End If
                    ' Runs for every non-error response that reaches this point, whether or not
                    ' addresses were written back.
                    UpdateCustomerUsingControl(True)

                    ' Code 6 starts polling. With ReSendAttempts at 4, there are up to four
                    ' QueryStatus calls, each after a 5000 ms sleep, so at least 20 seconds on the
                    ' calling thread. The For bound is evaluated once, so decrementing intVCounter
                    ' inside the loop does not shorten it.
                    If ChecData.ErrorCode = 6 Then
                        If intVCounter >= 0 Then
                            For i As Integer = 0 To intVCounter - 1
                                Threading.Thread.Sleep(5000)
                                ChecData = New wsNetworkIntegration.BusinessObjectOutOfContractInfo
                                ' The new object created on the line above is replaced at once by
                                ' the QueryStatus result.
                                ChecData = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
                                intVCounter = intVCounter - 1
                                If Not ChecData Is Nothing Then
                                    If ChecData.IsError = False Then
                                        If ChecData.ErrorCode <> 6 Then 'If Code is still 6 then wait for another 5 secs
                                            ' And evaluates both sides. Code 1 never shows a
                                            ' message, and any other final code shows the status
                                            ' text when one is present.
                                            If Not ChecData.Status Is Nothing And ChecData.ErrorCode <> 1 Then
                                                mCommon.gbAbortPregressThread = True
                                                mCommon.MsgBox(ChecData.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        ' An error response during polling ends the function with
                                        ' False before it is saved or applied.
                                        If Not ChecData.Status Is Nothing AndAlso ChecData.IsError = True Then
                                            strVendorTransactionID = "" 'Remove the vendor transaction ID to request for a new Out of Contract Lookup
                                            mCommon.gbAbortPregressThread = True
                                            mCommon.MsgBox(ChecData.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                                            Return False
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' Whether polling found a final code or used up its attempts, the last
                        ' response is saved and applied. That response may still carry code 6.
                        SaveNetworkIntegTransaction(ChecData, strVendorTransactionID)
                        SetCreditCheckresults(ChecData)
                    Else
                        ' For codes other than 6, the status is shown unless the code is 1. The
                        ' response is then saved again, having already been saved above.
                        If Not ChecData.Status Is Nothing And ChecData.ErrorCode <> 1 Then
                            mCommon.gbAbortPregressThread = True
                            mCommon.MsgBox(ChecData.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        End If
                        SaveNetworkIntegTransaction(ChecData, strVendorTransactionID)
                        SetCreditCheckresults(ChecData)
                    End If

                Else

                    ' Service errors always clear the ID. False is returned only when a status
                    ' text is present; otherwise the function falls through.
                    strVendorTransactionID = "" 'Remove the vendor transaction ID to request for a new Out of Contract Lookup

                    If Not ChecData.Status Is Nothing AndAlso ChecData.IsError = True Then
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox(ChecData.Status.ToString(), MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception in the build, call or handling steps closes the progress window, logs
            ' the sale ID with the message, and clears both IDs, so the next attempt starts a
            ' fresh transaction.
            mCommon.gbAbortPregressThread = True
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString)
            strVendorTransactionID = ""
            mstrNetworkSaleID = ""
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "salestar connect")
            Return False
        Finally

        End Try
    End Function

#End Region
End Class
