' Picks the deposit and EU fee products for a sale connection and validates the insurance,
' credit-check and port-in steps of the wizard form. SelectDepItem and SelectEuItem read the
' shared dtProduct table and open a selection dialog when several candidate rows match. They leave
' their choice in form fields (mdrDeositItem, mDepItemID, mEuFee) and in the chkTariffOptions
' list. The insurance and credit-check validators show a message, switch tcConectionWizard to the
' tab the user must complete, and return False. ValidatePortinDetails sets up and caches web
' service credentials in form fields, then sends one porting record to be checked; Option Compare
' Text makes this file's string comparisons, such as the BankValidity test, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.wsNetworkIntegration
Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region "Variable declarations"



#End Region

#Region "Select Deposit Item"
    ''' <summary>
    ''' Returns True when the deposit product is settled or needs no choice, and False when the user
    ''' cancels a selection dialog or a non-zero deposit has no matching product; mdrDeositItem is
    ''' refilled with the product type 14 rows on every path that returns.
    ''' </summary>
    Private Function SelectDepItem() As Boolean

        Try

            Dim ds As New DataSet

            ' With mstrNetworkSaleID empty and chkRegisterConAuto checked, the rows are loaded but
            ' no mDepItemID is chosen.
            If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked Then
                mdrDeositItem = dtProduct.Select("ProductTypeID=14")

                Return True

            ElseIf cmbCreditStatus.SelectedValue = 3 Then
                ' Credit status 3 is the only status that picks a specific deposit product; any
                ' other status falls to the final Else, which only reloads the rows.
                mdrDeositItem = dtProduct.Select("ProductTypeID=14")
                If mdrDeositItem.Length = 0 Then
                    ' An empty deposit label counts as 0, so with no deposit product the step
                    ' fails only for a non-zero deposit: "25.00" stops the wizard, while "" or "0"
                    ' lets it continue.
                    If cmbCreditStatus.SelectedValue = 3 And CDbl(IIf(lblDeposit.Text = "", 0, lblDeposit.Text)) <> 0 Then
                        mCommon.MsgBox("Please download the 'deposit item' from d-point.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If

                    Return True
                ElseIf mdrDeositItem.Length = 1 Then
                    ' Exactly one candidate is taken without asking the user.
                    mDepItemID = mdrDeositItem(0).Item("ProductID")

                    Return True
                ElseIf mdrDeositItem.Length > 1 Then
                    ' For a new connection the user always picks among several candidates. When
                    ' editing, the dialog appears only if the deposit amount changed or is now
                    ' zero; otherwise the current mDepItemID is kept and True is returned.
                    If bIsEditConnection = False Then
                        ''ALLOW USER TO SELECT DEPOSIT ITEM WHEN MULTIPLE DEPOSIT ITEMS ARE AVAILABLE

                        Dim dtMatchedDepItems As DataTable

                        ' The matching rows are merged into an empty DataSet so that the dialog
                        ' receives them as a DataTable, Tables(0).
                        ds.Merge(mdrDeositItem)
                        dtMatchedDepItems = ds.Tables(0)

                        With frmDepItemSelect
                            .CalritroOwner = Me
                            .DepositItemData = dtMatchedDepItems
                            If .ShowDialog() = DialogResult.OK Then
                                ' mDepItemID is read from drMatchedDepItem only after the dialog
                                ' returns OK; any other result disposes the dialog and fails the
                                ' step.
                                mDepItemID = drMatchedDepItem.Item("ProductID")
                                .Dispose()
                                Return True
                            Else
                                .Dispose()
                                Return False
                            End If

                        End With
                    Else

                        ' Compares the stored mDepAmt with the label, reading an empty label as 0;
                        ' for example, mDepAmt 50 and a label of "30" reopen the selection.
                        If mDepAmt <> CDec(IIf(lblDeposit.Text = "", 0, lblDeposit.Text)) Then
                            'ALLOW USER TO SELECT DEPOSIT ITEM WHEN DEPOSIT AMOUNT IS CHANGED

                            Dim dtMatchedDepItems As DataTable

                            ds.Merge(mdrDeositItem)
                            dtMatchedDepItems = ds.Tables(0)

                            With frmDepItemSelect
                                .CalritroOwner = Me
                                .DepositItemData = dtMatchedDepItems
                                If .ShowDialog() = DialogResult.OK Then
                                    mDepItemID = drMatchedDepItem.Item("ProductID")
                                    .Dispose()
                                    Return True
                                Else
                                    .Dispose()
                                    Return False
                                End If

                            End With
                        End If

                        ' Tests the stored mintCreditStatusID rather than the combo's current
                        ' value, which is 3 in this branch, together with a deposit that is now 0
                        ' or blank.
                        If mintCreditStatusID <> 3 And CDec(IIf(lblDeposit.Text = "", 0, lblDeposit.Text)) = 0 Then
                            'ALLOW USER TO SELECT DEPOSIT ITEM WHEN DEPOSIT AMOUNT IS ZERO

                            Dim dtMatchedDepItems As DataTable

                            ds.Merge(mdrDeositItem)
                            dtMatchedDepItems = ds.Tables(0)

                            With frmDepItemSelect
                                .CalritroOwner = Me
                                .DepositItemData = dtMatchedDepItems
                                If .ShowDialog() = DialogResult.OK Then
                                    mDepItemID = drMatchedDepItem.Item("ProductID")
                                    .Dispose()
                                    Return True
                                Else
                                    .Dispose()
                                    Return False
                                End If

                            End With
                        End If


                        ' Reached when editing and neither condition reopened the dialog.
                        Return True
                    End If
                Else
                    Exit Function
                End If

            Else
                ' Any credit status other than 3 leaves mDepItemID unchanged.
                mdrDeositItem = dtProduct.Select("ProductTypeID=14")
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return Nothing
    End Function


#End Region

#Region "Select EU Fee Item"

    ''' <summary>
    ''' Acts only for an upgrade with a positive EuFee: it selects the fee product, stores it in
    ''' mEuFee with the current phone number, and makes sure a checked entry for it exists in
    ''' chkTariffOptions. It returns False only when the user cancels the dialog; every other path
    ''' returns True or rethrows.
    ''' </summary>
    Private Function SelectEuItem() As Boolean

        Try

            Dim drEuFee As DataRow()
            Dim drItem As DataRow

            Dim strEuItems As String = ""
            Dim dtEuFee As New DataTable
            Dim dsEuFee, dsEuFeeAddSettings As New DataSet
            Dim intSelectedIndex As Integer

            If tConnectionType = callarel.mCommon.ConnectionTypes.UPGRADE AndAlso EuFee > 0 Then

                ' The allowed fee product IDs come from the dealer's additional settings for
                ' EE_EBUSINESS_PROCESS_ID.
                dsEuFeeAddSettings = oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, EE_EBUSINESS_PROCESS_ID, 1)

                For Each dr As DataRow In dsEuFeeAddSettings.Tables("tblEBusinessProcessAdditionalSetting").Rows
                    ' Each row's items value is appended with a trailing comma. For example, rows
                    ' "101" and "205,206" build "101,205,206,", and the next step drops the last
                    ' comma to give "101,205,206" for the IN filter.
                    strEuItems = strEuItems & dr("items") & ","
                Next

                If strEuItems.Length > 1 Then
                    strEuItems = strEuItems.Substring(0, strEuItems.Length - 1)
                End If

                ' Clone copies only the schema of dtProduct, so dtEuFee holds just the imported
                ' rows of product type 12 or 4 whose ID is in the allowed list.
                dtEuFee = dtProduct.Clone
                drEuFee = dtProduct.Select("ProductTypeID in (12,4) and ProductID in (" & strEuItems & ")")

                For Each drItem In drEuFee
                    dtEuFee.ImportRow(drItem)
                Next
                With frmEuFeeItemSelect

                    .CalritroOwner = Me
                    .EuFeeItemData = dtEuFee

                    ' The dialog is shown only when more than one product matches; with one or
                    ' none, Load(False) is called instead and drMatchedEuItem is read directly.
                    If dtEuFee.Rows.Count > 1 Then
                        If .ShowDialog() = DialogResult.OK Then

                            ' The list item takes its value from GetUnitVAT(EuFee, 20) and its ID
                            ' from the chosen product. The same value is stored as
                            ' PriceWithoutVat, while Cost and Price keep EuFee itself.
                            Dim EuFeeListItem As New cListItems(GetUnitVAT(EuFee, 20), drMatchedEuItem.Item("ProductID"))

                            mEuFee = New EuFeeItem

                            mEuFee.ProductID = drMatchedEuItem.Item("ProductID")
                            mEuFee.Cost = EuFee
                            mEuFee.Price = EuFee
                            mEuFee.PriceWithoutVat = GetUnitVAT(EuFee, 20)
                            mEuFee.IsEuFeeProcessed = False
                            mEuFee.NetworkReferenceID = txtCreditReference.Text

                            Dim strPhoneNumber As String

                            ' An existing number comes either from an unbound combo holding plain
                            ' strings or from the PhoneNumber column of a bound DataRowView; if
                            ' neither radio button is checked, strPhoneNumber stays Nothing.
                            If tConnectionType = callarel.mCommon.ConnectionTypes.UPGRADE Then
                                If rbtNewPhoneNo.Checked Then
                                    strPhoneNumber = txtNewPhoneNumber.Text
                                ElseIf rbtExistingPhone.Checked Then
                                    If IsNothing(cmbCalritroExistingPhoneNo.DataSource) And Not IsNothing(cmbCalritroExistingPhoneNo.SelectedItem) AndAlso cmbCalritroExistingPhoneNo.SelectedItem.GetType Is System.Type.GetType("System.String") Then
                                        strPhoneNumber = cmbCalritroExistingPhoneNo.SelectedItem
                                    Else
                                        Dim drSelected As DataRow = DirectCast(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView).Row
                                        strPhoneNumber = drSelected("PhoneNumber")
                                    End If
                                End If

                            Else
                                strPhoneNumber = txtPhoneNo.Text
                            End If

                            mEuFee.PhoneNumber = strPhoneNumber

                            ' Looks for an option with the same ID so the fee appears only once: a
                            ' match has its Value refreshed and is checked, otherwise the new item
                            ' is added and checked. For example, running this twice for product
                            ' 501 updates the first entry instead of adding a second.
                            intSelectedIndex = chkTariffOptions.Items.Cast(Of cListItems)().Select(Function(li) li.ID).ToList().IndexOf(EuFeeListItem.ID)
                            If intSelectedIndex >= 0 Then
                                Dim selectedItem As cListItems = CType(chkTariffOptions.Items(intSelectedIndex), cListItems)
                                selectedItem.Value = GetUnitVAT(EuFee, 20)
                                chkTariffOptions.SetItemChecked(intSelectedIndex, True)
                            Else
                                intSelectedIndex = chkTariffOptions.Items.Add(EuFeeListItem)
                                chkTariffOptions.SetItemChecked(intSelectedIndex, True)
                            End If
                            .Dispose()

                            Return True
                        Else
                            .Dispose()
                            Return False
                        End If
                    Else

                        frmEuFeeItemSelect.Load(False)

                        ' Mirrors the dialog path: whatever row drMatchedEuItem holds after
                        ' Load(False) becomes the fee product, using the same find-or-add rule in
                        ' chkTariffOptions.
                        Dim EuFeeListItem As New cListItems(GetUnitVAT(EuFee, 20), drMatchedEuItem.Item("ProductID"))
                        mEuFee = New EuFeeItem
                        mEuFee.ProductID = drMatchedEuItem.Item("ProductID")
                        mEuFee.Cost = EuFee
                        mEuFee.Price = EuFee
                        mEuFee.PriceWithoutVat = GetUnitVAT(EuFee, 20)
                        mEuFee.IsEuFeeProcessed = False
                        mEuFee.NetworkReferenceID = txtCreditReference.Text


                        Dim selectedItem As cListItems
                        Dim strPhoneNumber As String

                        If tConnectionType = callarel.mCommon.ConnectionTypes.UPGRADE Then
                            If rbtNewPhoneNo.Checked Then
                                strPhoneNumber = txtNewPhoneNumber.Text
                            ElseIf rbtExistingPhone.Checked Then

                                If IsNothing(cmbCalritroExistingPhoneNo.DataSource) And Not IsNothing(cmbCalritroExistingPhoneNo.SelectedItem) AndAlso cmbCalritroExistingPhoneNo.SelectedItem.GetType Is System.Type.GetType("System.String") Then

                                    strPhoneNumber = cmbCalritroExistingPhoneNo.SelectedItem

                                Else
                                    Dim drSelected As DataRow = DirectCast(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView).Row
                                    strPhoneNumber = drSelected("PhoneNumber")
                                End If
                            End If
                        Else
                            strPhoneNumber = txtPhoneNo.Text
                        End If

                        mEuFee.PhoneNumber = strPhoneNumber

                        intSelectedIndex = chkTariffOptions.Items.Cast(Of cListItems)().Select(Function(li) li.ID).ToList().IndexOf(EuFeeListItem.ID)

                        If intSelectedIndex >= 0 Then
                            selectedItem = CType(chkTariffOptions.Items(intSelectedIndex), cListItems)
                            selectedItem.Value = GetUnitVAT(EuFee, 20)
                            chkTariffOptions.SetItemChecked(intSelectedIndex, True)
                        Else
                            intSelectedIndex = chkTariffOptions.Items.Add(EuFeeListItem)
                            chkTariffOptions.SetItemChecked(intSelectedIndex, True)
                        End If

                        Return True

                    End If
                End With
            End If

            ' When the connection is not an upgrade, or EuFee is 0 or negative, nothing changes
            ' and the step passes.
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Validate Insurance"

    ''' <summary>
    ''' Index 0 of cmbInsurance needs no insurance. Any other choice requires oInsurance to be a
    ''' cWCS with a postcode and a BankValidity other than "False"; otherwise the user is sent back
    ''' to tpgProduct.
    ''' </summary>
    Private Function ValidateInsurance() As Boolean

        Dim strInsuranceErrorMessage As String = "Please fill insurance application."

        If cmbInsurance.SelectedIndex <> 0 Then

            If oInsurance Is Nothing Then
                mCommon.MsgBox(strInsuranceErrorMessage, MsgBoxStyle.Information, "calritro connect")
                tcConectionWizard.SelectedTab = tpgProduct
                Return False
            Else

                If Not oInsurance Is Nothing Then
                    Dim swcs As cWCS
                    ' CType throws InvalidCastException if oInsurance holds another type, and with
                    ' no handler here the exception reaches the caller.
                    swcs = CType(oInsurance, cWCS)

                    ' Under Option Compare Text, "false" or "FALSE" also fails the check.
                    If swcs.Postcode = "" Or swcs.BankValidity = "False" Then
                        mCommon.MsgBox(strInsuranceErrorMessage, MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        Return False
                    Else
                        Return True
                    End If
                Else
                    mCommon.MsgBox(strInsuranceErrorMessage, MsgBoxStyle.Information, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    Return False
                End If
            End If
        Else
            Return True
        End If

    End Function

#End Region

#Region "Validate Credit Check"

    ''' <summary>
    ''' bShowMessage chooses between a message box and returning the text through ByRef strMessage,
    ''' so callers can gather the message silently. In both cases the wizard moves to
    ''' tpgCreditCheck.
    ''' </summary>
    Private Function ValidateCreditCheck(Optional ByVal bShowMessage As Boolean = True, Optional ByRef strMessage As String = "") As Boolean

        Try

            ' Select(...)(0) throws if no definition row matches iConnectionDefinitionID; the
            ' empty Catch then makes the method return False without any message.
            Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID =" & iConnectionDefinitionID)(0)

            'validate status
            If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 3 Then

            Else

                ' Only credit statuses 1 and 3 pass; every other value, including no selection,
                ' reaches this branch.
                If bShowMessage Then
                    mCommon.MsgBox("Complete credit check to proceed.", MsgBoxStyle.Information, "calritro connect")
                Else
                    strMessage = "Complete credit check to proceed."
                End If


                tcConectionWizard.SelectedTab = tpgCreditCheck
                Return False
            End If

            Return True

        Catch ex As Exception

        End Try

        ' Reached only after an exception was swallowed.
        Return False

    End Function

#End Region

#Region "Validate Portin details"

    ''' <summary>
    ''' Declared without a return type, so it returns Object: True when the check passes and False
    ''' on a reported failure. It returns Nothing when the process ID is not 11, 13 or
    ''' EE_EBUSINESS_PROCESS_ID, when no process row exists, when the service returns no status, or
    ''' after an exception; a Boolean test on the result treats Nothing as False.
    ''' </summary>
    Private Function ValidatePortinDetails(ByVal iNetworkID As Integer)

        Try
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Or intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then

                Dim drNetWorkServer As DataRow()
                ' The process row for intTariffEbusinessProcessID supplies the service URL and
                ' login, and the service object is rebuilt on every call.
                drNetWorkServer = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & intTariffEbusinessProcessID)
                If drNetWorkServer.Length > 0 Then
                    service = New Calritro.View.Common.wsNetworkIntegration.NetworkService
                    ' Timeout is in milliseconds, so 600000 allows ten minutes.
                    service.Timeout() = 600000
                    service.Url() = drNetWorkServer(0)("AddressToSend").ToString
                    Dim iReTry As Integer = CInt(drNetWorkServer(0)("ReSendAttempts").ToString)
                    strWsTPointNetwrokServiceURL = drNetWorkServer(0)("AddressToSend").ToString
                    strWsTPointNetwrokServiceUserName = drNetWorkServer(0)("LoginID").ToString
                    strWsTPointNetwrokServicePassword = drNetWorkServer(0)("Password").ToString
                Else
                    mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If

                ' netAuth and serAuth are created only while they are still Nothing, so the
                ' credentials read on the first call are kept for later calls even if the process
                ' row differs.
                If netAuth Is Nothing Then
                    ' Rows(0) throws if the table is empty; the Catch below shows the exception
                    ' message and the method returns Nothing.
                    Dim netDs As DataSet = oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
                    netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    netAuth.UserName = netDs.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                    netAuth.Password = netDs.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                    netAuth.DealerCode = netDs.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
                End If
                'dealer authentication (network web service)

                If serAuth Is Nothing Then
                    'Retailer WS authentication
                    serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    serAuth.DealerCode = cSession.DealerCode
                    'authentication (calritro web service)
                    serAuth.UserName = strWsTPointNetwrokServiceUserName
                    serAuth.Password = strWsTPointNetwrokServicePassword
                End If

                Dim portInf As New Calritro.View.Common.wsNetworkIntegration.PortingInfo()
                ' This test uses intEBusinessProcessID, not the intTariffEbusinessProcessID used
                ' above, so the external transaction ID is attached only when that field equals
                ' EE_EBUSINESS_PROCESS_ID.
                If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                    portInf.ExternalTransactionID = strVendorTransactionID
                End If

                portInf.MSISDN = txtExistingPortPhoneNo.Text.Trim
                portInf.PACNumber = txtPACNumber.Text.Trim
                ' An unchecked date picker passes Nothing, which CDate turns into the default Date
                ' (1 January of year 1) rather than an empty date.
                portInf.PortingDate = CDate(IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, Nothing))
                ' The service takes an array, and this single-element array carries the one
                ' porting record.
                Dim portInfs(0) As Calritro.View.Common.wsNetworkIntegration.PortingInfo
                portInfs(0) = portInf

                Dim Status As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfStatus

                ' Success needs both IsError = False and ErrorCode = 1; any other combination
                ' shows Status.Status when present and returns False.
                Status = service.ValidatePortinDetails(iNetworkID, portInfs, serAuth, netAuth)
                If Not Status Is Nothing Then
                    If Status.IsError = False Then
                        If Status.ErrorCode = 1 Then
                            Return True
                        Else
                            If Not Status.Status Is Nothing Then
                                mCommon.MsgBox(Status.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                            End If
                            'validation failed
                            'or connection failed
                            Return False
                        End If
                    Else
                        If Not Status.Status Is Nothing Then
                            mCommon.MsgBox(Status.Status.ToString(), MsgBoxStyle.Information, "calritro connect")
                        End If
                        'validation failed
                        'or connection failed
                        Return False
                    End If
                End If

            End If

        Catch ex As Exception
            ' Exceptions are shown to the user instead of being rethrown, unlike in SelectDepItem
            ' and SelectEuItem.
            mCommon.MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")

        End Try

    End Function

#End Region

End Class
