' Builds the deposit and advance-payment items, fills the credit limit, and runs the submit checks
' of the MVNO connection wizard: insurance, bank details, credit check and number port-in. Items
' come from the form's product table dtProduct, filtered by product type. Selector dialogs hand
' the chosen row back through drMatchedDepItem or drMatchedAdvancePaymentItem, and these methods
' then read it into mDepItemID and mAdvancePaymentItem. The credit limit and the allowed advance
' fee items come from the dealer's e-business process settings web service. Option Compare Text
' makes string equality here case-insensitive, so "False" and "false" compare equal.
Option Compare Text

Imports Calritro.View.Common.wsNetworkIntegration.cWCSValidateAddress
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Drawing.Imaging
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.ServiceProcess

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase


#Region "dep item variable"
#End Region



    ''' <summary>
    ''' Picks the deposit (connection fee) product for the sale and stores its ID in mDepItemID. It
    ''' returns False only when the user cancels the selector, or when a non-zero deposit is entered
    ''' and no deposit product exists. Every path refreshes mdrDeositItem with the connection fee
    ''' rows.
    ''' </summary>
    Private Function SelectDepItem() As Boolean
        Try
            Dim ds As New DataSet
            Dim dt As DataTable

            ' For a new network sale with automatic registration, the rows are only cached and
            ' mDepItemID is left as it was.
            If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked = True Then

                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)


                Return True
            ElseIf cmbCreditStatus.SelectedValue = creditCheck.CheckStatus.CheckAccepted Then
                ' This accepted-credit branch is the only one that resolves a product ID.
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)

                If mdrDeositItem.Length = 0 Then


                    ' With no deposit product, an empty or zero deposit passes: "" becomes 0 and
                    ' returns True, while "50" shows the message and returns False. Non-numeric
                    ' text makes CDbl throw, and the exception goes to the caller.
                    If cmbCreditStatus.SelectedValue = creditCheck.CheckStatus.CheckAccepted And Not (CDbl(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) = 0) Then
                        MsgBox("Please download the 'deposit item' from d-point.", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If

                    Return True
                ElseIf mdrDeositItem.Length = 1 Then

                    ' Exactly one candidate is taken without asking the user.
                    mDepItemID = CInt(mdrDeositItem(0)("ProductID"))

                    Return True
                ElseIf mdrDeositItem.Length > 1 Then

                    ' With several candidates, a new connection always asks the user to choose. An
                    ' edited one asks only when the deposit amount changed, or when it is zero
                    ' under a stored status that is not accepted.
                    If Not bIsEditConnection Then

                        ' Merging the row array into the empty DataSet builds one table holding
                        ' those rows, and the selector takes that table as its data.
                        ds.Merge(mdrDeositItem)
                        dt = ds.Tables(0)

                        frmDepItemSelect.SalestarOwner = Me
                        frmDepItemSelect.DepositItemData = dt
                        If frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' After OK, the chosen row is read from drMatchedDepItem. The dialog
                            ' is disposed on both outcomes.
                            mDepItemID = CInt(drMatchedDepItem("ProductID"))
                            frmDepItemSelect.Dispose()
                            Return True
                        Else

                            frmDepItemSelect.Dispose()
                            Return False
                        End If

                    Else

                        ' mDepAmt holds the earlier deposit. For example, 25 stored and "40" typed
                        ' counts as a change, so the user picks the item again.
                        If Not mDepAmt = CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) Then

                            ds.Merge(mdrDeositItem)
                            dt = ds.Tables(0)

                            frmDepItemSelect.SalestarOwner = Me
                            frmDepItemSelect.DepositItemData = dt
                            If frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                mDepItemID = CInt(drMatchedDepItem("ProductID"))
                                frmDepItemSelect.Dispose()
                                Return True
                            Else
                                frmDepItemSelect.Dispose()
                                Return False
                            End If

                        ElseIf mintCreditStatusID <> creditCheck.CheckStatus.CheckAccepted And CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) = 0 Then

                            ' A stored status that is not accepted, together with a zero deposit,
                            ' also reopens the selector.
                            ds.Merge(mdrDeositItem)
                            dt = ds.Tables(0)

                            frmDepItemSelect.SalestarOwner = Me
                            frmDepItemSelect.DepositItemData = dt
                            If frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                mDepItemID = CInt(drMatchedDepItem("ProductID"))
                                frmDepItemSelect.Dispose()
                                Return True
                            Else
                                frmDepItemSelect.Dispose()
                                Return False
                            End If

                        Else
                            ' In any other case the edited connection keeps its existing
                            ' mDepItemID.
                            Return True
                        End If

                    End If
                End If
            Else

                ' When credit is not accepted, the rows are cached but no item ID is chosen here.
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)

                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Adds an advance payment line to the tariff options list, priced at the tariff's monthly
    ''' charge, and keeps a matching EuFeeItem in mAdvancePaymentItem.
    ''' </summary>
    Private Function SelectAdvancePaymentItem() As Boolean
        Try
            Dim dtEUItem As New DataTable
            Dim drEUItem() As DataRow
            Dim strEUItemsList As String
            Dim drItem As DataRow
            Dim decMonthSubTotal As Decimal
            Dim strUnitVAT As String
            Dim iIndex As Integer
            Dim objList As cListItems
            Dim dblTaxRate As Double = 0.0
            Dim dsAdditionalSettings As New DataSet

            dsAdditionalSettings = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, MVNO_EBUSINESS_PROCESS_ID, cCommon.EBusinessProcessAddtionalSettingType.AdvanceFeeItems)
            For Each drItem In dsAdditionalSettings.Tables("tblEBusinessProcessAdditionalSetting").Rows
                ' The allowed product IDs are joined into a comma list for an IN filter. Rows "12"
                ' and "15" give "12,15,", and the next step cuts the trailing comma.
                strEUItemsList &= drItem("items") & ","
            Next
            If strEUItemsList.Length > 1 Then
                strEUItemsList = strEUItemsList.Substring(0, strEUItemsList.Length - 1)
            End If

            ' Clone copies only the schema, so dtEUItem ends up holding just the airtime or
            ' advance payment products named in the settings.
            dtEUItem = dtProduct.Clone()
            drEUItem = dtProduct.Select("ProductTypeID in (" & Product.ProductTypes.Airtime & "," & Product.ProductTypes.ADVANCE_PAYMENT & ") and ProductID in (" & strEUItemsList & ")")
            For Each drItem In drEUItem
                dtEUItem.ImportRow(drItem)
            Next

            'check monthly charges not 0
            For Each drItem In dtProduct.Select("ProductID in (" & CType(cmbTariffSearch.Tag, Product).pProductID & ")")
                ' If several rows match the tariff product, the last one's monthly charge is kept.
                ' A null charge counts as 0.
                decMonthSubTotal = IIf(IsDBNull(drItem("MonthlyCharge")) = True, 0, drItem("MonthlyCharge"))
            Next

            frmEuFeeItemSelect.SalestarOwner = Me
            frmEuFeeItemSelect.EuFeeItemData = dtEUItem
            frmEuFeeItemSelect.Load(True)


            ' The following lines read the chosen row from drMatchedAdvancePaymentItem, so it must
            ' be set by the time SelectEUItem returns.
            frmEuFeeItemSelect.SelectEUItem()

            ' A null tax rate is treated as 0 before the VAT-exclusive value is computed.
            dblTaxRate = IIf(IsDBNull(drMatchedAdvancePaymentItem("taxRate")), 0, drMatchedAdvancePaymentItem("taxRate"))

            objList = New cListItems(GetUnitVAT(decMonthSubTotal, dblTaxRate), drMatchedAdvancePaymentItem("ProductID"))

            mAdvancePaymentItem = New EuFeeItem
            mAdvancePaymentItem.ProductID = drMatchedAdvancePaymentItem("ProductID")
            ' Cost and Price both take the gross monthly charge. Only PriceWithoutVat goes through
            ' GetUnitVAT, and that same value is the list item's value.
            mAdvancePaymentItem.Cost = decMonthSubTotal
            mAdvancePaymentItem.Price = decMonthSubTotal
            mAdvancePaymentItem.PriceWithoutVat = GetUnitVAT(decMonthSubTotal, dblTaxRate)
            mAdvancePaymentItem.IsEuFeeProcessed = False
            mAdvancePaymentItem.NetworkReferenceID = txtCreditReference.Text
            mAdvancePaymentItem.PhoneNumber = txtPhoneNo.Text.Trim
            ' A match at any index is updated in place and checked. Otherwise the item
            ' is appended and checked.
            iIndex = chkTariffOptions.Items.IndexOf(objList)
            If iIndex >= 0 Then
                objList = chkTariffOptions.Items.Item(iIndex)
                objList.Value = GetUnitVAT(decMonthSubTotal, dblTaxRate)
                chkTariffOptions.SetItemChecked(iIndex, True)
            Else
                iIndex = chkTariffOptions.Items.Add(objList)
                chkTariffOptions.SetItemChecked(iIndex, True)
            End If
            frmEuFeeItemSelect.Dispose()
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Shows the dealer's credit limit setting in a read-only box. When there are several setting
    ''' rows, the last row's value wins.
    ''' </summary>
    Public Sub PopulateCreditLimit()

        Dim dtaTable As New DataTable
        Dim dr As DataRow
        Dim dsAdditionalSettings As New DataSet

        Dim drPointsConversion() As DataRow
        Dim stValid As String
        Dim ds As New DataSet

        dsAdditionalSettings = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, MVNO_EBUSINESS_PROCESS_ID, cCommon.EBusinessProcessAddtionalSettingType.CreditLimitAmount)
        For Each dr In dsAdditionalSettings.Tables("tblEBusinessProcessAdditionalSetting").Rows
            stValid = dr("items")
        Next

        txtCreditLimt.Text = stValid
        txtCreditLimt.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Validate Insurance Error when submit
    ''' </summary>

    Private Function ValidateInsurance() As Boolean

        ' Any insurance choice other than the first entry needs an insurance record with a
        ' postcode and a bank validity not equal to "False". A failure shows the message and
        ' returns the user to the product tab.
        Dim oCwsvalid As cWCS
        Dim textInsuranceCheck As String
        textInsuranceCheck = "Please fill insurance application."
        Dim iTab As TabPages
        iTab = GetSelectedTab(TabPages.tpProduct)
        ' When GetSelectedTab gives the customer tab, the check is skipped and passes.
        If iTab = TabPages.tpCustomer Then
            Return True
        End If
        If cmbInsurance.SelectedIndex <> 0 Then
            If oInsurance Is Nothing Then
                MsgBox(textInsuranceCheck, vbInformation, "salestar connect") 'salestar connect

                tcConectionWizard.SelectedTab = tpgProduct

                Return False
            Else
                If Not oInsurance Is Nothing Then
                    oCwsvalid = oInsurance
                    ' BankValidity is compared as text, so only "False" in any letter case fails,
                    ' and an empty value passes.
                    If oCwsvalid.Postcode = "" Or oCwsvalid.BankValidity = "False" Then
                        MsgBox(textInsuranceCheck, vbInformation, "salestar connect") 'salestar connect
                        tcConectionWizard.SelectedTab = tpgProduct
                        Return False
                    End If
                    Return True
                Else
                    MsgBox(textInsuranceCheck, vbInformation, "salestar connect") 'salestar connect
                    tcConectionWizard.SelectedTab = tpgProduct
                Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Invoice payment needs no bank data. Direct debit needs the account number, sort code and
    ''' holder name all filled. If neither option is checked, control reaches End Function and the
    ''' Boolean default False is returned.
    ''' </summary>
    Private Function ValidateBankAccountDetails() As Boolean


        If optInvoice.Checked = True Then
            Return True

        ElseIf optDirectDebit.Checked = True Then


            If UcCustomerPanel2.BankAccountNumber = "" Then
                MsgBox("Please Fill the Customer Bank Details", vbInformation, "salestar connect")
                Return False
            ElseIf UcCustomerPanel2.BankSortCode = "" Then
                MsgBox("Please Fill the Customer Bank Details", vbInformation, "salestar connect")
                Return False
            ElseIf UcCustomerPanel2.AccountHolderName = "" Then
                MsgBox("Please Fill the Customer Bank Details", vbInformation, "salestar connect")
                Return False
            End If
            Return True

        End If


    End Function

    ''' <summary>
    ''' Passes when the connection definition does not make credit checks mandatory, or when the
    ''' credit status value is 1 or 3. Any other status shows a message and switches to the credit
    ''' check tab.
    ''' </summary>
    Private Function ValidateCreditCheck() As Boolean

        Dim drConDef As DataRow
        Dim objSelectedTab As TabPages

        Try
            objSelectedTab = GetSelectedTab(TabPages.tpCreditCheck)
            If objSelectedTab = TabPages.tpCustomer Then
                Return True
            End If

            ' Select(...)(0) throws when no definition row matches. The Catch shows the error
            ' message and returns False.
            drConDef = dtConnectionDefinition.Select("ConnectionDefinitionID =" & iConnectionDefinitionID)(0)

            ' A null mandatory flag counts as not mandatory.
            If CBool(IIf(IsDBNull(drConDef("bCreditCheckMandatory")), False, drConDef("bCreditCheckMandatory"))) = True Then
                If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 3 Then
                    Return True
                Else
                    MsgBox("Complete credit check to proceed.", MsgBoxStyle.Information, "salestar connect")
                    tcConectionWizard.SelectedTab = tpgCreditCheck
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the port-in number, PAC and optional porting date to the network service for tariffs
    ''' on e-business process 11 or 13. With no declared return type it returns Object. That is True
    ''' on success and False on a reported failure. It is Nothing when the process is another one,
    ''' the process row is missing, or the service returns nothing.
    ''' </summary>
    Private Function ValidatePortinDetails(ByVal iNetworkID As Integer)
        Try
            Dim intResend As Integer
            Dim ds As DataSet
            Dim drEBProcess() As DataRow


            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                ' The process row supplies the service address and login, which are also kept in
                ' form fields.
                drEBProcess = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & intTariffEbusinessProcessID)
                If drEBProcess.Length > 0 Then

                    service = New Calritro.View.Common.wsNetworkIntegration.NetworkService
                    service.Url = drEBProcess(0)("AddressToSend").ToString
                    intResend = CInt(drEBProcess(0)("ReSendAttempts").ToString)

                    strWsTPointNetwrokServiceURL = drEBProcess(0)("AddressToSend").ToString
                    strWsTPointNetwrokServiceUserName = drEBProcess(0)("LoginID").ToString
                    strWsTPointNetwrokServicePassword = drEBProcess(0)("Password").ToString
                Else
                    MsgBox("eBusiness process not set.", vbInformation, "salestar connect")
                    Exit Function
                End If

                ' netAuth and serAuth are built once and reused on later calls. As a result,
                ' serAuth keeps the first process's login even if the tariff's process changes.
                If netAuth Is Nothing Then

                    ' The network credentials come from the first row of the integration password
                    ' table.
                    ds = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                    netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    netAuth.UserName = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")
                    netAuth.Password = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")
                    netAuth.DealerCode = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")

                End If

                If serAuth Is Nothing Then
                    serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    serAuth.DealerCode = cSession.DealerCode
                    serAuth.UserName = strWsTPointNetwrokServiceUserName
                    serAuth.Password = strWsTPointNetwrokServicePassword

                End If


                Dim pPortingInfo As New Calritro.View.Common.wsNetworkIntegration.PortingInfo
                ' This test uses intEBusinessProcessID, not the tariff's process ID checked above.
                If intEBusinessProcessID = 13 Then
                    pPortingInfo.ExternalTransactionID = strVendorTransactionID
                End If
                pPortingInfo.MSISDN = txtExistingPortPhoneNo.Text.Trim          'userMagicNumber
                pPortingInfo.PACNumber = txtPACNumber.Text.Trim
                ' With the date picker unchecked, Nothing is passed as the porting date.
                pPortingInfo.PortingDate = IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, Nothing)


                ' The service takes an array, which here holds a single porting record.
                Dim pPorting(0) As Calritro.View.Common.wsNetworkIntegration.PortingInfo
                pPorting(0) = pPortingInfo

                Dim outSubscriber As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfStatus

                outSubscriber = service.ValidatePortinDetails(iNetworkID, pPorting, serAuth, netAuth)

                If Not outSubscriber Is Nothing Then

                    ' Success needs both IsError False and ErrorCode 1. Any other result sets
                    ' gbAbortPregressThread and shows Status when it is present.
                    If outSubscriber.IsError = False Then
                        If outSubscriber.ErrorCode = 1 Then
                            Return True
                        Else
                            gbAbortPregressThread = True
                            If Not outSubscriber.Status Is Nothing Then
                                MsgBox(outSubscriber.Status.ToString, MsgBoxStyle.Information, "salestar connect")

                            End If
                            Return False
                        End If
                    Else
                        gbAbortPregressThread = True
                        If Not outSubscriber.Status Is Nothing Then
                            MsgBox(outSubscriber.Status.ToString, MsgBoxStyle.Information, "salestar connect")

                        End If
                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
