' Validates the wizard's porting and add-on input, then registers a sale with a network through
' the wsIntegration web service. RegisterWith3 calls the steps in order and only continues after
' each succeeds: CreateSale, then CreateThreeCustomer, then NetworkRegistration. CreateSale loads
' the e-business credentials and seller details into form-level members and stores the network
' sale ID that the later steps send. Alladdtions joins the product IDs of the checked tariff
' options and services, so ValidateAddtionsBeforeCreditChecks can check that each one has a
' product code. Failure paths set mCommon.gbAbortPregressThread. Option Compare Text makes every
' string = and <> here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region " Class level variables "

    'Three related screen variables
#End Region

#Region "CreateSale"
    ''' <summary>
    ''' Returns True unless required porting input is missing or the estimated activation date is
    ''' not in the future. On failure it shows one message, switches to the product tab and focuses
    ''' a control, so callers just stop on False.
    ''' </summary>
    Private Function ValidateAddintentionToPort() As Boolean
        Dim strErrorMessage As String
        Dim strNetwork As String
        Dim strTariff As String
        Dim bFlag As Boolean
        Dim dtPortdate As Date
        Dim dtPort As Date
        Dim dtCurrentDate As Date
        Dim dtpstatus As TabPages = GetSelectedTab(TabPages.tpProduct)

        ' When the customer tab is selected the method returns True at once, so port details are
        ' only checked from other tabs.
        If dtpstatus = TabPages.tpCustomer Then
            Return True
        End If

        ' Network 3 only checks that an existing network and tariff type were chosen; every other
        ' network checks the activation date instead.
        If iNetworkID = 3 Then
            ' The checks run only when automatic registration is enabled, a number to port was
            ' entered and no manual credit check is flagged; otherwise the result is True.
            If iNetworkID = 3 And chkRegisterConAuto.Enabled = True And txtExistingPortPhoneNo.Text <> "" And mbooIsManualCreditCheck = False Then
                ' A network value of 0, or a tariff equal to the translated "<<Not Set>>", means
                ' nothing was chosen. If both are missing one combined message is built; otherwise
                ' only the missing item's message is built.
                If cmdOtherNetworks.SelectedValue = 0 Or cmbTariffType.SelectedValue = TranslateText("<<Not Set>>", "") Then
                    If cmdOtherNetworks.SelectedValue = 0 And cmbTariffType.SelectedValue = TranslateText("<<Not Set>>", "") Then
                        strErrorMessage = "Please enter following details: " & vbNewLine & vbNewLine & "Existing network" & vbNewLine & "Existing tariff type"
                    ElseIf cmbTariffType.SelectedValue = TranslateText("<<Not Set>>", "") Then
                        strTariff = "Please select existing tariff type."
                    ElseIf cmdOtherNetworks.SelectedValue = 0 Then
                        strNetwork = "Please select existing network."
                    End If
                    ' Unassigned strings are Nothing, which VB compares as equal to "", so only
                    ' the one string that was built shows a message box. False is returned
                    ' whichever of the three messages appears.
                    If strErrorMessage <> "" Then

                        MessageBox.Show(strErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmdOtherNetworks.Focus()
                    ElseIf strNetwork <> "" Then

                        MessageBox.Show(strNetwork, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmdOtherNetworks.Focus()
                    ElseIf strTariff <> "" Then
                        MessageBox.Show(strTariff, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcConectionWizard.SelectedTab = tpgProduct
                        cmbTariffType.Focus()
                    End If

                    Return False
                Else
                    Return True

                End If
            Else
                Return True
            End If
        Else
            ' The date check applies only to move or port processes, when manual check without
            ' connect is unticked and both the port number and the PAC are filled in.
            If ((intTariffEbusinessProcessID = enumEbs.MovefromCreditCheckID) Or (intTariffEbusinessProcessID = enumEbs.PortfromCreditCheckID)) And chkManualCreditCheckWithoutConnect.Checked = False And txtExistingPortPhoneNo.Text.Trim <> "" And txtPACNumber.Text.Trim <> "" Then
                bFlag = False
                ' For a port the date is checked only when the picker's check box is ticked; for a
                ' move it is always checked.
                If intTariffEbusinessProcessID = enumEbs.PortfromCreditCheckID Then
                    If dtpEstimatedActivationDate.Checked Then
                        dtPort = dtpEstimatedActivationDate.Value
                        ' Comparing only .Date ignores the time of day. An activation date of
                        ' today or earlier fails, while tomorrow passes.
                        dtPortdate = Date.Parse(dtPort.ToString)
                        dtCurrentDate = Date.Now
                        If dtPortdate.Date <= dtCurrentDate.Date Then
                            bFlag = True
                            strErrorMessage = strErrorMessage & "Invalid port estimated activation date" & vbNewLine
                        End If
                    End If
                Else
                    dtPort = dtpEstimatedActivationDate.Value
                    dtPortdate = Date.Parse(dtPort.ToString)
                    dtCurrentDate = Date.Now

                    If dtPortdate.Date <= dtCurrentDate.Date Then
                        bFlag = True
                        strErrorMessage = strErrorMessage & "Invalid port estimated activation date" & vbNewLine
                    End If
                End If
                ' bFlag is set whenever a message is appended, so clearing the message when it is
                ' False leaves it empty exactly when no date failed.
                If bFlag = False Then
                    strErrorMessage = ""
                End If


                If strErrorMessage <> "" Then

                    MessageBox.Show(strErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tcConectionWizard.SelectedTab = tpgProduct
                    ' Focus goes to the port number box, even though the date caused the error.
                    txtExistingPortPhoneNo.Focus()

                    Return False
                End If
                Return True
            Else

                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False when any selected add-on has no product code in the Get3IDs result. It also
    ''' returns False, after logging and showing the error, on any exception, including a product ID absent from
    ''' dtProduct.
    ''' </summary>
    Private Function ValidateAddtionsBeforeCreditChecks() As Boolean
        Dim sAddtions() As String
        Dim Addtions As String
        Dim oProduct As Product
        Dim drProduct As DataRow
        Dim dsAddtions As DataSet
        Dim dtAddtions As DataTable
        Dim iProductID As Integer
        Dim owsIntegration As New wsi.wsIntegration
        Dim drAddtions As DataRow
        Try
            owsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            sAddtions = Alladdtions()
            ' The tariff product ID is passed as both of the first two arguments. The code then
            ' reads a tbladdtions table whose rows carry ProductID and Addtions columns.
            dsAddtions = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, sAddtions, cSession.DealerCode)
            dtAddtions = dsAddtions.Tables("tbladdtions")

            ' Rows with Addtions = 0 are add-ons without a product code. Each one's name is looked
            ' up in dtProduct and appended on its own line, and automatic registration is
            ' unticked. If a ProductID has no dtProduct row, the (0) index throws and the Catch
            ' returns False.
            For Each drAddtions In dtAddtions.Select("Addtions=" & 0)
                iProductID = CInt(drAddtions("ProductID"))
                drProduct = dtProduct.Select("ProductID=" & iProductID)(0)
                Addtions = Addtions + vbNewLine + drProduct("name")
                chkRegisterConAuto.Checked = False
            Next

            ' The same filter is run again to decide failure, so the message lists every unmatched
            ' add-on collected above.
            If dtAddtions.Select("Addtions=" & 0).Length > 0 Then
                mCommon.MsgBox("OPC Product Code(s) cannot be found for: " & Addtions & vbNewLine & _
                         "Online registration process cannot continue. Please perform manual credit check.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            Return True
        Catch ex As Exception
            WriteToLog("Validate additions fails " & ex.Message.ToString)
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the tariff option IDs first and then the service IDs in one array. For example, two
    ''' checked tariff options and one service give a 3-element array: indices 0 and 1 come from
    ''' sTariffOptions via iCounter, and index 2 from sServices via iCounter1. With nothing checked,
    ''' ReDim to -1 gives an empty array and the loop is skipped.
    ''' </summary>
    Private Function Alladdtions() As String()
        Dim sTariffOptions() As String
        Dim sServices() As String
        Dim iTariffOptionsLength As Integer
        Dim iSerivicesLength As Integer
        Dim iTotalAddtionsLength As Integer
        Dim sAddtions() As String
        Dim iCounter As Integer
        Dim iCounter1 As Integer
        Dim iCounter2 As Integer
        Dim ex As Exception
        Try
            sTariffOptions = AddtionsTariffOptions()
            sServices = AddtionsServices()
            ' If either helper returned Nothing after its own exception, .Length throws here and
            ' the Catch passes the exception on to the caller.
            iTariffOptionsLength = sTariffOptions.Length
            iSerivicesLength = sServices.Length
            iTotalAddtionsLength = iTariffOptionsLength + iSerivicesLength
            ReDim Preserve sAddtions(iTotalAddtionsLength - 1)
            For iCounter2 = 0 To iTotalAddtionsLength - 1
                If iCounter2 < iTariffOptionsLength Then
                    sAddtions(iCounter2) = sTariffOptions(iCounter)
                    iCounter += 1
                Else
                    sAddtions(iCounter2) = sServices(iCounter1)
                    iCounter1 += 1
                End If
            Next
            Return sAddtions
        Catch ex
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Collects the pProductID of each checked tariff option as strings, in checked order. The
    ''' array is sized to the checked count first, so zero checked gives an empty array. Any
    ''' exception returns Nothing instead.
    ''' </summary>
    Private Function AddtionsTariffOptions() As String()
        Dim iCounter As Integer
        Dim ex As Exception
        Dim sAddtions() As String
        Dim sAddtion As String
        Dim iIndex As Integer
        Dim oProduct As Product
        Try
            iCounter = 0
            ReDim Preserve sAddtions(Me.chkTariffOptions.CheckedIndices.Count - 1)
            For Each iIndex In chkTariffOptions.CheckedIndices
                ' Each item must be a cListItems whose ItemData is a Product; otherwise the cast
                ' throws and the method returns Nothing.
                oProduct = CType(CType(chkTariffOptions.Items(iIndex), cListItems).ItemData, Product)
                sAddtion = oProduct.pProductID
                sAddtions(iCounter) = sAddtion
                iCounter = iCounter + 1
            Next
            Return sAddtions
        Catch ex
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' CreateSale must run first because it sets the credentials and mstrNetworkSaleID that
    ''' CreateThreeCustomer and NetworkRegistration use.
    ''' </summary>
    Private Function RegisterWith3(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        Dim ex As Exception
        Dim intResult As Integer
        ' Postpay requires a selected customer. Prepay with a customer takes the same three steps,
        ' and prepay without one skips CreateThreeCustomer.
        If bprepay = False Then
            If iCustomerID = 0 Then
                mCommon.MsgBox("Please select customer.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            UcCustomerPanel2.GetCustomerdetails()
            If CreateSale(intNetworkID, bprepay) Then
                If CreateThreeCustomer(intNetworkID) Then
                    If NetworkRegistration(intNetworkID, bprepay) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        Else
            If iCustomerID <> 0 Then
                UcCustomerPanel2.GetCustomerdetails()
                If CreateSale(intNetworkID, bprepay) Then
                    If CreateThreeCustomer(intNetworkID) Then
                        If NetworkRegistration(intNetworkID, bprepay) = True Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            Else
                If CreateSale(intNetworkID, bprepay) Then
                    If NetworkRegistration(intNetworkID, bprepay) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        End If
        ' When CreateSale or CreateThreeCustomer returns False, control falls past the branches to
        ' here, and the function ends with Boolean's default value, False.
        Try

        Catch ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like AddtionsTariffOptions but reads the checked entries of chkServices: an empty
    ''' array when none are checked, Nothing on any exception.
    ''' </summary>
    Private Function AddtionsServices() As String()
        Dim iCounter As Integer
        Dim ex As Exception
        Dim sAddtions() As String
        Dim sAddtion As String
        Dim iIndex As Integer
        Dim oProduct As Product
        Try
            iCounter = 0
            ReDim Preserve sAddtions(Me.chkServices.CheckedIndices.Count - 1)
            For Each iIndex In chkServices.CheckedIndices
                oProduct = CType(CType(chkServices.Items(iIndex), cListItems).ItemData, Product)
                sAddtion = oProduct.pProductID
                sAddtions(iCounter) = sAddtion
                iCounter = iCounter + 1
            Next
            Return sAddtions
        Catch ex
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the e-business process settings for AddtcID, then asks wsIntegration to create the
    ''' sale with the retailer. On success mstrNetworkSaleID holds the ID that later steps send, and
    ''' every failure path sets mCommon.gbAbortPregressThread.
    ''' </summary>
    Private Function CreateSale(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean
        Dim wsIntegration As wsi.wsIntegration
        Dim sAddionalProduct() As String
        Dim dsCheckcredit As DataSet
        Dim strErrString As String
        Dim strPostCode As String
        Dim strSitPostCode As String

        Try
            wsIntegration = New wsi.wsIntegration
            ReDim Preserve sAddionalProduct(2)
            ' Only the first row is read. An empty table makes Rows(0) throw, and the Catch logs
            ' and returns False without showing a message.
            dsCheckcredit = Common.oWS.EBusinessProcessList(enumEbs.AddtcID, cSession.DealerCode)
            mstrEbuisnessUID = dsCheckcredit.Tables(0).Rows(0).Item("LoginID")
            mstrEbuisnessPass = dsCheckcredit.Tables(0).Rows(0).Item("Password")
            mintEbuisnessProcessID = dsCheckcredit.Tables(0).Rows(0).Item("EBusinessProcessID")
            mstrEBuisnessUrl = dsCheckcredit.Tables(0).Rows(0).Item("AddressToSend")
            mstrIntegratorID = dsCheckcredit.Tables(0).Rows(0).Item("SystemIdentifier")
            mstrSallerID = dsCheckcredit.Tables(0).Rows(0).Item("DealerIdentifier")
            strPostCode = cSession.CompanyData.Tables(0).Rows(0).Item("postcode")
            strSitPostCode = cSession.SitePostCode

            ' The site postcode is used when it is set; otherwise the postcode from the first
            ' CompanyData row is used.
            If strSitPostCode = "" Then
                mstrSallerPostcode = strPostCode
            Else
                mstrSallerPostcode = strSitPostCode
            End If
            mstrSallername = cSession.SalesPerson
            ' Only the login, password and system identifier are checked here; the address to send
            ' to is not.
            If mstrEbuisnessUID = "" Or mstrEbuisnessPass = "" Or mstrIntegratorID = "" Then
                mCommon.gbAbortPregressThread = True
                MessageBox.Show("e-Business Process data invalid.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                ' ServerPath is upper-cased before Replace, so wsMain written in any case still
                ' matches WSMAIN; the rest of the path stays upper-case.
                wsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
                ' The reply is a string array whose element 0 is the status. Element 1 is the sale
                ' ID on success or the error text otherwise, and this array replaces the one sized
                ' by ReDim above.
                sAddionalProduct = wsIntegration.CreateSalewithRetailer(intNetworkID, bprepay, mstrIntegratorID, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl, mstrSallername, mstrSallerID, mstrSallerPostcode)
                ' Under Option Compare Text this match ignores case.
                If sAddionalProduct(0) = "Sucsess" Then
                    mstrNetworkSaleID = sAddionalProduct(1)
                    WriteToLog("Create Sale Sucsess with retailer" & mstrNetworkSaleID & " " & mstrSallername & " " & mstrSallerPostcode & " " & mstrIntegratorID)
                    Return True
                Else
                    mCommon.gbAbortPregressThread = True
                    strErrString = FormatMsg(sAddionalProduct(1).ToString)
                    mCommon.MsgBox(strErrString, MsgBoxStyle.Information, "calritro connect")
                    WriteToLog("Create Sale Fails with retailer" & sAddionalProduct(1).ToString)
                    Return False
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            WriteToLog("Create Sale Fails with retailer" & ex.Message.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends customer data for the sale made by CreateSale, so mstrNetworkSaleID and the e-business
    ''' credentials must already be set. An empty reply string means success. On any failure
    ''' mstrNetworkSaleID is cleared.
    ''' </summary>
    Private Function CreateThreeCustomer(ByVal intNetworkID As Integer) As Boolean
        Dim dsCustomer As DataSet
        Dim dtAddressHistory As DataTable
        Dim dsNetworkCustomer As DataSet
        Dim dsTpointCustomer As DataSet
        Dim wsIntegration As wsi.wsIntegration
        Dim strErrString As String
        Dim Result As Integer
        Dim ThreadClass As System.Threading.Thread
        Try
            wsIntegration = New wsi.wsIntegration
            dsNetworkCustomer = New DataSet
            wsIntegration.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' The address history is built only while the success flag is False. If the flag is
            ' already True, dtAddressHistory stays Nothing and the next test takes the failure
            ' branch, which also resets the flag to False.
            If mboolAddressHistorySucsessfullyCreated = False Then
                dtAddressHistory = CreateAddressHistory(intNetworkID)
            End If
            If dtAddressHistory Is Nothing Then
                mCommon.gbAbortPregressThread = True
                mboolAddressHistorySucsessfullyCreated = False
                tcConectionWizard.SelectedTab = tpgCustomer
                UcCustomerPanel2.FocusPostCode()
                Return False
            Else
                ' If the abort flag is set, it is cleared and ShowProgressWindow is started on a
                ' new thread with the credit-check message before the network call.
                If mCommon.gbAbortPregressThread = True Then
                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Performing credit check and registering with the netwok..."
                    mCommon.gbShowTPointLog = True
                    ThreadClass = New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    ThreadClass.Start()
                End If
                dsTpointCustomer = New DataSet
                dsTpointCustomer = UcCustomerPanel2.SaveCustomerData(dsCustomer, True)
                ' The outgoing set merges the customer and contact communication tables from
                ' mdsCustomer, then mdsContact, mdsBank and the address history table, all sent
                ' under mstrNetworkSaleID.
                dsNetworkCustomer.Merge(mdsCustomer.Tables("tblCustomer"))
                dsNetworkCustomer.Merge(mdsCustomer.Tables("tblContactCommunication"))
                dsNetworkCustomer.Merge(mdsContact)
                dsNetworkCustomer.Merge(mdsBank)
                dsNetworkCustomer.Merge(dtAddressHistory)
                strErrString = wsIntegration.CreateThreeCustomer(intNetworkID, mstrNetworkSaleID, dsNetworkCustomer, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
                ' An empty string means success; any other text is treated as an error and shown
                ' after FormatMsg.
                If strErrString = "" Then
                    WriteToLog("Create Customer Sucsess,SaleID :" & mstrNetworkSaleID)
                    Return True
                Else
                    mCommon.gbAbortPregressThread = True
                    Dim strMessage As String
                    strMessage = FormatMsg(strErrString)
                    mCommon.MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                    WriteToLog("Create Customer Fails,SaleID :" & mstrNetworkSaleID & " " & strErrString)
                    mstrNetworkSaleID = ""
                    Return False
                End If
            End If
        Catch ex As Exception
            ' An exception also clears the sale ID but is only logged, with no message shown.
            mCommon.gbAbortPregressThread = True
            mstrNetworkSaleID = ""
            WriteToLog("Create Customer Fails" & ex.Message.ToString)
            Return False
        End Try
    End Function
#End Region

End Class
