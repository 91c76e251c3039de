' Validation steps that the connection wizard form runs before a sale goes ahead: choosing the
' deposit product, checking the insurance choice, enforcing a mandatory credit check, and sending
' number-porting details to a network web service. Most of them return a Boolean where False comes
' with a message box or a dialog the user cancelled. They share form state: the dtProduct table,
' the credit status combo, the deposit amount box and web service credentials that are cached in
' fields and reused on later calls. Option Compare Text makes every string comparison in the file
' ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.HelperClass
Imports BelraTix
Imports Calritro.PDFGenarator


Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

    'Use to save the connection information 


    Private service As wsNetworkIntegration.NetworkService
    ''' <summary>
    ''' URL and login for the network service, copied from the eBusiness process row in
    ''' ValidatePortinDetails; the user name and password seed serAuth.
    ''' </summary>
    Private strWsTPointNetwrokServiceURL As String
    Private strWsTPointNetwrokServiceUserName As String
    Private strWsTPointNetwrokServicePassword As String
    ''' <summary>
    ''' Both are built only while Nothing, so after the first ValidatePortinDetails call later calls
    ''' reuse them.
    ''' </summary>
    Private netAuth, serAuth As wsNetworkIntegration.Authentication
    ''' <summary>
    ''' Rows of dtProduct whose product type is deposit. Every path of SelectDepItem that reaches a
    ''' Select call refreshes them.
    ''' </summary>
    Private mdrDeositItem() As DataRow
    ''' <summary>
    ''' Insurance application data; ValidateInsurance casts it to cWCS to read postcode and bank
    ''' validity.
    ''' </summary>
    Private oInsurance As Object
    ''' <summary>
    ''' ProductID of the deposit item picked for this sale; paths that do not pick one leave the
    ''' earlier value.
    ''' </summary>
    Private mDepItemID As Integer
    ''' <summary>
    ''' Read right after frmDepItemSelect returns OK, so it must hold the chosen row by then.
    ''' </summary>
    Private drMatchedDepItem As DataRow
    ''' <summary>
    ''' Deposit amount compared with the current text in edit mode to tell whether the deposit was
    ''' changed.
    ''' </summary>
    Private mDepAmt As Decimal

    ''' <summary>
    ''' Returns False only when the user must act first: a deposit item is missing, or the pick
    ''' dialog was cancelled.
    ''' </summary>
    Private Function SelectDepItem() As Boolean


        Try
            Dim dsDepositItem As New DataSet
            ' With no network sale ID yet and auto registration on, the deposit rows are only
            ' collected and nothing is picked.
            If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked Then
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & ProductTypes.Deposit)
                Return True
            End If

            ' Only a Reject credit status makes a deposit item necessary.
            If cmbCreditStatus.SelectedValue = CreditCheckStatuses.Reject Then
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & ProductTypes.Deposit)

                If mdrDeositItem.Length = 0 Then

                    ' An empty box counts as 0. Example: Reject with no deposit product and "50"
                    ' entered shows the download message and returns False, while "" returns True.
                    If cmbCreditStatus.SelectedValue = CreditCheckStatuses.Reject And Not CDbl(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) = 0 Then
                        MsgBox("Please download the 'deposit item' from d-point.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    Else
                        Return True
                    End If

                ElseIf mdrDeositItem.Length = 1 Then
                    ' A single deposit product is taken without asking.
                    mDepItemID = CInt(mdrDeositItem(0)("ProductID"))

                    Return True
                ElseIf mdrDeositItem.Length > 1 Then

                    ' A new connection with several deposit products always asks the user to pick
                    ' one.
                    If Not bIsEditConnection Then
                        ' Merge copies the matched rows into a fresh DataSet, so the dialog gets a
                        ' table holding only deposit items.
                        dsDepositItem.Merge(mdrDeositItem)
                        Dim dtDepositItem As DataTable = dsDepositItem.Tables(0)

                        frmDepItemSelect.CalritroOwner = Me
                        frmDepItemSelect.DepositItemData = dtDepositItem
                        If (frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                            mDepItemID = drMatchedDepItem("ProductID")
                            frmDepItemSelect.Dispose()
                            Return True
                        Else
                            frmDepItemSelect.Dispose()
                            Return False
                        End If
                    Else
                        'user did not iether do credit check or change credit reject amount or deposit amount


                        If mDepAmt <> CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) Then

                            ' In edit mode the choice is redone when the amount changed. Example:
                            ' mDepAmt 20 and the box reading "30" opens the dialog.
                            dsDepositItem.Merge(mdrDeositItem)
                            Dim dtDepositItem As DataTable = dsDepositItem.Tables(0)

                            frmDepItemSelect.CalritroOwner = Me
                            frmDepItemSelect.DepositItemData = dtDepositItem
                            If (frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                                mDepItemID = drMatchedDepItem("ProductID")
                                frmDepItemSelect.Dispose()
                                Return True
                            Else
                                frmDepItemSelect.Dispose()
                                Return False
                            End If
                        ElseIf mintCreditStatusID <> CreditCheckStatuses.Reject And CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) = 0 Then
                            ' It is also redone when the earlier status was not Reject and the
                            ' amount is now zero.
                            dsDepositItem.Merge(mdrDeositItem)
                            Dim dtDepositItem As DataTable = dsDepositItem.Tables(0)

                            frmDepItemSelect.CalritroOwner = Me
                            frmDepItemSelect.DepositItemData = dtDepositItem
                            If (frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                                mDepItemID = drMatchedDepItem("ProductID")
                                frmDepItemSelect.Dispose()
                                Return True
                            Else
                                frmDepItemSelect.Dispose()
                                Return False
                            End If
                        Else
                            ' An edit with an unchanged amount keeps the previously chosen
                            ' mDepItemID.
                            Return True
                        End If

                    End If

                End If


            Else
                ' Any status other than Reject just refreshes the deposit rows and leaves
                ' mDepItemID as it is.
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & ProductTypes.Deposit)
                Return True
            End If
        Catch ex As Exception
            ' Errors are passed on to the caller instead of being shown here.
            Throw ex
        End Try

    End Function

    'check if user did not press re,remove,start over & start new button
    Private Function ValidateInsurance() As Boolean
        Dim _Cwcs As cWCS
        Dim msg As String = "Please fill insurance application."

        ' The check passes at once when GetSelectedTab, asked about the product tab, reports the
        ' customer tab.
        If GetSelectedTab(frmSaleConectionWizardNEW.TabPages.tpProduct) = TabPages.tpCustomer Then
            Return True
        End If

        ' Index 0 of the insurance combo is treated as no insurance, and the check applies only
        ' with bank info automation on.
        If cmbInsurance.SelectedIndex <> 0 And mbUseBankInfoAutomation Then

            If oInsurance Is Nothing Then
                MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                tcConectionWizard.SelectedTab = tpgProduct
                Return False
            ElseIf Not oInsurance Is Nothing Then

                _Cwcs = oInsurance
                ' Because of Option Compare Text, a BankValidity of "false" in any letter case
                ' counts as invalid.
                If _Cwcs.Postcode = "" Or _Cwcs.BankValidity = "False" Then
                    MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    Return False
                Else
                    Return True
                End If

            Else
                MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                tcConectionWizard.SelectedTab = tpgProduct
                Return False
            End If

        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Returns False only when the user says Yes to adding insurance, so the caller can stop while
    ''' they choose a policy.
    ''' </summary>
    Private Function InsuranceMessagePrompt() As Boolean
        ''Check Insurance system setting 
        Dim bDisplayMessage As Boolean
        If cmbInsurance.SelectedIndex = 0 Then
            If cSession.SystemSettings Is Nothing Then
                ' Without loaded system settings the prompt is never shown.
                bDisplayMessage = 0
            Else
                ' The count of rows for setting 1041 becomes True when at least one row exists.
                bDisplayMessage = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1041").Length
            End If
            'Dealer get a user right set in system settings to display a confirmation message for selecting Insurance combo box with [NO INSURANCE] value
            If bDisplayMessage Then
                ' The Value column of that first row then decides whether to prompt.
                bDisplayMessage = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1041")(0)("Value")
            End If
            If bDisplayMessage Then
                If MessageBox.Show("Would you like to include an Insurance Policy?", "calritro connect", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    cmbInsurance.Focus()
                    ' Puts the mouse pointer 5 pixels inside the combo; PointToScreen turns the
                    ' parent's coordinates into screen coordinates.
                    Windows.Forms.Cursor.Position = cmbInsurance.Parent.PointToScreen(New Point(cmbInsurance.Location.X + 5, cmbInsurance.Location.Y + 5))
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    'check if user dd not press remove start over & start new button
    Private Function ValidateCreditCheck() As Boolean
        Try
            Dim drConDtl As DataRow

            ' As in ValidateInsurance, the check passes when GetSelectedTab reports the customer
            ' tab.
            If GetSelectedTab(TabPages.tpCreditCheck) = TabPages.tpCustomer Then
                Return True
            End If

            ' A missing connection definition makes (0) throw. The Catch below shows the error
            ' and returns False.
            drConDtl = dtConnectionDefinition.Select("ConnectionDefinitionID =" & iConnectionDefinitionID)(0)

            ' A DBNull mandatory flag is read as not mandatory.
            If CBool(IIf(IsDBNull(drConDtl("bCreditCheckMandatory")) = True, False, drConDtl("bCreditCheckMandatory"))) Then


                ' Only Approve or Reject counts as a finished credit check; any other status sends
                ' the user to the credit check tab.
                If cmbCreditStatus.SelectedValue = CreditCheckStatuses.Approve Or cmbCreditStatus.SelectedValue = CreditCheckStatuses.Reject Then
                    Return True
                Else
                    MsgBox("Complete credit check to proceed.", MsgBoxStyle.Information, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgCreditCheck
                    Return False
                End If

            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' With no As clause the result is an Object. It is True or False, or Nothing when the process
    ''' type does not apply, no eBusiness row exists or the service returns Nothing.
    ''' </summary>
    Private Function ValidatePortinDetails(iNetworkID As Integer)

        Try
            ' Only the auto-rep and port-in process types are validated here.
            If intTariffEbusinessProcessID = EBusinessProcessTypes.NetworkProductAutoRep Or intTariffEbusinessProcessID = EBusinessProcessTypes.NetworkPortIn Then

                Dim drEBusiness() As DataRow
                drEBusiness = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & intTariffEbusinessProcessID)
                Dim iRetries As Integer

                If drEBusiness.Length > 0 Then
                    service = New wsNetworkIntegration.NetworkService
                    service.Url = drEBusiness(0)("AddressToSend").ToString
                    iRetries = drEBusiness(0)("ReSendAttempts").ToString
                    strWsTPointNetwrokServiceURL = drEBusiness(0).Item("AddressToSend").ToString
                    strWsTPointNetwrokServiceUserName = drEBusiness(0).Item("LoginID").ToString
                    strWsTPointNetwrokServicePassword = drEBusiness(0).Item("Password").ToString
                Else
                    MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If


                ' Network credentials come from the first row of tblNetworkIntegDetail.
                If netAuth Is Nothing Then
                    Dim dtWS As DataSet
                    dtWS = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                    netAuth = New wsNetworkIntegration.Authentication
                    netAuth.UserName = dtWS.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")
                    netAuth.Password = dtWS.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")
                    netAuth.DealerCode = dtWS.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")
                End If

                If serAuth Is Nothing Then
                    serAuth = New wsNetworkIntegration.Authentication
                    serAuth.DealerCode = cSession.DealerCode
                    serAuth.UserName = strWsTPointNetwrokServiceUserName
                    serAuth.Password = strWsTPointNetwrokServicePassword
                End If


                '-------------------------
                'tPoint vaildation
                '-------------------------

                'Stopped the connection is there is any issue with ebus processes
                'Build comment 09/12/2009 Handle the porting error if validation is failed
                Dim objPortingInfo As New wsNetworkIntegration.PortingInfo
                ' The external transaction ID is sent only when intEBusinessProcessID, not the
                ' tariff process ID, is port-in.
                If intEBusinessProcessID = EBusinessProcessTypes.NetworkPortIn Then
                    objPortingInfo.ExternalTransactionID = strVendorTransactionID
                End If

                objPortingInfo.MSISDN = txtExistingPortPhoneNo.Text.Trim
                objPortingInfo.PACNumber = txtPACNumber.Text.Trim
                ' The porting date is sent only when the date picker is checked; otherwise Nothing
                ' is sent.
                objPortingInfo.PortingDate = IIf(dtpEstimatedActivationDate.Checked, dtpEstimatedActivationDate.Value, Nothing)

                ' The service takes an array, so this single record is wrapped in a one-element
                ' array.
                Dim objPortingInfos(0) As wsNetworkIntegration.PortingInfo
                objPortingInfos(0) = objPortingInfo

                Dim uoError As New wsNetworkIntegration.BusinessObjectOutOfStatus
                uoError = service.ValidatePortinDetails(iNetworkID, objPortingInfos, serAuth, netAuth)
                If Not uoError Is Nothing Then

                    ' Success needs IsError False and ErrorCode 1 together. Example: IsError False
                    ' with ErrorCode 2 fails and shows Status.
                    If uoError.IsError = False Then
                        If uoError.ErrorCode = 1 Then
                            Return True
                        Else
                            ' The shared gbAbortPregressThread flag is raised on every failure the
                            ' service reports.
                            gbAbortPregressThread = True

                            If Not uoError.Status Is Nothing Then
                                MsgBox(uoError.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                            End If
                            Return False
                        End If

                    Else
                        gbAbortPregressThread = True
                        If Not uoError.Status Is Nothing Then
                            MsgBox(uoError.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                        End If
                        Return False
                    End If

                End If


            End If
        Catch ex As Exception
            ' Exceptions, including web service failures, reach the caller unchanged.
            Throw ex
        End Try

    End Function


End Class
