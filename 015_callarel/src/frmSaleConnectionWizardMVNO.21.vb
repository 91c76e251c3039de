' Runs a consumer credit check for the sale through the network integration web service and feeds
' the reply back into the wizard. The endpoint, resend count and service login come from the
' session's e-business process table, and the two authentication objects are cached in form fields
' after first use. A transaction ID is either reused from an existing connection row, which leads
' to a status query, or newly generated, which leads to a full vet request built from the customer
' panel and address fields. When the service reports several matching current or previous
' addresses, a picker dialog runs, the choice is written to the panel and the request, and the vet
' request is sent again through a GoTo label. Otherwise returned addresses are copied to the
' panel, a pending result is polled, and the transaction is saved and applied; the function
' returns True for a non-error reply and False on error replies, missing setup or exceptions.
Option Compare Text
Imports Calritro.View.Common
Imports System.Web.Services.Protocols
Imports System.Web
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Threading
Imports Calritro.View.Sale
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports Calritro.View.Commission
Imports Calritro.PDFGenarator
Imports Calritro.View.Customer
Imports Calritro.View

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    Private Function VodafoneCreditCheck() As Boolean

        Try

            ' Cleared at the start of each run so a list left by an earlier check is not kept.
            lstProofIDCreditCheck = Nothing
            Dim blnNetworkIntegration As Boolean = False
            Dim objAddress As Calritro.View.Common.wsNetworkIntegration.Address
            Dim dtGetCustomerNetworkIntgDetails As DataSet
            Dim ContractInfo As Calritro.View.Common.wsNetworkIntegration.ContractInfo
            Dim currentFrom As Date
            Dim EbusinessprocessId() As DataRow
            Dim ResendAttempts As Integer

            ' Only the first row with EBusinessProcessID 11 is used; it supplies the service URL,
            ' resend count, login ID and password for this check.
            EbusinessprocessId = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
            If EbusinessprocessId.Length > 0 Then

                service = New wsNetworkIntegration.NetworkService()

                service.Url = EbusinessprocessId(0)("AddressToSend").ToString()
                ' CInt throws if ReSendAttempts is not numeric; the Catch block then shows the
                ' message and returns False.
                ResendAttempts = CInt(EbusinessprocessId(0)("ReSendAttempts").ToString())
                strWsTPointNetwrokServiceURL = EbusinessprocessId(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = EbusinessprocessId(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = EbusinessprocessId(0)("Password").ToString()
                ' The web service client timeout is in milliseconds, so a single call may wait up
                ' to 5 minutes.
                service.Timeout = 300000

            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                ' Leaves without calling the service; the function result is the default False.
                Exit Function
            End If
            ' netAuth is a form field, so the dealer credentials are fetched once and reused by
            ' later checks. An empty tblNetworkIntegDetail table makes Rows(0) throw, which ends
            ' in the Catch block.
            If netAuth Is Nothing Then
                dtGetCustomerNetworkIntgDetails = Calritro.View.Common.Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                netAuth.UserName = dtGetCustomerNetworkIntgDetails.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")
                netAuth.Password = dtGetCustomerNetworkIntgDetails.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")
                netAuth.DealerCode = dtGetCustomerNetworkIntgDetails.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")

            End If
            ' serAuth is also cached, so it keeps the login values read on the first check even if
            ' the process row later changes.
            If serAuth Is Nothing Then
                serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            ContractInfo = New Calritro.View.Common.wsNetworkIntegration.ContractInfo
            ' Val reads leading digits and yields 0 for non-numeric text, so "3 lines" gives 3 and
            ' "" gives 0.
            ContractInfo.ConnectionsRequested = CInt(Val(txtNumberOfConnectionsRequired.Text))
            Dim CustomerTypeID As Object
            ' A DBNull customer type becomes 0. Enum.Parse receives the value as a string, so "2"
            ' parses to the enum member with value 2.
            CustomerTypeID = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID")), 0, mdsCustomer.Tables(0).Rows(0).Item("CustomerTypeID"))
            ContractInfo.ConsumerType = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.CustomerType), CustomerTypeID)

            ContractInfo.OptOut = False

            Dim applicant As New Calritro.View.Common.wsNetworkIntegration.Customer

            ' For a new connection only rows of the current tariff's e-business process are
            ' searched; when editing, every connection row is. The first row with a non-blank
            ' NetworkVendorTransactionID supplies the ID and marks the check as already started.
            If bIsEditConnection = False Then
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then

                    For Each datarowConnection As DataRow In dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")

                        If Not IsDBNull(datarowConnection("NetworkVendorTransactionID")) Then
                            If Not datarowConnection("NetworkVendorTransactionID").ToString().Trim() = "" Then

                                strVendorTransactionID = IIf(IsDBNull(datarowConnection("NetworkVendorTransactionID")), "", datarowConnection("NetworkVendorTransactionID"))

                                blnNetworkIntegration = True
                                Exit For
                            End If
                        End If

                    Next
                End If
            Else
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then

                    For Each datarowConnection As DataRow In dtConnection.Rows
                        If Not IsDBNull(datarowConnection("NetworkVendorTransactionID")) Then
                            If Not datarowConnection("NetworkVendorTransactionID").ToString().Trim() = "" Then

                                strVendorTransactionID = IIf(IsDBNull(datarowConnection("NetworkVendorTransactionID")), "", datarowConnection("NetworkVendorTransactionID"))

                                blnNetworkIntegration = True
                                Exit For
                            End If
                        End If

                    Next
                End If
            End If


            If Not blnNetworkIntegration Then
                ' A fresh ID is dealer code, workstation ID and the current tick count joined as
                ' text. For example, "D123", "7" and an 18-digit tick value give 23 characters.
                strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & Date.Now.Ticks.ToString()
            End If


            ' Mid keeps the first 25 characters. Any cut falls on the trailing tick digits, the
            ' part that changes between runs.
            If strVendorTransactionID.Length > 25 Then
                strVendorTransactionID = Mid(strVendorTransactionID, 1, 25)
            End If
            ContractInfo.TransactionID = strVendorTransactionID
            applicant.FirstName = mstrFirstName
            applicant.LastName = mstrSurName
            ' CDate throws on an unreadable date of birth, which ends in the Catch block.
            applicant.DOB = CDate(mstrDateofBirth)
            applicant.DOBSpecified = True
            applicant.Phone = mstrPhoneNumber

            ' A DBNull employment status becomes 0 before it is parsed into EmploymentStatusType.
            Dim mintEmploymentStatusID_ As Object = IIf(IsDBNull(mintEmploymentStatusID), 0, mintEmploymentStatusID)

            applicant.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.EmploymentStatusType), mintEmploymentStatusID_)

            applicant.Title = GetTitle(UcCustomerPanel2.Title.Trim())
            applicant.Occupation = UcCustomerPanel2.EmploymentTypeText.Trim()

            ' Email is only set when the panel has a non-blank value; otherwise the property stays
            ' unset.
            If (UcCustomerPanel2.Email.Trim().Length > 0) Then
                applicant.Email = UcCustomerPanel2.Email.Trim()
            End If

            ContractInfo.Applicant = applicant


            Dim drAdd As DataRow

            ' Rows 0, 1 and 2 of the address table stand for the current, previous and
            ' previous-previous address. When no stored row exists but a city is known, a detached
            ' NewRow stands in. These rows only decide whether an address block is sent; the
            ' values come from the m-prefixed fields.
            If mdsAddress.Tables(0).Rows.Count > 0 Then
                drAdd = mdsAddress.Tables(0).Rows(0)
            ElseIf mCurrentCity <> "" Then
                drAdd = mdsAddress.Tables(0).NewRow
            End If

            Dim drPreviousAdd As DataRow

            If mdsAddress.Tables(0).Rows.Count > 1 Then
                drPreviousAdd = mdsAddress.Tables(0).Rows(1)
            ElseIf mPreviousCity <> "" Then
                drPreviousAdd = mdsAddress.Tables(0).NewRow
            End If

            Dim drPreviousPreviousAdd As DataRow

            If mdsAddress.Tables(0).Rows.Count > 2 Then
                drPreviousPreviousAdd = mdsAddress.Tables(0).Rows(2)
            ElseIf mPreviousPreviousCity <> "" Then
                drPreviousPreviousAdd = mdsAddress.Tables(0).NewRow
            End If

            ' The current address is sent when a city is known or a stored row exists; drAdd stays
            ' Nothing when neither branch above assigned it.
            If mCurrentCity <> "" Or Not drAdd Is Nothing Then

                objAddress = New Calritro.View.Common.wsNetworkIntegration.Address
                objAddress.AddressLine1 = mCurrentAddressLine1
                objAddress.AddressLine2 = mCurrentAddressLine2
                objAddress.PostCode = mCurrentPostCode
                objAddress.City = mCurrentCity
                objAddress.HouseName = mCurrentHouseName
                objAddress.Country = mCurrentCountryID
                Dim residentialStatus As Object = UcCustomerPanel2.ResidentialStatus
                ' The panel's residential status is parsed into ResidentialStatusType, and
                ' StatusSpecified makes it part of the request.
                objAddress.Status = [Enum].Parse(GetType(Calritro.View.Common.wsNetworkIntegration.ResidentialStatusType), residentialStatus)
                objAddress.StatusSpecified = True

                ' mCurrentFrom counts months at the address. For example, 18 sets DateSince to now
                ' minus 18 months. With 0 or less, DateSinceSpecified stays False, so the
                ' serializer leaves DateSince out.
                If mCurrentFrom > 0 Then

                    currentFrom = DateAdd(DateInterval.Month, -mCurrentFrom, Date.Now)
                    objAddress.DateSince = currentFrom
                    objAddress.DateSinceSpecified = True
                Else
                    objAddress.DateSince = Date.Now

                    objAddress.DateSinceSpecified = False
                End If

                ContractInfo.CurrentAddress = objAddress

            End If

            ' Only one previous address is sent, as a one-element array.
            If mPreviousCity <> "" Or Not drPreviousAdd Is Nothing Then

                objAddress = New Calritro.View.Common.wsNetworkIntegration.Address
                objAddress.AddressLine1 = mPreviousAddressLine1
                objAddress.AddressLine2 = mPreviousAddressLine2
                objAddress.AddressLine3 = mPreviousAddressLine3
                objAddress.AddressLine4 = mPreviousAddressLine4
                objAddress.PostCode = mPreviousPostCode
                objAddress.City = mPreviousCity
                objAddress.Country = mPreviousCountryID
                objAddress.HouseName = mPreviousHouseName

                If mPreviousFrom > 0 Then
                    currentFrom = DateAdd(DateInterval.Month, -mPreviousFrom, Date.Now)
                    objAddress.DateSince = currentFrom
                    objAddress.DateSinceSpecified = True
                Else
                    objAddress.DateSince = Date.Now

                    objAddress.DateSinceSpecified = False
                End If

                ' The multiple-address handling below leaves the state at Previous, so the next
                ' call attaches strAddressKey here. The state is reset right after, so the key
                ' goes out on only one build.
                If EnumMultipleAddressState = MultipleAddressState.Previous Then
                    objAddress.AddressKey = strAddressKey
                End If

                EnumMultipleAddressState = MultipleAddressState.NoState
                ContractInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {objAddress}

            End If

            Dim paymentInfo As New Calritro.View.Common.wsNetworkIntegration.Payment
            ' Any choice other than the invoice option is sent as cash.
            If (optInvoice.Checked = True) Then
                paymentInfo.PaymentMethod = wsNetworkIntegration.PaymentMethod.Invoice
            Else
                paymentInfo.PaymentMethod = wsNetworkIntegration.PaymentMethod.Cash
            End If
            ' Bank details are attached whatever payment method was chosen.
            Dim BankAccount As New Calritro.View.Common.wsNetworkIntegration.BankAccount

            BankAccount.AccountHolder = UcCustomerPanel2.AccountHolderName.Trim()
            BankAccount.AccountNumber = UcCustomerPanel2.BankAccountNumber
            BankAccount.BranchIdentifier = UcCustomerPanel2.BankSortCode.Trim()
            paymentInfo.bankAccount = BankAccount
            ContractInfo.paymentInformation = paymentInfo
            ContractInfo.Dealer = netAuth.DealerCode

            Dim oBusinessObjectContractInfo As New BusinessObjectOutOfContractInfo

            If Not blnNetworkIntegration Then

' Target of the GoTo in both multiple-address branches. The resend reuses the same ContractInfo,
' now carrying the chosen AddressKey. It always goes through VetConsumer, even when the first call
' was QueryStatus.
GET_READ_VET_status:
                oBusinessObjectContractInfo = service.VetConsumer(1, ContractInfo, serAuth, netAuth)

            Else
                ' With a reused transaction ID, the earlier check is looked up instead of
                ' submitted again.
                oBusinessObjectContractInfo = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)
            End If

            ' A Nothing reply skips all handling, and the function returns the default False.
            If Not oBusinessObjectContractInfo Is Nothing Then

                If oBusinessObjectContractInfo.IsError = False Then

                    ' Saved before any branching, so every non-error reply, including
                    ' multiple-address ones, is recorded against the transaction ID.
                    SaveNetworkIntegTransaction(oBusinessObjectContractInfo, strVendorTransactionID)
                    ' Candidate addresses are read from the first business object's
                    ' Applicant.Contacts(0).Addresses.
                    If (oBusinessObjectContractInfo.BusinessObjectList.Length > 0 AndAlso Not oBusinessObjectContractInfo.BusinessObjectList(0) Is Nothing AndAlso oBusinessObjectContractInfo.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.MultipleAddressIdentifiedCurrent) Then

                        ' gbAbortPregressThread is raised before the message and modal dialog; it
                        ' is cleared again just before a new progress thread starts.
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct current address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        Dim multipleAddress As Calritro.View.Customer.frmMultipleAddresses = New Calritro.View.Customer.frmMultipleAddresses()
                        lstMultipleAdd = New System.Collections.Generic.List(Of Calritro.View.Common.wsNetworkIntegration.Address)()
                        Dim addresss As Calritro.View.Common.wsNetworkIntegration.Address
                        ' Keys are given by position, so the third candidate gets "2". This lets
                        ' the chosen address be matched back in the list and the combo table.
                        Dim i As Integer = 0
                        For Each addresss In oBusinessObjectContractInfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            addresss.AddressKey = i.ToString()
                            lstMultipleAdd.Add(addresss)
                            i = i + 1
                        Next

                        multipleAddress.ListAddress = lstMultipleAdd

                        multipleAddress.StartPosition = FormStartPosition.CenterParent
                        ' ShowDialog blocks until the picker closes; its Address property is read
                        ' only afterwards.
                        multipleAddress.ShowDialog()
                        Dim getAddres As Calritro.View.Common.wsNetworkIntegration.Address = multipleAddress.Address
                        ' bCmbMultipleAddressEvent stays False while cmbMultipleAddress is rebound
                        ' and its selection set, and is set True only once that is done.
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Current Address:"
                        Dim dt As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dt
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        ' PrepareAddressTable's output is filtered on its AddressKey column to
                        ' find the AddID that selects the chosen entry in the combo box.
                        Dim drArr() As DataRow = dt.[Select]("AddressKey = '" & getAddres.AddressKey & "'")
                        If drArr.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = drArr(0)("AddID")
                        End If

                        EnumMultipleAddressState = MultipleAddressState.Current
                        bCmbMultipleAddressEvent = True
                        ContractInfo.CurrentAddress.AddressKey = getAddres.AddressKey


                        ' Finds the chosen candidate and copies it into both the customer panel
                        ' and the request's current address. CurrentClicked is called before the
                        ' panel fields are written.
                        For Each adds As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                            If adds.AddressKey = getAddres.AddressKey Then
                                UcCustomerPanel2.CurrentClicked()
                                UcCustomerPanel2.PostCode = adds.PostCode
                                UcCustomerPanel2.AddressLine1 = adds.AddressLine1
                                UcCustomerPanel2.HouseName = adds.HouseName
                                UcCustomerPanel2.AddressLine2 = adds.AddressLine2
                                UcCustomerPanel2.AddressLine3 = adds.AddressLine3
                                UcCustomerPanel2.AddressLine4 = adds.AddressLine4
                                UcCustomerPanel2.City = adds.City
                                UcCustomerPanel2.State = adds.State

                                ContractInfo.CurrentAddress.PostCode = adds.PostCode
                                ContractInfo.CurrentAddress.AddressLine1 = adds.AddressLine1
                                ContractInfo.CurrentAddress.HouseName = adds.HouseName
                                ContractInfo.CurrentAddress.AddressLine2 = adds.AddressLine2
                                ContractInfo.CurrentAddress.AddressLine3 = adds.AddressLine3
                                ContractInfo.CurrentAddress.AddressLine4 = adds.AddressLine4
                                ContractInfo.CurrentAddress.City = adds.City
                                ContractInfo.CurrentAddress.State = adds.State


                                ' DoEvents lets the form process pending messages after the panel
                                ' fields change.
                                Application.DoEvents()
                                Exit For


                            End If
                        Next


                        multipleAddress.Dispose()


                        ' Called after the panel holds the chosen address, so the update works
                        ' from those values.
                        UpdateCustomerUsingControl(True)

                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        ' A new progress thread is started for each resend, after the message and
                        ' abort flag are reset.
                        Dim progressThread As Thread = New Thread(AddressOf ShowProgressWindow)

                        progressThread.Start()
                        ' Sends the vet request again. This repeats as long as the service keeps
                        ' replying with a multiple-address status.
                        GoTo GET_READ_VET_status

                    ElseIf (oBusinessObjectContractInfo.BusinessObjectList.Length > 0 AndAlso Not oBusinessObjectContractInfo.BusinessObjectList(0) Is Nothing AndAlso oBusinessObjectContractInfo.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.MultipleAddressIdentifiedPrevious) Then

                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        mCommon.MsgBox("Multiple address matches found. Select the correct previous address to proceed.", MsgBoxStyle.Information, "calritro connect")
                        Dim multipleAddress As Calritro.View.Customer.frmMultipleAddresses = New Calritro.View.Customer.frmMultipleAddresses()
                        lstMultipleAdd = New System.Collections.Generic.List(Of Calritro.View.Common.wsNetworkIntegration.Address)()
                        Dim addresss As Calritro.View.Common.wsNetworkIntegration.Address
                        ' Unlike the current-address branch, keys are not renumbered here; the
                        ' AddressKey values from the service are kept.
                        For Each addresss In oBusinessObjectContractInfo.BusinessObjectList(0).Applicant.Contacts(0).Addresses
                            lstMultipleAdd.Add(addresss)
                        Next

                        multipleAddress.ListAddress = lstMultipleAdd

                        multipleAddress.StartPosition = FormStartPosition.CenterParent
                        multipleAddress.ShowDialog()
                        Dim getAddres As Calritro.View.Common.wsNetworkIntegration.Address = multipleAddress.Address
                        bCmbMultipleAddressEvent = False
                        gbMultipleAddress.Visible = True
                        lblMultipleAddress.Text = "Previous Address:"
                        Dim dt2 As DataTable = PrepareAddressTable(lstMultipleAdd)
                        cmbMultipleAddress.DataSource = dt2
                        cmbMultipleAddress.DisplayMember = "Address"
                        cmbMultipleAddress.ValueMember = "AddID"
                        Dim drArr() As DataRow = dt2.[Select]("AddressKey = '" & getAddres.AddressKey & "'")
                        If drArr.Length > 0 Then
                            cmbMultipleAddress.SelectedValue = drArr(0)("AddID")
                        End If

                        EnumMultipleAddressState = MultipleAddressState.Previous
                        bCmbMultipleAddressEvent = True
                        Application.DoEvents()

                        If Not multipleAddress Is Nothing Then
                            multipleAddress.Dispose()
                        End If

                        ' When no previous address was sent, a new Address carrying only the
                        ' chosen key becomes the single previous address.
                        If (ContractInfo.PreviousAddresses Is Nothing) Then
                            objAddress = New Calritro.View.Common.wsNetworkIntegration.Address()
                            objAddress.AddressKey = getAddres.AddressKey
                            ContractInfo.PreviousAddresses = New Calritro.View.Common.wsNetworkIntegration.Address() {objAddress}

                        Else
                            ' Otherwise the key is set on the previous address already in the
                            ' request.
                            ContractInfo.PreviousAddresses(0).AddressKey = getAddres.AddressKey
                        End If

                        Application.DoEvents()

                        ' Copies the chosen candidate into the panel, after PreviousClicked, and
                        ' into the request's first previous address.
                        For Each adds As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                            If adds.AddressKey = getAddres.AddressKey Then
                                UcCustomerPanel2.PreviousClicked()
                                UcCustomerPanel2.PostCode = adds.PostCode
                                UcCustomerPanel2.AddressLine1 = adds.AddressLine1
                                UcCustomerPanel2.HouseName = adds.HouseName
                                UcCustomerPanel2.AddressLine2 = adds.AddressLine2
                                UcCustomerPanel2.AddressLine3 = adds.AddressLine3
                                UcCustomerPanel2.AddressLine4 = adds.AddressLine4
                                UcCustomerPanel2.City = adds.City
                                UcCustomerPanel2.State = adds.State

                                ContractInfo.PreviousAddresses(0).PostCode = adds.PostCode
                                ContractInfo.PreviousAddresses(0).AddressLine1 = adds.AddressLine1
                                ContractInfo.PreviousAddresses(0).HouseName = adds.HouseName
                                ContractInfo.PreviousAddresses(0).AddressLine2 = adds.AddressLine2
                                ContractInfo.PreviousAddresses(0).AddressLine3 = adds.AddressLine3
                                ContractInfo.PreviousAddresses(0).AddressLine4 = adds.AddressLine4
                                ContractInfo.PreviousAddresses(0).City = adds.City
                                ContractInfo.PreviousAddresses(0).State = adds.State

                                Application.DoEvents()
                                Exit For


                            End If
                        Next

                        UpdateCustomerUsingControl(True)
                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        Dim progressThread As Thread = New Thread(AddressOf ShowProgressWindow)

                        progressThread.Start()
                        GoTo GET_READ_VET_status


                    ElseIf (oBusinessObjectContractInfo.BusinessObjectList.Length > 0 AndAlso Not oBusinessObjectContractInfo.BusinessObjectList(0) Is Nothing) Then

                        ' For any other status, a returned current address is copied into the
                        ' panel fields.
                        If Not oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress Is Nothing Then

                            UcCustomerPanel2.PostCode = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.PostCode
                            UcCustomerPanel2.AddressLine1 = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.AddressLine1
                            UcCustomerPanel2.HouseName = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.HouseName
                            UcCustomerPanel2.AddressLine2 = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.AddressLine2
                            UcCustomerPanel2.AddressLine3 = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.AddressLine3
                            UcCustomerPanel2.AddressLine4 = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.AddressLine4
                            UcCustomerPanel2.City = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.City
                            UcCustomerPanel2.State = oBusinessObjectContractInfo.BusinessObjectList(0).CurrentAddress.State

                        End If

                        If Not oBusinessObjectContractInfo.BusinessObjectList(0).PreviousAddresses Is Nothing Then
                            Dim intPreviousCounter As Integer = 1
                            ' Each returned previous address is written over the same panel
                            ' properties, so the panel ends up holding the last one in the list.
                            For Each addresss As Calritro.View.Common.wsNetworkIntegration.Address In oBusinessObjectContractInfo.BusinessObjectList(0).PreviousAddresses
                                If intPreviousCounter = 1 Then
                                ElseIf intPreviousCounter = 2 Then
                                End If

                                UcCustomerPanel2.PostCode = addresss.PostCode
                                UcCustomerPanel2.AddressLine1 = addresss.AddressLine1
                                UcCustomerPanel2.HouseName = addresss.HouseName
                                UcCustomerPanel2.AddressLine2 = addresss.AddressLine2
                                UcCustomerPanel2.AddressLine3 = addresss.AddressLine3
                                UcCustomerPanel2.AddressLine4 = addresss.AddressLine4
                                UcCustomerPanel2.City = addresss.City
                                UcCustomerPanel2.State = addresss.State

                            Next

                        End If

                    End If

                    ' Runs for every non-error reply that did not loop back, after any panel
                    ' changes above.
                    UpdateCustomerUsingControl(True)


                    ' Error code 6 starts polling QueryStatus, with a 5-second sleep before each
                    ' try, for up to ResendAttempts tries. For example, 3 allows three queries and
                    ' 15 seconds of blocking sleep. With 0 the loop does not run. The For bound is
                    ' fixed when the loop starts, so decrementing ResendAttempts inside it does
                    ' not shorten the loop.
                    If oBusinessObjectContractInfo.ErrorCode = 6 Then

                        If ResendAttempts >= 0 Then
                            Dim li As Integer
                            For li = 0 To (ResendAttempts - 1)

                                System.Threading.Thread.Sleep(5000)

                                oBusinessObjectContractInfo = New BusinessObjectOutOfContractInfo

                                oBusinessObjectContractInfo = service.QueryStatus(1, strVendorTransactionID, serAuth, netAuth)

                                ResendAttempts = ResendAttempts - 1

                                ' A Nothing reply just moves on to the next try.
                                If Not oBusinessObjectContractInfo Is Nothing Then
                                    If (Not oBusinessObjectContractInfo.IsError) Then
                                        If (Not oBusinessObjectContractInfo.ErrorCode = 6) Then


                                            ' And evaluates both sides. The status text is shown
                                            ' unless Status is Nothing or the code is 1, and
                                            ' polling stops once the code is no longer 6.
                                            If Not oBusinessObjectContractInfo.Status Is Nothing And oBusinessObjectContractInfo.ErrorCode <> 1 Then

                                                gbAbortPregressThread = True
                                                mCommon.MsgBox(oBusinessObjectContractInfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                            End If
                                            Exit For
                                        End If

                                    ElseIf Not oBusinessObjectContractInfo.Status Is Nothing AndAlso oBusinessObjectContractInfo.IsError Then
                                        strVendorTransactionID = ""
                                        gbAbortPregressThread = True
                                        mCommon.MsgBox(oBusinessObjectContractInfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                                        Return False

                                    End If

                                End If


                            Next
                        End If

                        ' After polling, whether it resolved or ran out of tries, the last reply
                        ' is saved and its results are applied.
                        SaveNetworkIntegTransaction(oBusinessObjectContractInfo, strVendorTransactionID)
                        SetCreditCheckresults(oBusinessObjectContractInfo)
                    Else

                        ' For codes other than 6, the status text is shown unless Status is
                        ' Nothing or the code is 1.
                        If Not oBusinessObjectContractInfo.Status Is Nothing And oBusinessObjectContractInfo.ErrorCode <> 1 Then
                            gbAbortPregressThread = True
                            mCommon.MsgBox(oBusinessObjectContractInfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                        End If

                        SaveNetworkIntegTransaction(oBusinessObjectContractInfo, strVendorTransactionID)
                        SetCreditCheckresults(oBusinessObjectContractInfo)
                    End If
                    ' True is returned for any non-error reply, even if polling ended while the
                    ' code was still 6.
                    Return True

                Else

                    ' On an error reply the stored transaction ID is cleared, so this field does
                    ' not carry it into the next check. If Status is Nothing, the function falls
                    ' through and returns the default False.
                    strVendorTransactionID = ""
                    If Not oBusinessObjectContractInfo.Status Is Nothing AndAlso oBusinessObjectContractInfo.IsError Then

                        gbAbortPregressThread = True
                        mCommon.MsgBox(oBusinessObjectContractInfo.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                        Return False

                    End If

                End If
            End If


        Catch ex As Exception
            ' Any exception, from the setup lookups, the parsing or the service calls, stops the
            ' progress display, logs with the sale ID, clears the sale and transaction IDs, and
            ' shows the message.
            gbAbortPregressThread = True
            strVendorTransactionID = ""
            WriteToLog("Credit Check fails,SaleID :" & mstrNetworkSaleID & " " & ex.Message.ToString())
            mstrNetworkSaleID = ""
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
            Return False

        Finally

        End Try

    End Function

End Class
