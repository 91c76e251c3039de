' Runs the online sale registration with a network through the wsIntegration web service.
' RegisterWith3 chains CreateSale, CreateThreeCustomer and NetworkRegistration, and each step runs
' only when the previous one succeeded. CreateSale fills the form fields that the later steps
' reuse: the e-business login, password and endpoint, and mstrNetworkSaleID. Failures set
' gbAbortPregressThread and clear mstrNetworkSaleID, and most of them show text passed through
' FormatMsg. Alladdtions collects the product IDs of the checked tariff options and services, and
' ValidateAddtionsBeforeCreditChecks uses it to confirm each addition has a network product code
' before registration. Option Compare Text makes every = and <> string test in the file
' case-insensitive, but it does not affect String.Contains or Replace.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Imports System.Threading

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Member Declarations"


#End Region


    ''' <summary>
    ''' Every checked addition must have a network product code before any online step runs. Returns
    ''' False when one is missing, and also on any exception, in which case the error is shown and logged.
    ''' </summary>
    Private Function ValidateAddtionsBeforeCreditChecks() As Boolean

        Dim swsIntegration As New wsi.wsIntegration
        Dim strFailedProducts As String
        Dim Addtions() As String

        Try
            swsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Addtions = Alladdtions()
            ' The tariff's product ID is passed as both of the first two arguments. Both Tags must
            ' hold a Product; anything else throws into the Catch, which returns False.
            Dim dsAddtionIDs As DataSet = oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(txtSelectedDevice.Tag, Product).pProductID, Addtions, cSession.DealerCode)
            Dim dtAddtinID As DataTable = dsAddtionIDs.Tables.Item("tbladdtions")
            ' Rows with Addtions equal to 0 are the additions the message below reports as having
            ' no product code. The name of each such addition is collected.
            Dim dr() As DataRow = dtAddtinID.Select("Addtions=" & 0)
            Dim intSalesID As Integer
            Dim dr2 As DataRow
            Dim drP As DataRow
            For i As Integer = 0 To dr.Length - 1
                dr2 = dr(i)
                intSalesID = dr2.Item("ProductID")
                ' This assumes the failed product exists in dtProduct. If it does not, indexing
                ' the empty Select result throws, and the Catch shows the error and returns False.
                drP = dtProduct.Select("ProductID=" & intSalesID)(0)
                ' strFailedProducts starts as Nothing, which VB concatenates as empty, so each
                ' name goes on its own line. For failures A then B the result is vbCrLf & "A" &
                ' vbCrLf & "B".
                strFailedProducts = strFailedProducts + vbCrLf + drP.Item("name")

                ' Automatic registration is unchecked once per failing addition, and it stays
                ' unchecked after the False return.
                chkRegisterConAuto.Checked = False
            Next

            ' This repeats the loop's Select, so False is returned exactly when the loop found at
            ' least one failing row.
            If dtAddtinID.Select("Addtions=" & 0).Length > 0 Then
                MsgBox("OPC Product Code(s) cannot be found for: " & strFailedProducts & vbCrLf & "Online registration process cannot continue. Please perform manual credit check.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")

                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' The caller gets False here. The user sees the error text, which is also logged.
            WriteToLog("Validate additions fails " & ex.Message.ToString())
            MsgBox(FormatMsg(ex.Message.ToString()), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Builds one array with the checked tariff option IDs first and the checked service IDs after
    ''' them. With 2 options and 1 service, the options fill indices 0 and 1 and the service fills
    ''' index 2. If either helper returns Nothing, .Length throws, the Catch swallows it and Nothing
    ''' is returned.
    ''' </summary>
    Private Function Alladdtions() As String()

        Dim Addtions() As String

        Try
            Dim TariffOptions() As String = AddtionsTariffOptions()
            Dim services() As String = AddtionsServices()
            Dim tariffcout As Integer = TariffOptions.Length
            Dim servicecount As Integer = services.Length
            Dim addtioncout As Integer = tariffcout + servicecount
            ' When nothing is checked, addtioncout is 0 and ReDim to an upper bound of -1 gives a
            ' zero-length array, not Nothing.
            ReDim Preserve Addtions(addtioncout - 1)
            Dim j As Integer = 0
            Dim i As Integer = 0
            For count As Integer = 0 To addtioncout - 1

                ' j steps through TariffOptions for the first tariffcout slots, and i then steps
                ' through services for the rest.
                If count < tariffcout Then
                    Addtions(count) = TariffOptions(j)
                    j = j + 1

                Else

                    Addtions(count) = services(i)
                    i = i + 1
                End If
            Next

            Return Addtions
        Catch ex As Exception

        End Try

        Return Addtions

    End Function

    ''' <summary>
    ''' Returns pProductID for each checked item in chkTariffOptions, in CheckedIndices order. Each
    ''' item must be a cListItems whose ItemData is a Product; any failure returns Nothing, and no
    ''' checked items gives an empty array.
    ''' </summary>
    Private Function AddtionsTariffOptions() As String()

        Dim strAddtions() As String

        Dim strtariffOptionSelected As String
        Dim intCounter As Integer = 0
        Dim tariffOptions As Product

        Try

            ReDim Preserve strAddtions(chkTariffOptions.CheckedIndices.Count - 1)

            For Each idx As Integer In chkTariffOptions.CheckedIndices
                tariffOptions = CType(DirectCast(chkTariffOptions.Items(idx), cListItems).ItemData, Product)
                strtariffOptionSelected = tariffOptions.pProductID
                strAddtions(intCounter) = strtariffOptionSelected
                intCounter = intCounter + 1
            Next

            Return strAddtions
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' The steps run in a fixed order because CreateSale sets mstrNetworkSaleID and the credentials
    ''' that the later calls send. A contract sale needs a selected customer. A prepay sale with a
    ''' customer runs the same chain, and a prepay sale without one skips customer creation. When
    ''' CreateSale or CreateThreeCustomer fails, no Return is reached and the function ends with its
    ''' default False.
    ''' </summary>
    Private Function RegisterWith3(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean


        Dim boolOutcome As Boolean
        Dim mstrErrMessage As String
        Dim boolCreatesalesucsess As Boolean
        Dim boolCreateCustomerSucsess As Boolean

        If bprepay = False Then
            'Create sale
            If iCustomerID = 0 Then
                ' Only contract sales stop here; a prepay sale may go on without a customer.
                MsgBox("Please select customer.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False

            End If

            Me.UcCustomerPanel2.GetCustomerdetails()
            boolCreatesalesucsess = CreateSale(intNetworkID, bprepay)
            If boolCreatesalesucsess Then
                boolCreateCustomerSucsess = CreateThreeCustomer(intNetworkID)
                If boolCreateCustomerSucsess Then
                    Dim sucresgister As Boolean = NetworkRegistration(intNetworkID, bprepay)
                    If sucresgister Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        Else ' prepay
            'Create sale

            If iCustomerID <> 0 Then
                Me.UcCustomerPanel2.GetCustomerdetails()

                boolCreatesalesucsess = CreateSale(intNetworkID, bprepay)
                If boolCreatesalesucsess Then
                    boolCreateCustomerSucsess = CreateThreeCustomer(intNetworkID)
                    If boolCreateCustomerSucsess Then
                        Dim sucresgister As Boolean = NetworkRegistration(intNetworkID, bprepay)
                        If sucresgister Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If

            Else
                ' There is no customer record in this branch, so registration follows the sale
                ' directly.
                boolCreatesalesucsess = CreateSale(intNetworkID, bprepay)
                If boolCreatesalesucsess Then
                    Dim sucresgister As Boolean = NetworkRegistration(intNetworkID, bprepay)
                    If sucresgister Then
                        Return True
                    Else
                        Return False
                    End If

                End If

            End If


        End If

        Try

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Works like AddtionsTariffOptions but reads chkServices, with the same Nothing-on-failure and
    ''' empty-array rules.
    ''' </summary>
    Private Function AddtionsServices() As String()

        Dim strServices() As String

        Dim strtariffOptionSelected As String
        Dim intCounter As Integer = 0
        Dim tariffOptions As Product

        Try


            ReDim Preserve strServices(chkServices.CheckedIndices.Count - 1)

            For Each idx As Integer In chkServices.CheckedIndices
                tariffOptions = CType(DirectCast(chkServices.Items(idx), cListItems).ItemData, Product)
                strtariffOptionSelected = tariffOptions.pProductID
                strServices(intCounter) = strtariffOptionSelected
                intCounter = intCounter + 1
            Next

            Return strServices
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Loads the first row of the dealer's e-business process list into form fields that
    ''' CreateThreeCustomer and NetworkRegistration also use. An empty result throws at Rows(0), and
    ''' the Catch then logs and returns False without showing a message.
    ''' </summary>
    Private Function CreateSale(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean


        Dim mstrErrMessage As String
        Try
            Dim swsIntegration As New wsi.wsIntegration
            Dim boolOutcome(2) As String

            Dim dsResult As DataSet

            dsResult = oWS.EBusinessProcessList(2, cSession.DealerCode)
            mstrEbuisnessUID = dsResult.Tables(0).Rows(0).Item("LoginID")
            mstrEbuisnessPass = dsResult.Tables(0).Rows(0).Item("Password")
            mintEbuisnessProcessID = dsResult.Tables(0).Rows(0).Item("EBusinessProcessID")
            mstrEBuisnessUrl = dsResult.Tables(0).Rows(0).Item("AddressToSend")
            mstrIntegratorID = dsResult.Tables(0).Rows(0).Item("SystemIdentifier")
            mstrSallerID = dsResult.Tables(0).Rows(0).Item("DealerIdentifier")
            Dim strPostCode As String = cSession.CompanyData.Tables(0).Rows(0).Item("postcode")
            Dim strSiteCode As String = cSession.SitePostCode
            ' The site postcode wins when it is set. If cSession.SitePostCode is "", the postcode
            ' from the first company row is used.
            If strSiteCode = "" Then
                mstrSallerPostcode = strPostCode
            Else
                mstrSallerPostcode = strSiteCode
            End If
            mstrSallername = cSession.SalesPerson


            ' An empty login, password or integrator ID stops the sale before any web call. Each
            ' failure path in this method sets gbAbortPregressThread.
            If mstrEbuisnessUID = "" Or mstrEbuisnessPass = "" Or mstrIntegratorID = "" Then
                gbAbortPregressThread = True
                MessageBox.Show("e-Business Process data invalid.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            swsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            ' The returned string array replaces the declared one. Element 0 holds the status;
            ' element 1 holds the network sale ID on success or the error text otherwise.
            boolOutcome = swsIntegration.CreateSalewithRetailer(intNetworkID, bprepay, mstrIntegratorID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl, mstrSallername, mstrSallerID, mstrSallerPostcode)

            If boolOutcome(0) = "Sucsess" Then

                ' The sale ID kept here is sent by the next two steps, and they clear it when they
                ' fail.
                mstrNetworkSaleID = boolOutcome(1)
                WriteToLog("Create Sale Sucsess with retailer" & mstrNetworkSaleID & " " & mstrSallername & " " & mstrSallerPostcode & " " & mstrIntegratorID)

                Return True

            Else
                gbAbortPregressThread = True
                mstrErrMessage = FormatMsg(boolOutcome(1).ToString())
                MsgBox(mstrErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                WriteToLog("Create Sale Fails with retailer" & boolOutcome(1).ToString())


                Return False


            End If

        Catch ex As Exception
            gbAbortPregressThread = True
            WriteToLog("Create Sale Fails with retailer" & ex.Message.ToString())

            Return False


        End Try
    End Function

    ''' <summary>
    ''' Sends the customer, contact, bank and address history data for the sale created by
    ''' CreateSale. An empty string from the service means success; any other text is shown and
    ''' logged as the error.
    ''' </summary>
    Private Function CreateThreeCustomer(ByVal intNetworkID As Integer) As Boolean


        Dim dtAddtions As DataTable
        Dim mdsCPData As DataSet
        Dim dSet As DataSet
        Dim strResult As String
        Dim mstrErrMessage As String

        Try
            Dim swsIntegration As New wsi.wsIntegration
            Dim dsAll As New DataSet

            swsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            If mboolAddressHistorySucsessfullyCreated = False Then
                dtAddtions = CreateAddressHistory(intNetworkID)
            End If

            ' Without an address history table, the step aborts, resets the address flag and
            ' switches the wizard to the customer tab.
            If dtAddtions Is Nothing Then
                gbAbortPregressThread = True
                mboolAddressHistorySucsessfullyCreated = False
                tcConectionWizard.SelectedTab = tpgCustomer
                Return False

            End If

            'This IF put here due to Screen order change as customer screen shifted to pos 1 and Tariff search screen to pos 2
            'As Results will take long time to insert progress bar here rather than during credit check
            If gbAbortPregressThread = True Then
                gbAbortPregressThread = False
                gsProgressMessage = "Performing credit check and registering with the netwok..."
                gbShowTPointLog = True
                ' ShowProgressWindow runs on its own thread with the message and log flag set just
                ' before the call, and this method does not wait for it.
                Dim tDisComm As New Thread(AddressOf ShowProgressWindow)
                tDisComm.Start()
            End If

            mdsCPData = New DataSet
            mdsCPData = UcCustomerPanel2.SaveCustomerData(dSet, True)

            ' All the tables are merged into one DataSet so they travel in a single
            ' CreateThreeCustomer call with the sale ID and credentials.
            dsAll.Merge(mdsCustomer.Tables("tblCustomer"))
            dsAll.Merge(mdsCustomer.Tables("tblContactCommunication"))
            dsAll.Merge(mdsContact)
            dsAll.Merge(mdsBank)
            dsAll.Merge(dtAddtions)
            strResult = swsIntegration.CreateThreeCustomer(intNetworkID, mstrNetworkSaleID, dsAll, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            If strResult = "" Then
                WriteToLog("Create Customer Sucsess,SaleID :" & mstrNetworkSaleID)
                Return True

            Else
                gbAbortPregressThread = True
                mstrErrMessage = FormatMsg(strResult)

                MsgBox(mstrErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                WriteToLog("Create Customer Fails,SaleID :" & mstrNetworkSaleID & " " & strResult)
                ' On every failure path in this method and in NetworkRegistration the sale ID is
                ' cleared, so it holds no value from a failed chain.
                mstrNetworkSaleID = ""
                Return False


            End If
        Catch ex As Exception
            gbAbortPregressThread = True
            mstrNetworkSaleID = ""
            WriteToLog("Create Customer Fails" & ex.Message.ToString())
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Resolves the network IDs of the proposition, tariff and handset again through Get3IDs and
    ''' records the registered handset, tariff and customer. It then sends one RegisterWithNetwork
    ''' request and branches on the response. tblPropositionID, tbltarifID and tblHandsetID each
    ''' need at least one row, or the Catch returns False.
    ''' </summary>
    Private Function NetworkRegistration(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean


        Dim boolRegisterwithNetwork As Boolean
        Dim dsAddtionIDs As DataSet
        Dim strResult() As String
        Dim mstrErrMessage As String
        Dim boolOutcome As Boolean
        Dim strAgreementReferenceNo As String


        Dim swsIntegration As New wsi.wsIntegration
        Try

            swsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim Addtions() As String = Alladdtions()
            dsAddtionIDs = oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(txtSelectedDevice.Tag, Product).pProductID, Addtions, cSession.DealerCode)
            mintRegisterdHandsetID = CType(txtSelectedDevice.Tag, Product).pProductID
            mintRegisterdTariffID = CType(cmbTariffSearch.Tag, Product).pProductID
            mintRegisteredCustomerID = iCustomerID
            Dim dtProposition = dsAddtionIDs.Tables("tblPropositionID")
            Dim dtTeriff = dsAddtionIDs.Tables("tbltarifID")
            Dim dtHandset = dsAddtionIDs.Tables("tblHandsetID")
            Dim dtAddtions = dsAddtionIDs.Tables("tbladdtions")
            Dim drProposition As DataRow = dtProposition.Rows(0)
            Dim dtTariff As DataRow = dtTeriff.Rows(0)
            Dim drHandset As DataRow = dtHandset.Rows(0)

            Dim strPropositionID As String = drProposition.Item("PropositionID")
            Dim strTariffID As String = dtTariff.Item("threeId")
            Dim strHandsetID As String = drHandset.Item("threeId")
            Dim dt As String()
            dt = ThreeAddtions(dtAddtions)
            Dim strOldNumber As String = txtExistingPortPhoneNo.Text.ToString.Trim
            Dim strNeworkOld As String = cmdOtherNetworks.Text
            Dim strTariffType As String = MapTarrifType(cmbTariffType.Text)
            Dim strBankSortCode As String = UcCustomerPanel2.BankSortCode
            Dim strBankAccountNOnO As String = UcCustomerPanel2.BankAccountNumber
            Dim strAccounthodlerName As String = UcCustomerPanel2.AccountHolderName

            ' The flag sent with the bank details is False when direct debit is chosen and True
            ' for any other payment option.
            If optDirectDebit.Checked = True Then
                boolOutcome = False
            Else
                boolOutcome = True
            End If

            strResult = swsIntegration.RegisterWithNetwork(intNetworkID, iCustomerID, bprepay, mstrNetworkSaleID, boolOutcome, strBankSortCode, strBankAccountNOnO, strAccounthodlerName, strOldNumber, strNeworkOld, strTariffType, strPropositionID, strAgreementReferenceNo, strHandsetID, strTariffID, dt, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            ' Each of these five credit-check responses counts as a completed call, including
            ' Decline and Error. The screen is updated from the results, and True is returned.
            If strResult(0) = "AcceptResponse" Or strResult(0) = "DepositResponse" Or strResult(0) = "ReferResponse" Or strResult(0) = "DeclineResponse" Or strResult(0) = "ErrorResponse" Then

                SetCreditCheckScreenArcodingtoresults(strResult)
                WriteToLog("Credit check sucsess" & mstrNetworkSaleID & strResult(0).ToString())


                Return True

            ElseIf strResult(0) = "Sucsess" And strResult(1) = "Register" Then
                mboolPrePayRegisterSucess = True
                txtAgreementReferenceNo.Text = mstrNetworkSaleID
                txtAgreementReferenceNo.ReadOnly = True

                WriteToLog("Prepay register sucsess" & mstrNetworkSaleID)

                Return True

            ElseIf strResult(0) = "err" And strResult(1) = "Register" Then
                gbAbortPregressThread = True
                mstrErrMessage = FormatMsg(strResult(2).ToString())
                MsgBox(mstrErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")

                WriteToLog("Network registration fails" & mstrNetworkSaleID & strResult(2).ToString())

                mstrNetworkSaleID = ""
                Return False

            ElseIf strResult(0) = "err" And strResult(1) = "AddIntentionToPort" Then
                gbAbortPregressThread = True
                MsgBox(strResult(2).ToString() & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                WriteToLog("AddIntentionToPort fails" & mstrNetworkSaleID & strResult(2).ToString())

                mstrNetworkSaleID = ""
                Return False

            ElseIf strResult(0) = "err" And strResult(1) = "CreditCheck" Then
                gbAbortPregressThread = True
                MsgBox(strResult(2).ToString() & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                WriteToLog("CreditCheck fails" & mstrNetworkSaleID & strResult(2).ToString())

                mstrNetworkSaleID = ""
                Return False

            ElseIf strResult(0) = "err" And strResult(1) = "CreatePaymentDetails" Then
                gbAbortPregressThread = True
                mstrErrMessage = FormatMsg(strResult(2).ToString())
                MsgBox(mstrErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                WriteToLog("CreatePaymentDetails fails" & mstrNetworkSaleID & strResult(2).ToString())

                mstrNetworkSaleID = ""
                Return False

            Else
                gbAbortPregressThread = True
                MsgBox(strResult(2).ToString() & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")

                WriteToLog("Network registration fails" & mstrNetworkSaleID & strResult(2).ToString())

                mstrNetworkSaleID = ""
                Return False
            End If

        Catch ex As Exception
            ' No message is shown on an exception. The log line carries only the sale ID, which is
            ' cleared right after.
            gbAbortPregressThread = True

            WriteToLog("Network registration fails" & mstrNetworkSaleID)
            mstrNetworkSaleID = ""
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Turns service error text into messages for the user. The exact text "Unable to connect to
    ''' the remote server." is returned at once, and a package-association error returns early.
    ''' After that the first matching Contains test wins; these tests are ordinal and
    ''' case-sensitive.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String) As String


        If msg = "Unable to connect to the remote server." Then Return msg
        If msg.Contains("not associated with this package") Then
            msg = "Handset, Tariff combination is invalid for network registration." & vbCrLf & "Please select a valid combination."

            Return msg
        End If

        If msg.Contains("The underlying connection was closed:") Then
            msg = "Unable to connect to the network."
        ElseIf msg.Contains("Unable to connect to the remote server") Then
            msg = "Unable to connect to the remote server."
        ElseIf msg.Contains("Home Landline Telephone") Then
            msg = "Please enter a valid phone number."
        ElseIf msg.Contains("Direct debit verification failure error") Then
            ' This branch keeps the service's own text, trimmed, and adds the bank-details advice
            ' below it.
            msg = msg.Trim & vbCrLf & "The entered bank details are invalid." & vbCrLf & "Please re-check the details."
        ElseIf msg.Contains("Sort Code can not be greater") Then
            msg = "Bank sort code cannot be greater than 6 characters." & vbCrLf & "Please re-check the details."
        Else
            ' The fallback strips the imei and msisdn tags and the wsdl phrase. Trim runs before
            ' the phrase is removed, so "Invalid payload - please consult wsdl <imei>123</imei>"
            ' ends as " 123".
            msg = msg.Replace("<imei>", "")
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")
            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")
        End If


        Return msg
    End Function

End Class
