' Part of the sale connection wizard form. It asks a network integration web service whether a
' phone number's account allows a sharer connection, and it validates port-in details. It also
' works out the monthly recurring charge, the VAT-exclusive price and business-day dates, and
' keeps related controls in step. The sharer lookup and the port-in validation share the service,
' netAuth and serAuth fields. Both first read the eBusiness process row for
' EE_EBUSINESS_PROCESS_ID, which gives the service URL and the login values. serAuth is built from
' those values only once, on first use, so that row must be read before serAuth is created. The
' progress window thread keeps running until mCommon.gbAbortPregressThread is set to True, so
' every exit path of the port-in validation sets it.
Option Compare Text
Imports Calritro.View
Imports Calritro.View.Common
Imports wsCalritrotPoint = callarel.wsCalritroPoint
Imports System.IO
Imports System.Text
Imports callarel.cardSmartCard
Imports callarel.Common
Imports callarel.frmMDIMain
Imports callarel.wsCalritroPoint
Imports BarTender
Imports System.Threading
Imports System.Net.Mail
Imports Spire.Pdf
Imports Spire.Pdf.Annotations
Imports Spire.Pdf.General
Imports Word = Microsoft.Office.Interop.Word
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Picks the customer's phone number for the connection type, then, only when Sharer is ticked,
    ''' calls FetchSharerInfo and writes the account's contact type into txtAccountInfo.
    ''' </summary>
    Private Sub LoadAccountInformation()
        Dim EBPDetail() As DataRow
        Dim NumberOfReSendAttempts As Integer

        ' Can return an empty array; that case is reported further down, before any web call is
        ' made.
        EBPDetail = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)

        Dim oTelephoneNo As String
        Dim outSharerInfo As New wsNetworkIntegration.BusinessObjectOutOfSharerInfo
        Dim oSharerInfo As New wsNetworkIntegration.SharerInfo
        Dim dsEBCredentialsDetail As DataSet
        Dim MobileNumber As String
        Dim drRow As DataRow
        ' For connection types other than NEW_, MIGRATE and UPGRADE, oTelephoneNo stays Nothing;
        ' VB compares Nothing as equal to "", so the blank-number check below stops those cases.
        If tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE Then
            oTelephoneNo = txtExistingPhonef.Text
        End If
        If tConnectionType = ConnectionTypes.UPGRADE Then
            If rbtNewPhoneNo.Checked = True Then
                oTelephoneNo = txtNewPhoneNumber.Text
            End If
            If rbtExistingPhone.Checked = True Then
                If bIsEditConnection = True Then
                    oTelephoneNo = cmbCalritroExistingPhoneNo.Text
                Else
                    ' When not editing, the combo is bound to DataRowView items, so the number
                    ' comes from the PhoneNumber column; in edit mode the combo text is used as it
                    ' is.
                    drRow = (CType(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView)).Row
                    oTelephoneNo = drRow("PhoneNumber")
                End If
                ' This is set before the Sharer check below, so it is updated even when no sharer
                ' lookup is done.
                ExstCusPhoneNumber = oTelephoneNo
            End If
        End If
        If Not chkSharer.Checked Then Exit Sub

        If txtCreditReference.Text = "" Then
            MessageBox.Show("Please perform a credit check")
            Exit Sub
        End If

        If oTelephoneNo = "" Then
            MessageBox.Show("Existing phone number cannot be blank")
            Exit Sub
        End If
        ' The credit reference is the application number, which is why an empty credit reference
        ' ends the lookup above.
        oSharerInfo.ApplicationNumber = txtCreditReference.Text
        oSharerInfo.RequestContactType = wsNetworkIntegration.ContactType.None
        If EBPDetail.Length > 0 Then
            service = New wsNetworkIntegration.NetworkService
            ' 600000 milliseconds is a ten-minute call timeout.
            service.Timeout = 600000
            service.Url = IIf(IsDBNull(EBPDetail(0)("AddressToSend")), "", EBPDetail(0)("AddressToSend").ToString())
            NumberOfReSendAttempts = IIf(IsDBNull(EBPDetail(0)("ReSendAttempts")), 0, EBPDetail(0)("ReSendAttempts").ToString())

            'Broadsoft Integration
            strWsTPointNetwrokServiceURL = IIf(IsDBNull(EBPDetail(0)("AddressToSend")), "", EBPDetail(0)("AddressToSend").ToString())
            ' These login values are copied into serAuth only when serAuth is first created below,
            ' so they must be assigned before that point.
            strWsTPointNetwrokServiceUserName = IIf(IsDBNull(EBPDetail(0)("LoginID")), "", EBPDetail(0)("LoginID"))
            strWsTPointNetwrokServicePassword = IIf(IsDBNull(EBPDetail(0)("Password")), "", EBPDetail(0)("Password"))

        Else
            ' Clears the wait flag and tells the progress thread to close before showing the
            ' message.
            mboolWaitResponse = False
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If

        ' netAuth is kept between calls, so the dealer credentials are fetched only once; the
        ' first row of tblNetworkIntegDetail must exist.
        If netAuth Is Nothing Then
            dsEBCredentialsDetail = Calritro.View.Common.Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
            netAuth = New wsNetworkIntegration.Authentication
            netAuth.UserName = IIf(IsDBNull(dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
            netAuth.Password = IIf(IsDBNull(dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
            netAuth.DealerCode = IIf(IsDBNull(dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
        End If

        ' Dealer code, workstation ID and current ticks are joined, e.g. "AB" & "3" & "1234" gives
        ' "AB31234", so repeat requests get different IDs.
        oSharerInfo.TransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString
        oSharerInfo.ContactNumber = oTelephoneNo

        ' Lets the UI process pending messages before the blocking web call.
        Application.DoEvents()
        If serAuth Is Nothing Then
            serAuth = New wsNetworkIntegration.Authentication
            serAuth.DealerCode = cSession.DealerCode
            serAuth.UserName = strWsTPointNetwrokServiceUserName
            serAuth.Password = strWsTPointNetwrokServicePassword
        End If

        ' FetchSharerInfo receives the network ID, the request, and both the service and the
        ' dealer credentials.
        If tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.UPGRADE Or tConnectionType = ConnectionTypes.MIGRATE Then
            outSharerInfo = service.FetchSharerInfo(EE_NETWORK_ID, oSharerInfo, serAuth, netAuth)
        Else
            Exit Sub
        End If

        ' When the service reports an error, nothing is written to txtAccountInfo.
        If outSharerInfo.IsError = False Then

            'Calculating the existing mobile number of the customer and account information.
            If tConnectionType = ConnectionTypes.UPGRADE Then

                If rbtNewPhoneNo.Checked = True Then
                    MobileNumber = txtNewPhoneNumber.Text
                ElseIf rbtExistingPhone.Checked = True Then
                    If bIsEditConnection = True Then
                        MobileNumber = cmbCalritroExistingPhoneNo.Text
                    Else
                        drRow = (CType(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView)).Row
                        MobileNumber = drRow("PhoneNumber")
                    End If
                End If
            Else
                MobileNumber = txtExistingPhonef.Text
            End If

            ' Only the first returned business object is checked; a contact type other than the
            ' three cases leaves the text unchanged.
            Select Case outSharerInfo.BusinessObjectList(0).RequestContactType
                Case wsNetworkIntegration.ContactType.Lead
                    txtAccountInfo.Text = "CTN '" & MobileNumber & "' is 'Lead'" & ChrW(13) & ChrW(10) & "You can get a sharer connection."
                Case wsNetworkIntegration.ContactType.Sharer
                    txtAccountInfo.Text = "CTN '" & MobileNumber & "' is 'Sharer'" & ChrW(13) & ChrW(10) & "You can get a sharer connection."
                Case wsNetworkIntegration.ContactType.Standard
                    If (outSharerInfo.BusinessObjectList(0).IsLeadSharer = True) Then
                        txtAccountInfo.Text = "CTN '" & MobileNumber & "' is 'Standard'" & " and this account has a 'Lead'" & ChrW(13) & ChrW(10) & "You can get a sharer connection."
                    Else
                        ' PopulateShare is cleared only here, for a Standard contact whose account
                        ' has no lead.
                        PopulateShare = False
                        txtAccountInfo.Text = "CTN '" & MobileNumber & " Standard' and this account does not have a 'Lead'"
                    End If

            End Select

        End If
    End Sub


    ''' <summary>
    ''' Mirrors the wizard's own combo selection into the customer panel's matching combo by index.
    ''' </summary>
    Private Sub cmbOwnsCreditCard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOwnsCreditCardf.SelectedIndexChanged
        UcCustomerPanel2.cmbOwnsCreditCard.SelectedIndex = cmbOwnsCreditCardf.SelectedIndex
    End Sub

    Private Sub txtSelectedDevice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectedDevice.TextChanged
    End Sub

    Private Sub frmSaleConnectionWizardEE_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

    Private Sub txtExistingPhonef_VisibleChanged(sender As Object, e As EventArgs) Handles txtExistingPhonef.VisibleChanged
        ' The labels and panel for the existing mobile follow the text box's visibility.
        lblExistingMobile.Visible = txtExistingPhonef.Visible
        lblExMobilef.Visible = txtExistingPhonef.Visible
        pnlExistingMobile.Visible = txtExistingPhonef.Visible

    End Sub

    Private Sub chkExistingCustomerf_VisibleChanged(sender As Object, e As EventArgs) Handles chkExistingCustomerf.VisibleChanged
        pnlExistingCustomerToNetwork.Visible = chkExistingCustomerf.Visible

    End Sub

    Private Sub txtNotes_TextChanged(sender As Object, e As EventArgs) Handles txtNotes.TextChanged
        ' Static keeps one ToolTip for the life of the form, so each keystroke replaces its text
        ' instead of creating another tooltip.
        Static toolTip1 As New ToolTip()

        toolTip1.AutoPopDelay = 0
        toolTip1.InitialDelay = 0
        toolTip1.ReshowDelay = 0
        toolTip1.ShowAlways = True

        'wrapping text
        toolTip1.SetToolTip(txtNotes, WrapText(txtNotes.Text))
    End Sub


    ''' <summary>
    ''' Greedy word wrap on single spaces: a word goes to a new line when it would take the current
    ''' line, trailing space included, past 30 characters. Example: three 10-letter words give "10
    ''' letters + space" twice (22 characters), then 22 + 10 = 32 &gt; 30 starts a new line.
    ''' </summary>
    Private Function WrapText(inText As String)
        Dim intMax As Integer = 30

        Dim textArray() = inText.Split(" "c)
        Dim sb = New StringBuilder

        Dim line = ""
        For Each word As String In textArray
            ' If the first word alone is over 30 characters, line is still empty here, so an empty
            ' line is written before that word.
            If (line + word).Length > intMax Then
                sb.AppendLine(line)
                line = ""
            End If

            ' Each word keeps a trailing space, so every output line ends with a space.
            line &= String.Format("{0} ", word)
        Next

        ' Flushes the last partial line; an empty input still gives one line holding a single
        ' space.
        If line.Length > 0 Then
            sb.AppendLine(line)
        End If

        Return sb.ToString


    End Function

    ''' <summary>
    ''' Returns the price with VAT removed, rounded to two places with midpoints away from zero.
    ''' Example: 120 at 20 gives 120 × 100 / 120 = 100.00; 10 at 20 gives 8.3333, which becomes
    ''' 8.33.
    ''' </summary>
    Public Function GetUnitVAT(ByVal PriceIncludingVat As Decimal, ByVal pVATRate As Decimal) As Decimal

        Try
            Dim VATPrice As Decimal
            'Deduct the VAT from sell price
            VATPrice = Math.Round(PriceIncludingVat * (100 / (100 + pVATRate)), 2, MidpointRounding.AwayFromZero)
            Dim TenticketPrice As Decimal = PriceIncludingVat - VATPrice

            Return VATPrice
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Moves the start off a weekend before adding days, then pushes a weekend result to Monday.
    ''' Examples: Friday + 1 adds 3 and gives Monday; Wednesday + 3 lands on Saturday and becomes
    ''' Monday; zero days returns the date unchanged, even on a weekend.
    ''' </summary>
    Private Function AddBusinessDays(CurrentDate As Date, NumberOfDays As Integer) As Date

        If NumberOfDays = 0 Then Return CurrentDate
        If CurrentDate.DayOfWeek = DayOfWeek.Saturday Then
            CurrentDate = CurrentDate.AddDays(1 + NumberOfDays)
        ElseIf CurrentDate.DayOfWeek = DayOfWeek.Sunday Then
            CurrentDate = CurrentDate.AddDays(0 + NumberOfDays)
        ElseIf CurrentDate.DayOfWeek = DayOfWeek.Friday Then
            CurrentDate = CurrentDate.AddDays(2 + NumberOfDays)
        Else
            CurrentDate = CurrentDate.AddDays(NumberOfDays)
        End If

        If CurrentDate.DayOfWeek = DayOfWeek.Saturday Then
            CurrentDate = CurrentDate.AddDays(2)
        ElseIf CurrentDate.DayOfWeek = DayOfWeek.Sunday Then
            CurrentDate = CurrentDate.AddDays(1)
        End If

        Return CurrentDate


    End Function

    ''' <summary>
    ''' Adds the selected tariff's MonthlyCharge from the product cache to the rates of the selected
    ''' service rows, and shows the total in lblMRC.
    ''' </summary>
    Private Sub CalCulateMRC()
        Dim CalculateMRC As Decimal
        Dim MonthlyCharge As Decimal = 0
        CalculateMRC = 0

        Dim Account As Integer = 0
        If cmbTariffSearch.SelectedValue IsNot Nothing Then
            ' Only a bound Int32 value starts the product lookup; any other value type leaves the
            ' monthly charge at 0.
            If cmbTariffSearch.SelectedValue.GetType().ToString() = "System.Int32" Then
                Account = 1
            End If
        End If
        ' The Integer flag is used as a Boolean, so any value other than 0 counts as true.
        If Account Then
            ' ProductID is compared as a quoted string; when no row matches, the monthly charge
            ' stays 0.
            Dim drPricePlan() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID= '" & cmbTariffSearch.SelectedValue & "'")
            If drPricePlan.Length > 0 Then
                MonthlyCharge = IIf(IsDBNull(drPricePlan(0)("MonthlyCharge")), 0, drPricePlan(0)("MonthlyCharge"))
            End If
        End If

        ' Without a service table, only the tariff's monthly charge counts.
        If Not dtService Is Nothing Then
            ' Adds Rate across every selected service row. Example: a plan at 25.00 plus
            ' selected services at 3.50 and 2.00 gives "30.50".
            CalculateMRC = dtService.AsEnumerable().Where(Function(row)
                                                              Return CBool(row("Selected"))
                                                          End Function).Select(Function(row)
                                                                                    Return CDec(row("Rate"))
                                                                                End Function).Sum()
        End If

        Dim Total As Decimal = 0
        Total = MonthlyCharge + CalculateMRC
        ' "#0.00" always gives two decimals and a leading zero, e.g. 0 shows as "0.00".
        lblMRC.Text = Total.ToString("#0.00")
    End Sub

    Private Sub dgvProofField_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProofField.RowEnter
        If dgvProofField.Rows.Count > 1 Then
        End If
    End Sub
    Private Sub dgvProofField_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProofField.CellClick
        ' RowIndex is -1 for the header row, which is why it is excluded; the grid must have more
        ' than one row.
        If dgvProofField.Rows.Count > 1 AndAlso e.RowIndex >= 0 Then
            dgvProofField.ClearSelection()
            ' Selects only the cell in the second column of the clicked row and puts it into edit
            ' mode with its text selected.
            dgvProofField.Item(1, e.RowIndex).Selected = True
            dgvProofField.BeginEdit(True)
        End If
    End Sub

    Private Sub logMessage(Message As String)
        ' The relative file name is resolved against the current working directory; the file is
        ' created if it is missing and appended to if it exists.
        Dim sw As New StreamWriter("PerformanceLog.txt", True)
        sw.WriteLine(DateTime.Now.ToString() & " : " & Message)
        sw.Close()
    End Sub

    Private Sub tmrCreditCheck_Tick(sender As Object, e As EventArgs) Handles tmrCreditCheck.Tick
        ' Each tick lets the UI process pending messages.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebinds the product combo to a one-row table holding ID "0000" and the translated
    ''' "&lt;&lt;Select&gt;&gt;" text, so only the placeholder can be chosen.
    ''' </summary>
    Private Sub LoadBlankProductInfor()

        ' The old data source is cleared before DisplayMember and ValueMember are set again for
        ' the new table.
        If Not cboProductInformation.DataSource Is Nothing Then cboProductInformation.DataSource = Nothing

        Dim dtProduct = New DataTable
        dtProduct.Columns.Add("ProductID")
        dtProduct.Columns.Add("ProductDescription")
        Dim dr As DataRow

        dr = dtProduct.NewRow()

        dr("ProductID") = "0000"
        dr("ProductDescription") = Calritro.View.Common.mCommon.TranslateText("<<Select>>", "")
        dtProduct.Rows.Add(dr)

        dtProduct.AcceptChanges()

        cboProductInformation.DataSource = dtProduct
        cboProductInformation.DisplayMember = "ProductDescription"
        cboProductInformation.ValueMember = "ProductID"

    End Sub

    ''' <summary>
    ''' Gives the port-validation dialog the form's own controls rather than their text, shows it
    ''' modally, then disposes of it.
    ''' </summary>
    Private Sub btnValidatePortDetails_Click(sender As Object, e As EventArgs) Handles btnValidatePortDetails.Click

        Dim frmValidatePort As New frmValidatePortRequest
        frmValidatePort.ExistingPortPhoneNo = txtExistingPortPhoneNo
        frmValidatePort.PACNumber = txtPACNumber
        frmValidatePort.EstimatedActivationDate = dtpEstimatedActivationDate
        frmValidatePort.PACResponse = txtNumberPortingStatus

        frmValidatePort.ShowDialog()
        frmValidatePort.Dispose()

    End Sub
    ''' <summary>
    ''' Fetches the customer's credit-check records for this network and connection type and offers
    ''' to reuse an open decision. CustomersCreditCheckLoaded stops repeat runs, but it is set only
    ''' when that message is shown.
    ''' </summary>
    Private Sub LoadPriviousCreditCheckDetails()

        'Get latest customer credit classification
        Dim outContractInfo As New wsNetworkIntegration.BusinessObjectOutOfContractInfo
        Dim dsCreditCheck As DataSet
        Dim drRecord() As DataRow
        Dim boolHasLatestReferenceRespsoeData As Object = False
        If CustomersCreditCheckLoaded Then
            Exit Sub
        End If
        If iNetworkIntegCreditCheckID = 0 Then
            dsCreditCheck = Calritro.View.Common.Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode, tConnectionType)
        Else
            dsCreditCheck = dsNetworkIntegCreditClassByID
        End If

        dsCreditCheck = Calritro.View.Common.Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode, tConnectionType)

        ' A single record that matches strVendorTransactionID counts as the latest reference
        ' response; the ID is placed unquoted in the filter expression.
        If dsCreditCheck.Tables(0).Rows.Count = 1 AndAlso Not Trim(strVendorTransactionID) = "" Then
            drRecord = dsCreditCheck.Tables(0).Select("NetworkVendorTransactionID =" & strVendorTransactionID)
            If drRecord.Count > 0 Then
                boolHasLatestReferenceRespsoeData = True
            End If
        End If

        ' The message is shown only when records exist, none matches the latest reference, and no
        ' specific credit-check ID was given.
        If dsCreditCheck.Tables(0).Rows.Count > 0 And boolHasLatestReferenceRespsoeData = False And iNetworkIntegCreditCheckID = 0 Then
            mCommon.MsgBox("There is already an open credit decision for this customer. You can reuse this if needed.", MsgBoxStyle.Information, "calritro connect")
            CustomersCreditCheckLoaded = True
            Exit Sub

        End If
    End Sub
    Private Sub btnValidatePDetails_Click(sender As Object, e As EventArgs) Handles btnValidatePDetails.Click
        ValidatePortinDetails() 'Call ValidatePortinDetails inside a procedure so that the exit will not an jump to End Function Block
    End Sub

    ''' <summary>
    ''' Sends the port number, PAC and optional porting date to ValidatePortinDetails behind a
    ''' progress window. Returns True only when the service reports no error and ErrorCode 1. A
    ''' Nothing response or an exception returns the default False.
    ''' </summary>
    Private Function ValidatePortinDetails() As Boolean
        ' Records whether a branch has already stopped the progress window, so that the Finally
        ' block stops it in every other case.
        Dim isCancelClick As Boolean = False
        Dim EBPValidatePortinRequestList() As DataRow
        Dim portingInfoRequest As wsNetworkIntegration.PortingInfo
        Dim portingInfoRequestList() As wsNetworkIntegration.PortingInfo
        Dim oOutOfStatus As wsNetworkIntegration.BusinessObjectOutOfStatus
        Dim thrEEInternetExistingCustomerCreditCheck As Thread
        Dim dsEBCredentialsDetail As DataSet
        Try
            mCommon.gbAbortPregressThread = False
            mCommon.gsProgressMessage = "Validate port-in details..."
            'Load Progrss Bar of Screen
            thrEEInternetExistingCustomerCreditCheck = New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
            thrEEInternetExistingCustomerCreditCheck.Start()

            EBPValidatePortinRequestList = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)

            If EBPValidatePortinRequestList.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                service.Timeout = 600000
                ' Unlike the sharer lookup, no DBNull checks are made here; DBNull.ToString gives
                ' an empty string.
                service.Url = EBPValidatePortinRequestList(0)("AddressToSend").ToString()
                'Broadsoft Integration
                strWsTPointNetwrokServiceURL = EBPValidatePortinRequestList(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = EBPValidatePortinRequestList(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = EBPValidatePortinRequestList(0)("Password").ToString()

            Else
                mCommon.gbAbortPregressThread = True
                isCancelClick = True
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Exit Function
            End If

            ' Same one-time credential load as in LoadAccountInformation, shared through the
            ' netAuth field.
            If netAuth Is Nothing Then
                dsEBCredentialsDetail = Calritro.View.Common.Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                netAuth.Password = dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                netAuth.DealerCode = dsEBCredentialsDetail.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
            End If

            'Broadsoft Integration
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            portingInfoRequest = New wsNetworkIntegration.PortingInfo

            ' Uses the same dealer, workstation and ticks scheme as the sharer request's
            ' transaction ID.
            portingInfoRequest.ExternalTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString
            portingInfoRequest.MSISDN = txtExistingPortPhoneNo.Text.Trim
            portingInfoRequest.PACNumber = txtPACNumber.Text.Trim
            ' An unchecked date picker sends Nothing instead of the picker's value.
            portingInfoRequest.PortingDate = IIf(dtpEstimatedActivationDate.Checked, dtpEstimatedActivationDate.Value, Nothing)

            ' The service takes an array, so the single request is wrapped in a one-element list.
            portingInfoRequestList = New wsNetworkIntegration.PortingInfo() {portingInfoRequest}

            oOutOfStatus = New wsNetworkIntegration.BusinessObjectOutOfStatus

            oOutOfStatus = service.ValidatePortinDetails(EE_NETWORK_ID, portingInfoRequestList, serAuth, netAuth)

            If Not oOutOfStatus Is Nothing Then
                If oOutOfStatus.IsError = False Then
                    If oOutOfStatus.ErrorCode = 1 Then 'Valid port-in details

                        mCommon.gbAbortPregressThread = True
                        isCancelClick = True
                        mCommon.MsgBox(txtExistingPortPhoneNo.Text.Trim & " Successful ", MsgBoxStyle.Information, "calritro connect")
                        Return True

                    Else 'Invalid port-in details
                        ' The progress window is closed before the message box, so the message is
                        ' not shown behind it.
                        mCommon.gbAbortPregressThread = True
                        isCancelClick = True
                        If Not oOutOfStatus.Status Is Nothing Then
                            mCommon.MsgBox(oOutOfStatus.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                        End If

                        Return False
                    End If
                Else
                    mCommon.gbAbortPregressThread = True
                    isCancelClick = True
                    If Not oOutOfStatus.Status Is Nothing Then
                        mCommon.MsgBox(oOutOfStatus.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                    End If
                    Return False
                End If
            End If
        Catch ex As Exception
            ' The message is shown while the progress window may still be open; Finally closes it
            ' afterwards.
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
        Finally
            If isCancelClick = False Then
                mCommon.gbAbortPregressThread = True
            End If
        End Try
    End Function
    ''' <summary>
    ''' Sets the upgrade-type combo from the mCurrentStackID field, not from the parameter, and
    ''' compares case-insensitively. "O" and "T" select fixed values, and "N" selects EE_NETWORK_ID;
    ''' any other value keeps the current selection.
    ''' </summary>
    Private Sub SetPreviousNetwork(ByVal CurrentStackID As String)
        Try
            If mCurrentStackID.ToUpper = "O" Then
                cmbUpgradeType.SelectedValue = 4
            End If
            If mCurrentStackID.ToUpper = "T" Then
                cmbUpgradeType.SelectedValue = 5
            End If
            If mCurrentStackID.ToUpper = "N" Then
                cmbUpgradeType.SelectedValue = EE_NETWORK_ID
            End If

            ' If nothing ends up selected, SelectedItem is Nothing, and the exception this causes
            ' is shown by the Catch below.
            Dim drowview = CType(cmbUpgradeType.SelectedItem, DataRowView)
            Dim drow = drowview.Row
            ' The previous-network labels are shown only when the row has a Name other than the
            ' "<<Select>>" placeholder; with Option Compare Text, this comparison ignores case.
            If Not IsDBNull(drow("Name")) AndAlso (IIf(IsDBNull(drow("Name")), "", drow("Name"))) <> "<<Select>>" Then
                lblPreviousNetwork.Text = drow("Name")
                lblPreviousNetwork.Visible = True
                lblDPreviousNetwork.Visible = True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the line-count labels and puts the given text into lblLines.
    ''' </summary>
    Private Sub SetNumberOfConnections(ByVal NnumberOfConnections As String)
        lblNumberOfLines.Visible = True
        lblLines.Visible = True
        lblLines.Text = NnumberOfConnections
    End Sub

    ''' <summary>
    ''' For each checked tariff option, marks the services grid rows whose Code matches the option's
    ''' product code as Selected, restoring the saved choices when a connection is edited.
    ''' </summary>
    Private Sub SetServicesFeaturesForEdit()
        Dim ProductInfo As Product
        Dim hdlServicesFeaturesForEdit As cListItems
        Dim FeatureOption As String

        For Each hdlServicesFeaturesForEdit In chkTariffOptions.CheckedItems
            Try
                ProductInfo = hdlServicesFeaturesForEdit.ItemData

                If ProductInfo.pProductCode <> "" Then
                    Dim dt As New DataTable
                    ' The grid's data source must be a DataTable for the filter to run.
                    dt = dgvServices.DataSource
                    Dim drAccessoriesRows() As DataRow
                    ' Product codes are placed inside single quotes in the filter expression.
                    drAccessoriesRows = dt.Select("Code='" & CType(hdlServicesFeaturesForEdit.ItemData, Product).pProductCode & "'")
                    If drAccessoriesRows.Length > 0 Then
                        For Each dr As DataRow In drAccessoriesRows
                            dr("Selected") = True

                        Next
                    End If
                End If
                FeatureOption = "p"
            Catch ex As Exception
                FeatureOption = "p"
            End Try

        Next

    End Sub

End Class
