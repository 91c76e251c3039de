' Drives the online network registration of a sale through the integration web service. It first
' checks that the selected add-ons have network product codes, then creates a retailer sale,
' creates the network customer and finally registers or credit-checks. RegisterWith3 chains
' CreateSale, CreateThreeCustomer and NetworkRegistration, and the chain stops at the first one
' that returns False. The sale ID and e-business credentials that CreateSale stores in form fields
' are reused by the later calls, and the sale ID is cleared when a later step fails. Failures set
' gbAbortPregressThread and show a message, often after passing it through FormatMsg. Option
' Compare Text makes the = string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports Calritro.View.Presenter.SalesMappers
Imports Calritro.View.Presenter
Imports callarel.wsi
Imports callarel.ws

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase


    ''' <summary>
    ''' Asks the service for network IDs of the tariff, phone and every checked add-on; rows in
    ''' tbladdtions whose Addtions value is 0 are add-ons with no code. Returns False with a message
    ''' listing their names, and also returns False without a message on any exception, e.g. when a
    ''' combo Tag does not hold a Product.
    ''' </summary>
    Private Function ValidateAddtionsBeforeCreditChecks() As Boolean
        Dim wsi As New wsIntegration
        Try
            ' The server path is upper-cased first, so the case-sensitive Replace finds "WSMAIN"
            ' however it was written; e.g. ".../wsMain.asmx" becomes ".../wsIntegration.ASMX".
            wsi.Url = Calritro.View.Common.cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim ds As DataSet
            Dim saddtion As String
            Dim alladdtionsIDs() As String
            Dim dr As DataRow
            Dim iAddtionid As Integer
            alladdtionsIDs = Alladdtions()
            ds = Calritro.View.Common.Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, alladdtionsIDs, cSession.DealerCode)

            With ds.Tables("tbladdtions")
                ' Each code-less add-on is looked up in dtProduct by ProductID; Select(...)(0)
                ' throws if the product is absent, which the Catch turns into False. Automatic
                ' registration is also unticked for each such row.
                For Each dr In .Select("Addtions=" & 0)
                    iAddtionid = CType(dr("ProductID"), Integer)
                    Dim drProduct As DataRow = dtProduct.Select("ProductID=" & iAddtionid)(0)
                    ' saddtion starts as Nothing and each name is prefixed with a new line, so two
                    ' missing add-ons A and B give vbNewLine & "A" & vbNewLine & "B".
                    saddtion = saddtion + vbNewLine + drProduct("name")
                    chkRegisterConAuto.Checked = False
                Next

                ' The same filter is run again to decide whether to stop; no matching rows means
                ' every add-on has a code.
                If .Select("Addtions=" & 0).Length > 0 Then
                    mCommon.MsgBox("OPC Product Code(s) cannot be found for: " & saddtion & vbNewLine & _
                    "Online registration process cannot continue. Please perform manual credit check.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If

            End With


            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Merges the checked tariff option IDs and checked service IDs into one array. If either
    ''' helper returned Nothing after its own exception, reading .Length throws here and the
    ''' exception is passed on to the caller.
    ''' </summary>
    Private Function Alladdtions() As String()
        'public addtion Ids 

        Try
            Dim ioi, tops, asAll As Integer
            Dim astService() As String
            Dim asTariffOptions() As String
            Dim asaddtion() As String
            Dim iTariffOptionCount As Integer
            Dim iServiceCount As Integer
            Dim ialllcn As Integer
            asTariffOptions = AddtionsTariffOptions()
            astService = AddtionsServices()
            ' The combined array puts tariff options first, then services. For example, 2 options and
            ' 1 service give indices 0-1 for the options and 2 for the service.
            iTariffOptionCount = asTariffOptions.Length
            iServiceCount = astService.Length

            ialllcn = iTariffOptionCount + iServiceCount
            ' Sizing to ialllcn - 1 gives exactly ialllcn elements; with nothing checked this is
            ' ReDim (-1), an empty array.
            ReDim Preserve asaddtion(ialllcn - 1)
            ' ioi and tops are separate read positions in the two source arrays, both starting at
            ' their default of 0.
            For asAll = 0 To ialllcn - 1
                If asAll < iTariffOptionCount Then
                    asaddtion(asAll) = asTariffOptions(ioi)
                    ioi = ioi + 1
                Else
                    asaddtion(asAll) = astService(tops)
                    tops = tops + 1
                End If
            Next


            Return asaddtion
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Returns the product IDs of the checked tariff options, in the order of CheckedIndices, as
    ''' strings. The array is sized from the checked count, so no checks give an empty array. Any
    ''' exception, such as an item whose ItemData is not a Product, gives Nothing.
    ''' </summary>
    Private Function AddtionsTariffOptions() As String()
        'public addtion Ids 

        Dim ioi As Integer
        Dim iCh As String
        Dim Product As Product
        Dim asOptions() As String
        Try
            ioi = 0
            ReDim Preserve asOptions(chkTariffOptions.CheckedIndices.Count - 1)
            For Each intIndex As Integer In chkTariffOptions.CheckedIndices
                Product = CType(CType(chkTariffOptions.Items(intIndex), cListItems).ItemData, Product)
                iCh = Product.pProductID
                asOptions(ioi) = iCh
                ioi = ioi + 1
            Next
            Return asOptions
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Contract sales need a selected customer and run all three steps. Prepay sales run all three
    ''' when a customer is selected, and otherwise skip customer creation. When CreateSale or
    ''' CreateThreeCustomer fails, no Return is reached and the function's default value False is
    ''' returned.
    ''' </summary>
    Private Function RegisterWith3(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean

        If bprepay = False Then
            ' Only the non-prepay path rejects a missing customer; prepay without a customer goes
            ' to the shorter chain below.
            If Me.iCustomerID = 0 Then
                mCommon.MsgBox("Please select customer.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            Call UcCustomerPanel2.GetCustomerdetails()


            If CreateSale(intNetworkID, bprepay) Then


                If CreateThreeCustomer(intNetworkID) Then

                    If NetworkRegistration(intNetworkID, bprepay) Then
                        Return True
                    Else
                        Return False


                    End If
                End If
            End If

        Else
            If Me.iCustomerID <> 0 Then

                Call UcCustomerPanel2.GetCustomerdetails()


                If CreateSale(intNetworkID, bprepay) Then


                    If CreateThreeCustomer(intNetworkID) Then
                        If NetworkRegistration(intNetworkID, bprepay) Then
                            Return True
                        Else
                            Return False


                        End If
                    End If
                End If

            Else
                If CreateSale(intNetworkID, bprepay) Then
                    If NetworkRegistration(intNetworkID, bprepay) Then
                        Return True
                    Else
                        Return False


                    End If
                End If

            End If


        End If

    End Function
    ''' <summary>
    ''' Same as AddtionsTariffOptions but reads chkServices; returns an empty array when nothing is
    ''' checked and Nothing on any exception.
    ''' </summary>
    Private Function AddtionsServices() As String()
        'public addtion Ids 

        Dim ioi As Integer
        Dim iCh As String
        Dim Product As Product
        Dim asServices() As String
        Try
            ioi = 0
            ReDim Preserve asServices(chkServices.CheckedIndices.Count - 1)
            For Each intIndex As Integer In chkServices.CheckedIndices
                Product = CType(CType(chkServices.Items(intIndex), cListItems).ItemData, Product)
                iCh = Product.pProductID
                asServices(ioi) = iCh
                ioi = ioi + 1
            Next
            Return asServices
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Loads the dealer's e-business settings for process list 2 from the first row into form
    ''' fields that CreateThreeCustomer and NetworkRegistration also use. It then calls
    ''' CreateSalewithRetailer, whose result holds a status at index 0 and either the network sale
    ''' ID or error text at index 1.
    ''' </summary>
    Private Function CreateSale(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean


        Dim sResult() As String
        Try
            Dim wsi As New wsIntegration
            ReDim Preserve sResult(2)
            Dim dsProcessList As DataSet
            Dim strPostCode As String
            Dim strSalesPostCode As String


            dsProcessList = Calritro.View.Common.Common.oWS.EBusinessProcessList(2, cSession.DealerCode)
            ' Only the first row is read; if the dealer has no row, the IndexOutOfRange exception
            ' lands in the Catch and returns False with only a log entry.
            mstrEbuisnessUID = dsProcessList.Tables(0).Rows(0).Item("LoginID")
            mstrEbuisnessPass = dsProcessList.Tables(0).Rows(0).Item("Password")
            mintEbuisnessProcessID = dsProcessList.Tables(0).Rows(0).Item("EBusinessProcessID")
            mstrEBuisnessUrl = dsProcessList.Tables(0).Rows(0).Item("AddressToSend")



            mstrIntegratorID = dsProcessList.Tables(0).Rows(0).Item("SystemIdentifier")
            mstrSallerID = dsProcessList.Tables(0).Rows(0).Item("DealerIdentifier")
            strPostCode = cSession.CompanyData.Tables(0).Rows(0).Item("postcode")
            strSalesPostCode = cSession.SitePostCode
            ' The site postcode takes priority; the company postcode is used only when the site
            ' postcode is empty.
            If strSalesPostCode = "" Then
                mstrSallerPostcode = strPostCode
            Else
                mstrSallerPostcode = strSalesPostCode
            End If


            mstrSallername = cSession.SalesPerson
            ' Or is not short-circuit, so all three are tested; any blank login, password or
            ' integrator ID stops before the service is called.
            If (mstrEbuisnessUID = "" Or mstrEbuisnessPass = "" Or mstrIntegratorID = "") Then
                gbAbortPregressThread = True
                MessageBox.Show("e-Business Process data invalid.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            wsi.Url = Calritro.View.Common.cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            sResult = wsi.CreateSalewithRetailer(intNetworkID, bprepay, mstrIntegratorID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl, mstrSallername, mstrSallerID, mstrSallerPostcode)
            ' Under Option Compare Text this status match ignores case; any other status is
            ' treated as failure and index 1 is shown as the reason.
            If sResult(0) = "Sucsess" Then
                mstrNetworkSaleID = sResult(1)
                WriteToLog("Create Sale Sucsess with retailer" & mstrNetworkSaleID & " " & mstrSallername & " " & mstrSallerPostcode & " " & mstrIntegratorID)
                Return True
            Else
                gbAbortPregressThread = True
                Dim sMsg As String
                sMsg = FormatMsg(sResult(1).ToString)
                mCommon.MsgBox(sMsg, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Create Sale Fails with retailer" & sResult(1).ToString)
                Return False

            End If
        Catch ex As Exception
            gbAbortPregressThread = True
            WriteToLog("Create Sale Fails with retailer" & ex.Message.ToString)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Saves the customer through the panel and sends the customer, contact communication, contact,
    ''' bank and address history tables as one DataSet, together with the sale ID from CreateSale.
    ''' An empty result string means success; any other text is an error message.
    ''' </summary>
    Private Function CreateThreeCustomer(ByVal intNetworkID As Integer) As Boolean

        Dim ldsCustomerdetails As DataSet
        Dim dsSellerdetails As DataSet


        Try
            Dim wsi As New wsIntegration
            Dim sResult As String

            dsSellerdetails = New DataSet

            wsi.Url = Calritro.View.Common.cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim dtAddressHistory As DataTable
            If mboolAddressHistorySucsessfullyCreated = False Then
                dtAddressHistory = CreateAddressHistory(intNetworkID)
            End If
            ' Without address history the user is sent to the customer tab with the postcode field
            ' focused so the address can be corrected.
            If dtAddressHistory Is Nothing Then
                gbAbortPregressThread = True
                mboolAddressHistorySucsessfullyCreated = False
                tcConectionWizard.SelectedTab = tpgCustomer
                UcCustomerPanel2.FocusPostCode()


                Return False

            End If

            ' When an earlier step has set the abort flag, it is cleared, the progress message and
            ' log flag are set, and mCommon.ShowProgressWindow is started again on a new thread.
            If gbAbortPregressThread = True Then
                gbAbortPregressThread = False
                gsProgressMessage = "Performing credit check and registering with the netwok..."
                gbShowTPointLog = True
                Dim thrShowProgressWindow As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                thrShowProgressWindow.Start()
            End If

            Dim dsSaveReturn As DataSet
            dsSaveReturn = New DataSet
            dsSaveReturn = UcCustomerPanel2.SaveCustomerData(ldsCustomerdetails, True)


            ' Merge copies the tables into dsSellerdetails by name, so mdsCustomer must contain
            ' tables named tblCustomer and tblContactCommunication.
            dsSellerdetails.Merge(mdsCustomer.Tables("tblCustomer"))
            dsSellerdetails.Merge(mdsCustomer.Tables("tblContactCommunication"))
            dsSellerdetails.Merge(mdsContact)
            dsSellerdetails.Merge(mdsBank)
            dsSellerdetails.Merge(dtAddressHistory)
            Dim smsg As String


            sResult = wsi.CreateThreeCustomer(intNetworkID, mstrNetworkSaleID, dsSellerdetails, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            If sResult = "" Then
                WriteToLog("Create Customer Sucsess,SaleID :" & mstrNetworkSaleID)
                Return True
            Else
                gbAbortPregressThread = True
                smsg = FormatMsg(sResult)
                mCommon.MsgBox(smsg, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Create Customer Fails,SaleID :" & mstrNetworkSaleID & " " & sResult)
                ' Clearing the sale ID means a retry has to go back through CreateSale.
                mstrNetworkSaleID = ""
                Return False
            End If


        Catch ex As Exception
            gbAbortPregressThread = True
            mstrNetworkSaleID = ""
            WriteToLog("Create Customer Fails" & ex.Message.ToString)
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Resolves network proposition, tariff, handset and add-on IDs with Get3IDs, records which
    ''' handset, tariff and customer were registered, gathers porting, bank and charge-type inputs
    ''' and calls RegisterWithNetwork. A credit-check response name at index 0 updates the credit
    ''' check screen; "Sucsess" plus "Register" marks a prepay registration. "err" plus a step name,
    ''' or any other result, shows index 2, clears the sale ID and returns False.
    ''' </summary>
    Private Function NetworkRegistration(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        Dim strResult() As String
        Dim wsi As New wsIntegration
        Dim iintendedstartdate As String
        Dim iserviceId As String
        Dim itariffid As String
        Dim iothernw As String
        Dim ibanksortcode As String
        Dim iaccountno As String
        Dim iaccounthodler As String
        Dim iphonnumbertoport As String
        Dim ichargetype As String
        Dim ihandset As String
        Dim iRmarks As String()
        Dim bPaymentType As Boolean

        Try

            wsi.Url = Calritro.View.Common.cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim dsGet3Ids As DataSet
            Dim drpropID As DataRow
            Dim drtariff As DataRow
            Dim drHandset As DataRow
            Dim dtAddtions As DataTable

            Dim dynamicIds() As String
            dynamicIds = Alladdtions()


            dsGet3Ids = Calritro.View.Common.Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, dynamicIds, cSession.DealerCode)
            mintRegisterdHandsetID = CType(cmbPhoneSearch.Tag, Product).pProductID
            mintRegisterdTariffID = CType(cmbTariffSearch.Tag, Product).pProductID
            mintRegisteredCustomerID = Me.iCustomerID



            ' Each lookup table must have at least one row; a missing table or row throws and is
            ' handled by the Catch.
            drpropID = dsGet3Ids.Tables("tblPropositionID").Rows(0)
            drtariff = dsGet3Ids.Tables("tbltarifID").Rows(0)
            drHandset = dsGet3Ids.Tables("tblHandsetID").Rows(0)
            dtAddtions = dsGet3Ids.Tables("tbladdtions")


            iserviceId = CStr(drpropID("PropositionID"))
            itariffid = CStr(drtariff("threeId"))
            ihandset = CStr(drHandset("threeId"))
            iRmarks = ThreeAddtions(dtAddtions)
            iphonnumbertoport = txtExistingPortPhoneNo.Text.ToString.Trim
            iothernw = cmdOtherNetworks.Text
            ichargetype = MapTarrifType(cmbTariffType.Text)

            ibanksortcode = UcCustomerPanel2.BankSortCode()
            iaccountno = UcCustomerPanel2.BankAccountNumber()
            iaccounthodler = UcCustomerPanel2.AccountHolderName()
            ' The first payment option maps to False and any other selected index maps to True.
            If cmbPaymentBy.SelectedIndex = 0 Then
                bPaymentType = False
            Else
                bPaymentType = True
            End If
            strResult = wsi.RegisterWithNetwork(intNetworkID, Me.iCustomerID, bprepay, mstrNetworkSaleID, bPaymentType, ibanksortcode, iaccountno, iaccounthodler, iphonnumbertoport, iothernw, ichargetype, iserviceId, iintendedstartdate, ihandset, itariffid, iRmarks, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)


            ' All five credit-check outcomes, Decline and Error included, return True because a
            ' response was received; the outcome is passed to
            ' SetCreditCheckScreenArcodingtoresults.
            If strResult(0) = "AcceptResponse" Or strResult(0) = "DepositResponse" Or strResult(0) = "ReferResponse" Or strResult(0) = "DeclineResponse" Or strResult(0) = "ErrorResponse" Then

                SetCreditCheckScreenArcodingtoresults(strResult)
                WriteToLog("Credit check sucsess" & mstrNetworkSaleID & strResult(0).ToString)
                Return True

            ElseIf strResult(0) = "Sucsess" And strResult(1) = "Register" Then
                mboolPrePayRegisterSucess = True
                ' The network sale ID becomes the agreement reference and is locked against
                ' editing.
                txtAgreementReferenceNo.Text = mstrNetworkSaleID
                txtAgreementReferenceNo.ReadOnly = True
                WriteToLog("Prepay register sucsess" & mstrNetworkSaleID)

                Return True

            ElseIf strResult(0) = "err" And strResult(1) = "Register" Then
                ' Registration and payment-detail errors go through FormatMsg, while
                ' AddIntentionToPort and CreditCheck errors show the raw text with a prompt to
                ' register again.
                gbAbortPregressThread = True
                Dim smsg As String
                smsg = FormatMsg(strResult(2).ToString)
                mCommon.MsgBox(smsg, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Network registration fails" & mstrNetworkSaleID & strResult(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf strResult(0) = "err" And strResult(1) = "AddIntentionToPort" Then

                gbAbortPregressThread = True
                mCommon.MsgBox(strResult(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
                WriteToLog("AddIntentionToPort fails" & mstrNetworkSaleID & strResult(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf strResult(0) = "err" And strResult(1) = "CreditCheck" Then
                gbAbortPregressThread = True
                mCommon.MsgBox(strResult(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
                WriteToLog("CreditCheck fails" & mstrNetworkSaleID & strResult(2).ToString)
                mstrNetworkSaleID = ""
                Return False

            ElseIf strResult(0) = "err" And strResult(1) = "CreatePaymentDetails" Then
                gbAbortPregressThread = True

                Dim smdg As String
                smdg = FormatMsg(strResult(2).ToString)
                mCommon.MsgBox(smdg, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("CreatePaymentDetails fails" & mstrNetworkSaleID & strResult(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            Else

                ' Any unrecognised result also reads index 2; a shorter array throws and reaches
                ' the Catch instead.
                gbAbortPregressThread = True
                mCommon.MsgBox(strResult(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Network registration fails" & mstrNetworkSaleID & strResult(2).ToString)
                mstrNetworkSaleID = ""
                Return False

            End If

        Catch ex As Exception
            ' The exception path only logs and shows no message, but still clears the sale ID like
            ' the other failures.
            gbAbortPregressThread = True
            WriteToLog("Network registration fails" & mstrNetworkSaleID)
            mstrNetworkSaleID = ""
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Turns web-service error text into user messages. The exact connection text and the
    ''' package-mismatch text return at once. Otherwise the first matching substring wins, and an
    ''' unmatched message loses its imei and msisdn tags and the payload phrase. Contains is
    ''' case-sensitive, unlike the = test.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String) As String

        If msg = "Unable to connect to the remote server." Then
            Return msg
        ElseIf msg.Contains("not associated with this package") Then
            msg = "Handset, Tariff combination is invalid for network registration." + vbNewLine + "Please select a valid combination."
            Return msg
        End If


        If msg.Contains("The underlying connection was closed:") Then
            msg = "Unable to connect to the network."
        ElseIf msg.Contains("Unable to connect to the remote server") Then
            msg = "Unable to connect to the remote server."
        ElseIf msg.Contains("Home Landline Telephone") Then
            msg = "Please enter a valid phone number."
        ElseIf msg.Contains("Direct debit verification failure error") Then
            ' Bank verification failures keep the service's own text, trimmed, and add guidance
            ' after it.
            msg = msg.Trim + vbNewLine + "The entered bank details are invalid." + vbNewLine + "Please re-check the details."
        ElseIf msg.Contains("Sort Code can not be greater") Then
            msg = "Bank sort code cannot be greater than 6 characters." + vbNewLine + "Please re-check the details."
        Else

            ' Trim runs before the payload phrase is removed, so "<imei>123</imei> Invalid payload
            ' - please consult wsdl" becomes "123 " with a trailing space.
            msg = msg.Replace("<imei>", "")
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")
            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")
        End If
        Return msg
    End Function

End Class
