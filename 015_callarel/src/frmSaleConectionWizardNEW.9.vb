' Registers a sale with a network integration web service from this connection wizard.
' RegisterWith3 runs the steps in order. CreateSale stores the e-business credentials in form
' fields and gets a network sale ID. CreateThreeCustomer sends the merged customer, contact, bank
' and address data under that ID. NetworkRegistration sends product IDs and payment details, then
' routes the reply to the credit-check screen or the prepay result. Failures set
' gbAbortPregressThread, clear the sale ID and show text passed through FormatMsg; under Option
' Compare Text the = tests on reply strings ignore case.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports AxWMPLib
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Threading
Imports callarel.mCommon
Imports callarel.frmAgreement
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports callarel.wsi
Imports Calritro.View.Common.ws
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports Calritro.View.UserControls
Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Filled by CreateSale from the first e-business process row and reused by CreateThreeCustomer
    ''' and NetworkRegistration; mstrNetworkSaleID is emptied after a failed customer or
    ''' registration step, so the next attempt needs a new sale.
    ''' </summary>
    Dim mstrNetworkSaleID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl As String
    Dim mintEbuisnessProcessID As Integer
    Dim mstrIntegratorID, mstrSallerID, mstrSallerPostcode, mstrSallername As String
    ''' <summary>
    ''' While False, CreateThreeCustomer builds the address history through CreateAddressHistory; it
    ''' is set back to False whenever no address table is at hand.
    ''' </summary>
    Dim mboolAddressHistorySucsessfullyCreated As Boolean

    ''' <summary>
    ''' Read as they stand when CreateThreeCustomer merges its payload; only the tblCustomer and
    ''' tblContactCommunication tables of mdsCustomer are taken.
    ''' </summary>
    Dim mdsCustomer, mdsContact, mdsBank As DataSet
    ''' <summary>
    ''' Hold the handset, tariff and customer IDs sent by the most recent NetworkRegistration call.
    ''' </summary>
    Dim mintRegisterdHandsetID, mintRegisterdTariffID As Integer
    ''' <summary>
    ''' Set True only when the service answers a prepay registration with Sucsess and Register.
    ''' </summary>
    Dim mboolPrePayRegisterSucess As Boolean
    Dim mintRegisteredCustomerID As Integer

    Friend WithEvents txtExistingPortPhoneNo As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Asks the service for network codes of the selected tariff, handset and ticked additions, and
    ''' returns False with a message naming every addition that has no code; any exception is shown
    ''' and also gives False.
    ''' </summary>
    Private Function ValidateAddtionsBeforeCreditChecks() As Boolean
        Dim objProduct As New wsi.wsIntegration
        Dim strProductCode As String
        Dim strParams() As String
        Dim dst3IDs As DataSet
        Dim dtrProduct As DataRow
        Dim intProductID As Integer
        Try
            objProduct.Url = ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            strParams = Alladdtions()
            dst3IDs = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, strParams, DealerCode)
            With dst3IDs.Tables("tbladdtions")
                ' The service marks each product without a network code with Addtions = 0.
                ' strProductCode starts as Nothing, so two missing products named A and B give a
                ' newline, A, a newline, then B.
                For Each drr As DataRow In .Select("Addtions=" & 0)
                    intProductID = drr("ProductID")
                    ' The name comes from the first dtProduct row with the same ProductID. If
                    ' there is none, this throws and the function shows the error and returns False.
                    dtrProduct = dtProduct.Select("ProductID=" & intProductID)(0)
                    strProductCode = strProductCode + vbNewLine + dtrProduct("name")
                    ' Any missing code also unticks automatic registration, even though the
                    ' function then returns False.
                    chkRegisterConAuto.Checked = False
                Next
                If .Select("Addtions=" & 0).Length > 0 Then
                    mCommon.MsgBox("OPC Product Code(s) cannot be found for: " & strProductCode & vbNewLine & "Online registration process cannot continue. Please perform manual credit check.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End With
            Return True
        Catch ex As Exception
            mCommon.MsgBox(FormatMsg(ex.Message), MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Joins tariff-option IDs first, then service IDs, with j and k walking each source on its
    ''' own. Example: 2 options and 3 services fill indices 0–1 from options and 2–4 from services.
    ''' With nothing ticked the result has length 0. If either helper returned Nothing, reading
    ''' Length throws and the exception goes to the caller.
    ''' </summary>
    Private Function Alladdtions() As String()
        Dim strParams() As String
        Dim intLenght, intLenght1, intTotalLenght As Integer
        Dim i, j, k As Integer
        Dim strTariffOptions As String()
        Dim strServices As String()
        Try
            strTariffOptions = AddtionsTariffOptions()
            strServices = AddtionsServices()
            intLenght = (strTariffOptions.Length)
            intLenght1 = (strServices.Length)
            intTotalLenght = intLenght + intLenght1
            ReDim Preserve strParams(intTotalLenght - 1)
            For i = 0 To (intTotalLenght - 1)
                If i < intLenght Then
                    strParams(i) = strTariffOptions(j)
                    j = j + 1
                Else
                    strParams(i) = strServices(k)
                    k = k + 1
                End If
            Next
            Return strParams
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function AddtionsTariffOptions() As String()
        Dim objProduct As Product
        Dim strParams() As String
        Dim intIndex As Integer
        Dim strTariff As String
        Try
            intIndex = 0
            ' Count - 1 is -1 when nothing is ticked, which gives an empty array rather than
            ' Nothing.
            ReDim Preserve strParams(chkTariffOptions.CheckedIndices.Count - 1)
            For Each Number As Integer In chkTariffOptions.CheckedIndices
                objProduct = CType(chkTariffOptions.Items(Number), cListItems).ItemData
                strTariff = objProduct.pProductID
                strParams(intIndex) = strTariff
                intIndex = intIndex + 1
            Next
            Return strParams
        Catch ex As Exception
            ' Returning Nothing here makes Alladdtions throw when it reads Length.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs CreateSale, CreateThreeCustomer and NetworkRegistration, stopping at the first failure.
    ''' A contract sale needs a selected customer. A prepay sale runs all three steps if a customer
    ''' is selected, and skips customer creation otherwise.
    ''' </summary>
    Private Function RegisterWith3(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        If bprepay = False Then
            If iCustomerID = 0 Then
                mCommon.MsgBox("Please select customer.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            Me.UcCustomerPanel2.GetCustomerdetails()
            If CreateSale(intNetworkID, bprepay) = True Then

                If CreateThreeCustomer(intNetworkID) = True Then

                    If NetworkRegistration(intNetworkID, bprepay) = True Then

                        Return True
                    End If
                    ' If CreateSale or CreateThreeCustomer fails, control reaches End Function
                    ' without a Return, which yields False, the Boolean default.
                    Return False
                End If
            End If
        ElseIf iCustomerID <> 0 Then

            Me.UcCustomerPanel2.GetCustomerdetails()
            If CreateSale(intNetworkID, bprepay) = True Then

                If CreateThreeCustomer(intNetworkID) = True Then

                    If NetworkRegistration(intNetworkID, bprepay) = True Then

                        Return True
                    End If
                    Return False
                End If
            End If
        Else
            ' Prepay with no customer selected goes straight from the sale to network
            ' registration.
            If CreateSale(intNetworkID, bprepay) = True Then
                If NetworkRegistration(intNetworkID, bprepay) = True Then
                    Return True
                End If
                Return False
            End If

        End If
    End Function

    Private Function AddtionsServices() As String()
        Dim objProduct As Product
        Dim strParams() As String
        Dim intIndex As Integer
        Dim strTariff As String
        Try
            intIndex = 0
            ReDim Preserve strParams(chkServices.CheckedIndices.Count - 1)
            For Each Number As Integer In chkServices.CheckedIndices
                objProduct = CType(chkServices.Items(Number), cListItems).ItemData
                strTariff = objProduct.pProductID
                strParams(intIndex) = strTariff
                intIndex = intIndex + 1
            Next
            Return strParams
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Loads the e-business login, password, process ID, address, system and dealer identifiers
    ''' into form fields, then asks the service to create a sale. On success it keeps the returned
    ''' sale ID in mstrNetworkSaleID for the later steps.
    ''' </summary>
    Private Function CreateSale(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        Dim strParams() As String
        Dim strValue As String
        Try
            Dim objCreateCustmer As New wsi.wsIntegration
            ReDim Preserve strParams(2)
            ' Only the first row is used; an empty table throws and ends in the Catch, which logs
            ' the error and returns False without a message.
            Dim dsEbuisnessProcessDetails As DataSet = Common.oWS.EBusinessProcessList(2, DealerCode)
            mstrEbuisnessUID = dsEbuisnessProcessDetails.Tables(0).Rows(0)("LoginID")
            mstrEbuisnessPass = dsEbuisnessProcessDetails.Tables(0).Rows(0)("Password")
            mintEbuisnessProcessID = dsEbuisnessProcessDetails.Tables(0).Rows(0)("EBusinessProcessID")
            mstrEBuisnessUrl = dsEbuisnessProcessDetails.Tables(0).Rows(0)("AddressToSend")

            mstrIntegratorID = dsEbuisnessProcessDetails.Tables(0).Rows(0)("SystemIdentifier")
            mstrSallerID = dsEbuisnessProcessDetails.Tables(0).Rows(0)("DealerIdentifier")

            Dim strPostcode As String = CompanyData.Tables(0).Rows(0)("postcode")
            Dim strSitepostCode As String = SitePostCode
            ' The site postcode wins; the company postcode is used only when the site one is
            ' empty.
            If strSitepostCode = "" Then
                mstrSallerPostcode = strPostcode
            Else
                mstrSallerPostcode = strSitepostCode
            End If
            mstrSallername = SalesPerson
            ' Any blank login, password or system identifier stops before the web call.
            If mstrEbuisnessUID = "" Or mstrEbuisnessPass = "" Or mstrIntegratorID = "" Then
                gbAbortPregressThread = True
                MessageBox.Show("e-Business Process data invalid.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            objCreateCustmer.Url = ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")

            strParams = objCreateCustmer.CreateSalewithRetailer(intNetworkID, bprepay, mstrIntegratorID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl, mstrSallername, mstrSallerID, mstrSallerPostcode)
            ' The reply array holds "Sucsess" and the sale ID on success; otherwise element 1
            ' carries the error text.
            If strParams(0) = "Sucsess" Then
                mstrNetworkSaleID = strParams(1)
                WriteToLog("Create Sale Sucsess with retailer" & mstrNetworkSaleID & " " & mstrSallername & " " & mstrSallerPostcode & " " & mstrIntegratorID)
                Return True
            Else
                gbAbortPregressThread = True
                strValue = FormatMsg(strParams(1).ToString)
                mCommon.MsgBox(strValue, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Create Sale Fails with retailer" & strParams(1).ToString)
                Return False
            End If

        Catch ex As Exception
            ' Exceptions are only logged here, with no message box, unlike a failed reply.
            gbAbortPregressThread = True
            WriteToLog("Create Sale Fails with retailer" & ex.Message.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends customer, contact, bank and address history data to the service under the sale ID from
    ''' CreateSale. An empty reply string means success; any other reply is the error text, which is
    ''' shown and logged, and the sale ID is cleared.
    ''' </summary>
    Private Function CreateThreeCustomer(ByVal intNetworkID As Integer) As Boolean
        Dim strParams As String
        Dim dsCustomer, dsAllCustomerDetails, dsCustomerData As DataSet
        Dim dtAddress As DataTable
        Try
            Dim objCreateCustmer As New wsi.wsIntegration
            dsAllCustomerDetails = New DataSet
            objCreateCustmer.Url = ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            If mboolAddressHistorySucsessfullyCreated = False Then
                dtAddress = CreateAddressHistory(intNetworkID)
            End If
            ' With no address table, the user is sent to the customer tab with focus on the
            ' postcode so the address can be corrected.
            If dtAddress Is Nothing Then
                gbAbortPregressThread = True
                mboolAddressHistorySucsessfullyCreated = False
                tcConectionWizard.SelectedTab = tpgCustomer
                Me.UcCustomerPanel2.FocusPostCode()
                Return False
            End If
            ' A raised abort flag is reset, and a new progress window is started on its own thread
            ' before the remaining service calls.
            If gbAbortPregressThread = True Then
                gbAbortPregressThread = False
                gsProgressMessage = "Performing credit check and registering with the netwok..."
                gbShowTPointLog = True
                Dim ProgessThread As New Thread(AddressOf mCommon.ShowProgressWindow)
                ProgessThread.Start()
            End If
            dsCustomer = New DataSet

            dsCustomer = Me.UcCustomerPanel2.SaveCustomerData(dsCustomerData, True)
            ' Merges whole tables into one DataSet so the service receives customer,
            ' communication, contact, bank and address data in a single call.
            dsAllCustomerDetails.Merge(mdsCustomer.Tables("tblCustomer"))
            dsAllCustomerDetails.Merge(mdsCustomer.Tables("tblContactCommunication"))
            dsAllCustomerDetails.Merge(mdsContact)
            dsAllCustomerDetails.Merge(mdsBank)
            dsAllCustomerDetails.Merge(dtAddress)
            strParams = objCreateCustmer.CreateThreeCustomer(intNetworkID, mstrNetworkSaleID, dsAllCustomerDetails, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            If strParams = "" Then
                WriteToLog("Create Customer Sucsess,SaleID :" & mstrNetworkSaleID)
                Return True
            Else
                gbAbortPregressThread = True
                Dim strValue As String
                strValue = FormatMsg(strParams)
                mCommon.MsgBox(strValue, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Create Customer Fails,SaleID :" & mstrNetworkSaleID & " " & strParams)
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
    ''' Sends the handset, tariff, proposition and addition codes, payment choice, bank details and
    ''' port-in number to the service. The reply's first elements pick the outcome: a credit-check
    ''' result, a prepay registration, or an error tagged with the failing step.
    ''' </summary>
    Private Function NetworkRegistration(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        Dim dtrPropositionID, dtrTariffID, dtrHandsetID As DataRow
        Dim dstParams As DataSet
        Dim dtaddtions As DataTable
        Dim str3IDs() As String
        Dim sHomephonenumber, sOtherNetwork, sTariffType, sBankAccountHolder, sBankAccount, sBankSortCode, str3SaleID, str3(), str() As String
        Dim boolCCheckPrepay As Boolean
        Dim objProduct As New wsi.wsIntegration
        Try
            objProduct.Url = ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            str3IDs = Alladdtions()
            ' The tariff product ID is passed in both of the first two argument positions,
            ' followed by the handset product ID.
            dstParams = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, str3IDs, DealerCode)
            mintRegisterdHandsetID = CType(cmbPhoneSearch.Tag, Product).pProductID
            mintRegisterdTariffID = CType(cmbTariffSearch.Tag, Product).pProductID
            mintRegisteredCustomerID = iCustomerID
            ' Only the first row of each ID table is used; a missing table or row throws and ends
            ' in the Catch.
            dtrPropositionID = dstParams.Tables("tblPropositionID").Rows(0)
            dtrTariffID = dstParams.Tables("tbltarifID").Rows(0)
            dtrHandsetID = dstParams.Tables("tblHandsetID").Rows(0)
            dtaddtions = dstParams.Tables("tbladdtions")
            Dim str3PropositionIDValue As String = dtrPropositionID("PropositionID")
            Dim str3TariffID As String = dtrTariffID("threeId")
            Dim str3HandsetID As String = dtrHandsetID("threeId")
            str3 = ThreeAddtions(dtaddtions)
            sHomephonenumber = txtExistingPortPhoneNo.Text.ToString.Trim()
            sOtherNetwork = cmdOtherNetworks.Text
            sTariffType = MapTarrifType(cmbTariffType.Text)
            sBankSortCode = UcCustomerPanel2.BankSortCode
            sBankAccount = UcCustomerPanel2.BankAccountNumber
            sBankAccountHolder = UcCustomerPanel2.AccountHolderName
            ' Direct debit sends False for boolCCheckPrepay; any other payment option sends True.
            If optDirectDebit.Checked Then
                boolCCheckPrepay = False
            Else
                boolCCheckPrepay = True
            End If
            str = objProduct.RegisterWithNetwork(intNetworkID, iCustomerID, bprepay, mstrNetworkSaleID, boolCCheckPrepay, sBankSortCode, sBankAccount, sBankAccountHolder, sHomephonenumber, sOtherNetwork, sTariffType, str3PropositionIDValue, str3SaleID, str3HandsetID, str3TariffID, str3, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            ' All five credit-check replies, including Decline and Error, count as a completed
            ' call; the whole array goes to the credit-check screen to show the result.
            If str(0) = "AcceptResponse" Or str(0) = "DepositResponse" Or str(0) = "ReferResponse" Or str(0) = "DeclineResponse" Or str(0) = "ErrorResponse" Then
                SetCreditCheckScreenArcodingtoresults(str)
                WriteToLog("Credit check sucsess" & mstrNetworkSaleID & str(0).ToString)
                Return True
            ElseIf str(0) = "Sucsess" And str(1) = "Register" Then
                mboolPrePayRegisterSucess = True
                ' On prepay success the sale ID becomes the agreement reference and is locked
                ' against editing.
                txtAgreementReferenceNo.Text = mstrNetworkSaleID
                txtAgreementReferenceNo.ReadOnly = True
                WriteToLog("Prepay register sucsess" & mstrNetworkSaleID)
                Return True
            ElseIf str(0) = "err" And str(1) = "Register" Then
                gbAbortPregressThread = True
                Dim strValue As String
                strValue = FormatMsg(str(2).ToString)
                mCommon.MsgBox(strValue, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("Network registration fails" & mstrNetworkSaleID & str(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf str(0) = "err" And str(1) = "AddIntentionToPort" Then
                gbAbortPregressThread = True
                mCommon.MsgBox(str(2).ToString & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
                WriteToLog("AddIntentionToPort fails" & mstrNetworkSaleID & str(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf str(0) = "err" And str(1) = "CreditCheck" Then
                gbAbortPregressThread = True
                mCommon.MsgBox(str(2).ToString & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
                WriteToLog("CreditCheck fails" & mstrNetworkSaleID & str(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf str(0) = "err" And str(1) = "CreatePaymentDetails" Then
                gbAbortPregressThread = True
                Dim strValue As String
                strValue = FormatMsg(str(2).ToString)
                mCommon.MsgBox(strValue, MsgBoxStyle.Information, "salestar connect")
                WriteToLog("CreatePaymentDetails fails" & mstrNetworkSaleID & str(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            End If

            ' Any reply not matched above is treated as a failed registration using str(2); a
            ' reply shorter than three elements throws here and goes to the Catch.
            gbAbortPregressThread = True
            mCommon.MsgBox(str(2).ToString & vbCrLf & "Please register with the network again.", MsgBoxStyle.Information, "salestar connect")
            WriteToLog("Network registration fails" & mstrNetworkSaleID & str(2).ToString)
            mstrNetworkSaleID = ""
            Return False


        Catch ex As Exception
            ' As in CreateSale, exceptions are only logged and the sale ID is cleared, with no
            ' message to the user.
            gbAbortPregressThread = True
            WriteToLog("Network registration fails" & mstrNetworkSaleID)
            mstrNetworkSaleID = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns service error text into user-facing messages. The checks run in order and the first
    ''' match wins. String.Contains and Replace are case-sensitive, while the first = test follows
    ''' Option Compare Text.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String) As String

        ' The already-friendly remote-server text is returned unchanged, so passing it through
        ' twice gives the same result.
        If msg = "Unable to connect to the remote server." Then
            Return msg
        End If

        ' A package mismatch returns at once with fixed handset and tariff advice.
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
            ' Direct debit failures keep the service text and add advice about the bank details.
            msg = msg.Trim & vbCrLf & "The entered bank details are invalid." & vbCrLf & "Please re-check the details."
        ElseIf msg.Contains("Sort Code can not be greater") Then
            msg = "Bank sort code cannot be greater than 6 characters." & vbCrLf & "Please re-check the details."
        Else
            ' Unmatched text has the imei and msisdn tags and the payload phrase removed. Trim
            ' runs only after the </imei> removal, so the later removals can leave surrounding
            ' spaces; "<imei>123</imei>" becomes "123".
            msg = msg.Replace("<imei>", "")
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")
            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")
        End If
        Return msg
    End Function

End Class
