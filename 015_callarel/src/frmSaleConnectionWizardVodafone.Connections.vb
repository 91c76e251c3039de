' Checks the wizard's entries before a connection is kept, then writes them into the shared
' dtConnection table. SelectDepItem settles which connection-fee product is the deposit item.
' ValidateInsurance, ValidateCreditCheck and ValidateConnection return False on the first failing
' rule, mostly after a message and after moving to the tab that needs correcting.
' ValidatePortinDetails asks the network integration web service to accept the port-in number and
' PAC. SetConnectionData builds or updates the connection row from the controls, the definition
' picked by iConnectionDefinitionID, and the offer data in dsTariffAndOptions. Option Compare Text
' makes every string = and <> here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.UserControls

' The wizard's checks and saving when it finishes (the deposit item, insurance, credit check, port-in,
' the connection definition's products and the connection row), which btnOK_Click (.23.vb) calls and
' the first commit holds only in the sibling wizards' pieces: frmSaleConnectionWizardMVNO.17.vb and
' .18.vb, frmSaleConectionWizardNEW.12.vb.
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' Picks the deposit item from the cached products whose ProductTypeID is ConnectionFee. The
    ''' rows go to mdrDeositItem and, when one is chosen, its ProductID goes to mDepItemID. Returns
    ''' True when no choice is needed or the choice succeeded. Returns False when the user cancels
    ''' the picker, or when a deposit is entered but no fee product is cached.
    ''' </summary>
    Private Function SelectDepItem() As Boolean
        Try
            Dim ds As New DataSet
            Dim dt As DataTable

            ' A sale with no network sale ID that is registered automatically only needs the fee
            ' rows loaded, and mDepItemID is left as it was. And evaluates both operands here.
            If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked = True Then

                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)


                Return True
            ElseIf cmbCreditStatus.SelectedValue = creditCheck.CheckStatus.CheckAccepted Then
                ' An item is only chosen when the credit check is accepted. Any other status falls
                ' to the last branch, which just loads the rows.
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)

                If mdrDeositItem.Length = 0 Then


                    ' IIf evaluates both arms, and CDbl converts whichever it returns: an empty
                    ' box gives 0, "25.00" gives 25, and non-numeric text throws, which the Catch
                    ' passes on. Only a non-zero deposit makes a missing fee product an error.
                    If cmbCreditStatus.SelectedValue = creditCheck.CheckStatus.CheckAccepted And Not (CDbl(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text)) = 0) Then
                        MsgBox("Please download the 'deposit item' from d-point.", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If

                    Return True
                ElseIf mdrDeositItem.Length = 1 Then

                    ' With exactly one candidate the item is taken without asking the user.
                    mDepItemID = CInt(mdrDeositItem(0)("ProductID"))

                    Return True
                ElseIf mdrDeositItem.Length > 1 Then

                    ' With several candidates, a new connection always asks the user to choose.
                    If Not bIsEditConnection Then

                        ' Merge copies the matching rows into the empty DataSet, giving one table
                        ' with the product schema that the picker shows as DepositItemData.
                        ds.Merge(mdrDeositItem)
                        dt = ds.Tables(0)

                        frmDepItemSelect.SalestarOwner = Me
                        frmDepItemSelect.DepositItemData = dt
                        If frmDepItemSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' The ProductID is read from drMatchedDepItem once the dialog closes
                            ' with OK. The picker is disposed on either outcome before returning.
                            mDepItemID = CInt(drMatchedDepItem("ProductID"))
                            frmDepItemSelect.Dispose()
                            Return True
                        Else

                            frmDepItemSelect.Dispose()
                            Return False
                        End If

                    Else

                        ' While editing, the picker is shown again only if the deposit now differs
                        ' from mDepAmt, for example 0 stored and 20 typed.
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

                            ' The picker is also shown again when the saved status
                            ' mintCreditStatusID was not accepted and the deposit box is empty or
                            ' zero.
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
                            ' An edited connection with an unchanged deposit keeps its earlier
                            ' mDepItemID.
                            Return True
                        End If

                    End If
                End If
            Else

                ' With a credit status other than accepted, the fee rows are loaded and nothing is
                ' chosen.
                mdrDeositItem = dtProduct.Select("ProductTypeID=" & Product.ProductTypes.ConnectionFee)

                Return True
            End If
        Catch ex As Exception
            ' Any failure, including a deposit text that cannot be converted, goes to the caller.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validate Insurance Error when submit
    ''' </summary>

    Private Function ValidateInsurance() As Boolean

        Dim oCwsvalid As cWCS
        Dim textInsuranceCheck As String
        textInsuranceCheck = "Please fill insurance application."
        Dim iTab As TabPages
        ' When GetSelectedTab gives back tpCustomer, insurance is not checked at all.
        iTab = GetSelectedTab(TabPages.tpProduct)
        If iTab = TabPages.tpCustomer Then
            Return True
        End If
        ' Index 0 of cmbInsurance counts as no insurance. Any other index needs an application
        ' held in oInsurance.
        If cmbInsurance.SelectedIndex <> 0 Then
            If oInsurance Is Nothing Then
                MsgBox(textInsuranceCheck, vbInformation, "salestar connect") 'salestar connect

                tcConectionWizard.SelectedTab = tpgProduct

                Return False
            Else
                If Not oInsurance Is Nothing Then
                    oCwsvalid = oInsurance
                    ' The application fails when its postcode is empty or BankValidity is the text
                    ' False. Under Option Compare Text, false or FALSE fails as well. Or evaluates
                    ' both sides.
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
    ''' Enforces the definition's bCreditCheckMandatory flag: a mandatory check passes only when
    ''' cmbCreditStatus holds value 1 or 3. Every error, including a missing definition row, is
    ''' shown in a message and gives False rather than reaching the caller.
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

            ' A DBNull flag counts as not mandatory, so the credit status is not looked at.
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
    ''' Sends the port-in number, PAC and estimated activation date to the network integration
    ''' service. Returns True only when the reply has IsError False and ErrorCode 1. The function
    ''' declares no type, so it returns Object. The paths that return nothing (another tariff
    ''' process, no e-business row, no reply) give Nothing, which is False when converted to
    ''' Boolean.
    ''' </summary>
    Private Function ValidatePortinDetails(ByVal iNetworkID As Integer)
        Try
            Dim intResend As Integer
            Dim ds As DataSet
            Dim drEBProcess() As DataRow


            ' Only tariffs of e-business process 11 or 13 are validated against the service;
            ' others return Nothing straight away.
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                ' The e-business row supplies the service URL and the login later put into
                ' serAuth. The URL is also kept in strWsTPointNetwrokServiceURL.
                drEBProcess = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & intTariffEbusinessProcessID)
                If drEBProcess.Length > 0 Then

                    service = New Calritro.View.Common.wsNetworkIntegration.NetworkService
                    service.Url = drEBProcess(0)("AddressToSend").ToString
                    intResend = CInt(drEBProcess(0)("ReSendAttempts").ToString)

                    strWsTPointNetwrokServiceURL = drEBProcess(0)("AddressToSend").ToString
                    strWsTPointNetwrokServiceUserName = drEBProcess(0)("LoginID").ToString
                    strWsTPointNetwrokServicePassword = drEBProcess(0)("Password").ToString
                Else
                    ' Without a configured process row the user is told, and the function returns
                    ' Nothing.
                    MsgBox("eBusiness process not set.", vbInformation, "salestar connect")
                    Exit Function
                End If

                ' netAuth is fetched once from the first row of tblNetworkIntegDetail for this
                ' dealer and then reused on every later call. An empty table makes Rows(0) throw,
                ' which the Catch passes on.
                If netAuth Is Nothing Then

                    ds = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                    netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    netAuth.UserName = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")
                    netAuth.Password = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")
                    netAuth.DealerCode = ds.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")

                End If

                ' serAuth is also built only once. Later calls keep the login of the first
                ' e-business row even if intTariffEbusinessProcessID changes.
                If serAuth Is Nothing Then
                    serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                    serAuth.DealerCode = cSession.DealerCode
                    serAuth.UserName = strWsTPointNetwrokServiceUserName
                    serAuth.Password = strWsTPointNetwrokServicePassword

                End If


                Dim pPortingInfo As New Calritro.View.Common.wsNetworkIntegration.PortingInfo
                ' The vendor transaction ID is attached only when intEBusinessProcessID is 13.
                ' This tests intEBusinessProcessID, not intTariffEbusinessProcessID, which chose
                ' the service row above.
                If intEBusinessProcessID = 13 Then
                    pPortingInfo.ExternalTransactionID = strVendorTransactionID
                End If
                pPortingInfo.MSISDN = txtExistingPortPhoneNo.Text.Trim          'userMagicNumber
                pPortingInfo.PACNumber = txtPACNumber.Text.Trim
                ' The porting date is only sent when the activation date picker is checked.
                pPortingInfo.PortingDate = IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, Nothing)


                ' The service takes an array, so the single PortingInfo is wrapped in a
                ' one-element array.
                Dim pPorting(0) As Calritro.View.Common.wsNetworkIntegration.PortingInfo
                pPorting(0) = pPortingInfo

                Dim outSubscriber As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfStatus

                ' The reply replaces the instance created on the line above.
                outSubscriber = service.ValidatePortinDetails(iNetworkID, pPorting, serAuth, netAuth)

                If Not outSubscriber Is Nothing Then

                    If outSubscriber.IsError = False Then
                        ' ErrorCode 1 is the only success. Any other code is handled like an
                        ' IsError reply: it sets gbAbortPregressThread and shows Status when there
                        ' is one.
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
            ' Service and lookup failures go to the caller.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the wizard's entries into dtConnection: the row for iConnectionID when editing, or a
    ''' new row added at the end otherwise. Columns the table may lack are added first, because
    ''' assigning to a column that does not exist throws. Each addition is guarded by Contains, so
    ''' repeated calls add no column twice.
    ''' </summary>
    Private Function SetConnectionData() As Boolean
        Try

            Dim col As DataColumn

            If Not dtConnection.Columns.Contains("TariffSupplierProductCode") Then
                col = New DataColumn("TariffSupplierProductCode")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("EMEINumber") Then
                col = New DataColumn("EMEINumber")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("SIMSerialNumber") Then
                col = New DataColumn("SIMSerialNumber")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("ServiceOptions") Then
                col = New DataColumn("ServiceOptions")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("CreditCheckResult") Then
                col = New DataColumn("CreditCheckResult")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                col = New DataColumn("TariffEbusinessProcessID")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("NumberOfConnection") Then
                col = New DataColumn("NumberOfConnection")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                col = New DataColumn("PhoneNumberSimCard")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                col = New DataColumn("PhoneNumberSimCard")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If

            If Not dtConnection.Columns.Contains("RecurringPaymentType") Then
                col = New DataColumn("RecurringPaymentType")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("UsagePaymentType") Then
                col = New DataColumn("UsagePaymentType")
                col.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(col)
            End If
            If Not dtConnection.Columns.Contains("NetworkID") Then
                col = New DataColumn("NetworkID")
                col.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(col)
            End If
            ' Offer columns are only added when tblFetchOffer has rows. That is the same condition
            ' under which they are written further down, so the two blocks must stay in step.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblFetchOffer") AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                If Not dtConnection.Columns.Contains("OfferID") Then
                    col = New DataColumn("OfferID")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If
                If Not dtConnection.Columns.Contains("FOCAmount") Then
                    col = New DataColumn("FOCAmount")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("UpgradePremium") Then
                    col = New DataColumn("UpgradePremium")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                    col = New DataColumn("FOCAmountBeforeDeductMargin")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("IsHandsetAllowed") Then

                    col = New DataColumn("IsHandsetAllowed")
                    col.DataType = System.Type.GetType("System.Boolean")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("Code") Then
                    col = New DataColumn("Code")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If

            End If
            ' tblGetPrice gets the same treatment plus OfferValue. Columns already added by the
            ' fetch-offer block are skipped.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                If Not dtConnection.Columns.Contains("OfferID") Then
                    col = New DataColumn("OfferID")
                    col.DataType = System.Type.GetType("System.String")
                    dtConnection.Columns.Add(col)
                End If
                If Not dtConnection.Columns.Contains("FOCAmount") Then
                    col = New DataColumn("FOCAmount")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("UpgradePremium") Then
                    col = New DataColumn("UpgradePremium")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("OfferValue") Then
                    col = New DataColumn("OfferValue")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

                If Not dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                    col = New DataColumn("FOCAmountBeforeDeductMargin")
                    col.DataType = System.Type.GetType("System.Decimal")
                    dtConnection.Columns.Add(col)
                End If

            End If

            If Not dtConnection.Columns.Contains("ExistingCustomer") Then
                col = New DataColumn("ExistingCustomer")
                col.DataType = System.Type.GetType("System.Boolean")
                dtConnection.Columns.Add(col)
            End If

            Dim dr As DataRow
            If bIsEditConnection Then
                ' Editing needs the row for iConnectionID to exist, because Select(...)(0) throws
                ' otherwise.
                dr = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            Else
                ' A new row carries whatever ConnectionID NewRow filled in. iConnectionID is set
                ' from it so the rest of the wizard refers to this row, which joins the table only
                ' at the end.
                dr = dtConnection.NewRow()
                iConnectionID = dr("ConnectionID")
                dr("SaleOrderID") = iSaleOrderID
            End If

            ' The chosen definition row supplies the type and the prepay flag. It must exist, or
            ' Select(...)(0) throws.
            Dim drNewConnection As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

            dr("ConnectionDefinitionID") = drNewConnection("ConnectionDefinitionID")
            dr("ConnectionTypeID") = drNewConnection("ConnectionTypeID")
            dr("bPrePay") = drNewConnection("bPrePay")
            dr("SiteID") = cSession.LogedInSiteID
            dr("EmployeeID") = cSession.LogedInEmployeeID
            ' A customer ID of 0 is stored as DBNull.
            dr("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            dr("bActive") = 1
            dr("CreditCheckReference") = txtCreditReference.Text.Trim()
            dr("Reference") = txtAgreementReferenceNo.Text.Trim
            dr("AlternativeReference") = txtAlternativeAgreementReferenceNo.Text.Trim()
            dr("PhoneNumber") = txtPhoneNo.Text.Trim()
            ' The SIM-card phone number is only written for process 13 when a PAC has been
            ' entered.
            If intTariffEbusinessProcessID = 13 And Not txtPACNumber.Text.Trim = "" Then
                dr("PhoneNumberSimCard") = strPhoneNoSimCard.Trim
            End If
            dr("ExistingPhoneNumberForPort") = txtExistingPortPhoneNo.Text.Trim
            dr("PACNumber") = txtPACNumber.Text.Trim
            ' Unchecked date pickers store DBNull rather than the date they show.
            dr("PACExpiryDate") = IIf(dtpPACExpiryDate.Checked, dtpPACExpiryDate.Value, DBNull.Value)
            dr("PortEstimatedActivationDate") = IIf(dtpEstimatedActivationDate.Checked, dtpEstimatedActivationDate.Value, DBNull.Value)
            dr("ExistingPhoneNumberForUpgrade") = txtPhoneNo.Text.Trim
            dr("UserName") = txtUserName.Text.Trim()
            ' Prepay definitions carry no renewal date.
            If drNewConnection("bPrePay") Then
                dr("RenewalDate") = DBNull.Value
            Else
                dr("RenewalDate") = dtpConnectionRenewalDate.Value
            End If
            ' With no billing date set (DateTime.MinValue), the billing date defaults to the
            ' connection date plus three days, stored as a dd-MMM-yyyy string. Otherwise
            ' DtpBillingDate's value is formatted the same way.
            If dteBillingdate = DateTime.MinValue Then
                dr("BillingDate") = Format((dtpConnectionDate.Value.AddDays(3)), "dd-MMM-yyyy")
            Else
                dr("BillingDate") = Format((DtpBillingDate.Value), "dd-MMM-yyyy")
            End If
            dr("RegisteredDate") = DateTime.Now
            dr("ActivatedDate") = dtpConnectionDate.Value
            ' cmbTariffSearch.Tag must hold a Product here for the cast to succeed.
            dr("MainTariffID") = CType(cmbTariffSearch.Tag, Product).pProductID
            dr("NetworkSaleID") = mstrNetworkSaleID
            ' Only the two listed tariff types are kept, compared case-insensitively. Anything
            ' else is stored as an empty string.
            If cmbTariffType.Text.Trim = "Contract" Or cmbTariffType.Text.Trim = "Pay as you go" Then
                dr("PortExsistingTariffType") = cmbTariffType.Text.Trim
            Else
                dr("PortExsistingTariffType") = ""
            End If
            dr("PortExsistingNetworkID") = CInt(cmdOtherNetworks.SelectedValue)
            ' The same empty-as-zero conversion as in SelectDepItem. Non-numeric text throws.
            dr("Deposit") = CDec(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))

            dr("ConnectionStatusID") = 2
            dr("TariffSupplierProductCode") = strTarieffSupplierProductCode
            dr("EMEINumber") = strIMEI
            dr("SIMSerialNumber") = strSerialNo
            ' In every branch NetworkVendorTransactionID takes the agreement reference. A manual
            ' sale or manual credit check also clears strVendorTransactionID.
            If Not chkManualCreditCheckWithoutConnect.Checked And Not bIsManualSale Then
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
                Else
                    dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
                End If
            Else
                strVendorTransactionID = ""
                dr("NetworkVendorTransactionID") = txtAgreementReferenceNo.Text
            End If

            ' CreditCheckResult holds the combo's position, not its SelectedValue.
            dr("CreditCheckResult") = cmbCreditStatus.SelectedIndex
            dr("TariffEbusinessProcessID") = intTariffEbusinessProcessID
            ' Val reads leading digits: "3 lines" gives 3 and an empty box gives 0.
            dr("NumberOfConnection") = Val(txtNumberOfConnectionsRequired.Text)

            dr("NetworkID") = iNetworkID

            Dim iIndex As Integer

            Dim strSKUNo As String = ""
            Dim strServiceCodePlusStatus As String = ""
            Dim drRows() As DataRow
            ' Without tblServiceCodeStatus, each checked tariff option found in the cached
            ' tblProduct adds its IntegSupplierProductCode followed by µ, so two options give
            ' "A1µB2µ". Options missing from the cache add nothing.
            For Each iIndex In chkTariffOptions.CheckedIndices

                If cSession.dsCache IsNot Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                    drRows = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & CType(DirectCast(chkTariffOptions.Items.Item(iIndex), cListItems).ItemData, Product).pProductID.ToString())
                    If drRows.Length > 0 Then
                        ' When the status table exists, nothing is added here; the string is built
                        ' from that table below instead.
                        If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then

                        Else
                            strServiceCodePlusStatus = strServiceCodePlusStatus + drRows(0)("IntegSupplierProductCode") + "µ"

                        End If

                    End If
                End If

            Next

            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") Then
                ' Each row with ProductExist '1' adds ServiceCode~status~^ServiceType^µ, where
                ' status is 1 for a true Status and 0 otherwise. Code X, Status True and type T
                ' give "X~1~^T^µ".
                Dim drSST() As DataRow = dsTariffAndOptions.Tables("tblServiceCodeStatus").Select("ProductExist = '1'")
                If drSST.Length > 0 Then
                    For Each drS As DataRow In drSST
                        strServiceCodePlusStatus = strServiceCodePlusStatus + drS("ServiceCode") + "~" + IIf(drS("Status") = True, "1", "0") + "~" + "^" + drS("ServiceType") + "^µ"
                    Next

                End If
            End If

            dr("ServiceOptions") = (strServiceCodePlusStatus)
            If Not dsTariffAndOptions Is Nothing Then

                ' The fetch-offer result fills the offer fields and a note. The note starts with
                ' the offer's Code, or CurrentPricePlanCode when Code is empty or DBNull, then
                ' adds the description and value: Code X, description Y and value 10 give "X -
                ' Y,£10".
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                    dr("OfferID") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferID")
                    dr("FOCAmount") = dFOCAmountForConnectionTable
                    dr("UpgradePremium") = dUpgradePremiumForSale
                    If IIf(IsDBNull(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")), "", dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) = "" Then
                        dr("Note") = CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("CurrentPricePlanCode")) & " - " & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription")) & ",£" & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue"))

                    Else
                        dr("Note") = CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")) & " - " & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferDescription")) & ",£" & CStr(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferValue"))

                    End If

                    dr("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                    dr("IsHandsetAllowed") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")
                    dr("Code") = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("Code")
                End If

                ' A get-price result fills the same offer fields plus OfferValue. When both tables
                ' have rows, these values overwrite the fetch-offer ones.
                If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                    dr("OfferID") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferID")
                    dr("FOCAmount") = dFOCAmountForConnectionTable
                    dr("UpgradePremium") = dUpgradePremiumForSale
                    dr("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                    dr("OfferValue") = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("OfferValue")
                End If
                Dim decnetworkDeposit As Decimal = 0
                ' The payment types come from the first tblTariff row when there is one.
                If dsTariffAndOptions.Tables.Contains("tblTariff") AndAlso dsTariffAndOptions.Tables("tblTariff").Rows.Count > 0 Then
                    dr("RecurringPaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("RecurringPaymentType")
                    dr("UsagePaymentType") = dsTariffAndOptions.Tables("tblTariff").Rows(0)("UsagePaymentType")
                    decnetworkDeposit = dsTariffAndOptions.Tables("tblTariff").Rows(0)("DepositAmount")
                End If
            End If

            ' For process 13 the existing-customer lookup runs once per customer.
            ' intExistCustomerCheck remembers the last ID looked up, so a second call for the same
            ' customer skips the web service.
            If (iCustomerID <> intExistCustomerCheck) And intEBusinessProcessID = 13 Then
                Dim dsConnectionInfo As DataSet = oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)

                If Not dsConnectionInfo Is Nothing Then
                    ' A connection on record marks the customer as existing, locks that flag and
                    ' shows the number on record, with DBNull shown as empty. No connection
                    ' unlocks the flag and clears the number.
                    If dsConnectionInfo.Tables("tblConnection").Rows.Count > 0 Then
                        UcCustomerPanel2.IsExistingCustomer = True
                        UcCustomerPanel2.EnableIsExistingCustomer = False
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsConnectionInfo.Tables("tblConnection").Rows(0)("PhoneNumber")), "", dsConnectionInfo.Tables("tblConnection").Rows(0)("PhoneNumber"))

                    Else
                        UcCustomerPanel2.IsExistingCustomer = False
                        UcCustomerPanel2.EnableIsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = ""

                    End If
                End If
            End If

            ' A definition with ConnectionTypeID 2 also stores ExistingCustomer True; DBNull is
            ' read as 0.
            If UcCustomerPanel2.IsExistingCustomer OrElse IIf(IsDBNull(drNewConnection("ConnectionTypeID")), 0, drNewConnection("ConnectionTypeID")) = 2 Then
                dr("ExistingCustomer") = True

            ElseIf Not UcCustomerPanel2.IsExistingCustomer Then
                dr("ExistingCustomer") = False
            End If

            dr("bOverridenHandsetTariffRestriction") = chkOverrideHTRestrictions.Checked

            ' An edited row is already in the table, so only a new row is added, after all its
            ' fields are set.
            If Not bIsEditConnection Then dtConnection.Rows.Add(dr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the connection checks in order and stops at the first failure, normally after a message
    ''' and after moving to the tab to correct. The result is True only when GetSelectedTab gives
    ''' back tpCustomer or every check passes. Each Exit Function before the end leaves the default
    ''' False.
    ''' </summary>
    Private Function ValidateConnection() As Boolean
        Try
            Dim dtRowConnectionDefinition As DataRow
            Dim rowProduct As DataRow
            Dim rowConnComponents() As DataRow
            Dim rowConn As DataRow
            Dim bAssignPhoneNumber As Boolean
            Dim strIdentityProof As String
            Dim bIsValidate As Boolean
            Dim iSelSet As TabPages

            iSelSet = GetSelectedTab(TabPages.tpProduct)
            If iSelSet = TabPages.tpCustomer Then
                ValidateConnection = True
                Exit Function
            End If

            ' Validate Selected Connection
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                dtRowConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            ' Have to confirm that a connection is selected
            If dtRowConnectionDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Function
            End If

            ' Check for MUltiplicty
            rowConnComponents = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            ' Each component row states how many products of its type the connection may hold,
            ' counted by IsProductInConnection. Case 1 fails on any non-zero count, case 2 on more
            ' than one, case 4 unless exactly one, and case 5 on none.
            For Each rowProduct In rowConnComponents
                Select Case rowProduct("MultiplicityID")
                    Case 1
                        ' The Integer count is used as the If condition, so any value other than 0
                        ' counts as True.
                        If IsProductInConnection(rowProduct("ProductTypeID")) Then
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 2
                        If IsProductInConnection(rowProduct("ProductTypeID")) > 1 Then
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 3
                        ' Zero to many--- No Validation
                    Case 4
                        ' Exactly one
                        If IsProductInConnection(rowProduct("ProductTypeID")) = 1 Then

                        Else
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                    Case 5
                        ' Compolsory One or many -----Mus be there at least one
                        If IsProductInConnection(rowProduct("ProductTypeID")) > 0 Then

                        Else
                            MsgBox(GetErrorMessageByProductType(rowProduct("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            SetErrorTabByProductType(rowProduct("ProductTypeID"))
                            Exit Function
                        End If
                End Select
            Next

            ' Check whether the network assigns the phone number
            bAssignPhoneNumber = False
            If Not dtConnectionDefinition Is Nothing Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    ' This is the same definition row as dtRowConnectionDefinition; its
                    ' IsNetworkAssignsPhoneNumber flag decides whether a phone number must be
                    ' typed.
                    rowConn = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If Not rowConn Is Nothing Then
                        If rowConn.Table.Rows.Count > 0 Then
                            If rowConn("IsNetworkAssignsPhoneNumber") = True Then
                                bAssignPhoneNumber = True
                            Else
                                bAssignPhoneNumber = False
                            End If
                        End If
                    End If
                End If
            End If

            ''Validate Phoneno
            If Not bAssignPhoneNumber Then
                ' A phone number is required unless the network assigns it or the connection is
                ' non-mobile.
                If Not (bNonMobileConnection = True) Then ''--- an exception appears when moving on non mobile connection in  sales activity. 
                    If txtPhoneNo.Text.Trim() = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtPhoneNo.Focus()
                        Exit Function
                    End If
                End If
            End If
            ' Validate Re phone no 
            ''--- an exception appears when moving on non mobile connection in  sales activity. 
            If Not (bNonMobileConnection = True) Then
                ' For a tariff of product type 3 the number must be typed twice.
                Dim dr As Product = cmbTariffSearch.Tag
                Select Case dr.pProductTypeID
                    Case 3
                        If txtRePhoneNo.Text.Trim() = "" Then
                            MsgBox("Please re-enter phone number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            tcConectionWizard.SelectedTab = tpgProduct
                            txtRePhoneNo.Focus()
                            Exit Function
                        End If
                End Select

                ' comapre phone no box value and re phone no vox values.
                If Not (txtPhoneNo.Text = txtRePhoneNo.Text) Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoMismatch"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtRePhoneNo.Focus()
                    Exit Function
                End If
            End If
            ' Customer mandatory Validation Start
            If dtRowConnectionDefinition("bCustomerMandatory") AndAlso iCustomerID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                tcConectionWizard.SelectedTab = tpgCustomer
                UcCustomerPanel2.btnCustomerSearch.Focus()
                Exit Function
            End If
            ' Customer mandatory Validation end
            ' Document Validation Start
            Dim bCustomerDocMandatory As Boolean = Calritro.View.Common.cSession.CompanyData.Tables(0).Rows(0)("bConnectionProofMandatory")

            ' The company-wide bConnectionProofMandatory flag turns on the document counts. They
            ' are only checked once dgvProof has a data source.
            If bCustomerDocMandatory Then
                If Not dgvProof.DataSource Is Nothing Then
                    Dim dtProof As DataTable
                    Dim objProofGlobal As Calritro.View.Common.wsReference.ReferenceData
                    Dim strAltProof As String
                    dtProof = CType(dgvProof.DataSource, DataView).Table
                    ' The names of proof types 1 and 2 come from ptArrGlobal and only appear in
                    ' the messages.
                    For Each objProofGlobal In ptArrGlobal
                        If objProofGlobal.ID = 1 Then
                            strIdentityProof = objProofGlobal.Name
                        End If
                        If objProofGlobal.ID = 2 Then
                            strAltProof = objProofGlobal.Name
                        End If
                    Next
                    '' Validate Identityproof
                    If CInt(dtRowConnectionDefinition("IdentityProof")) > 0 Then
                        ' Counts proofs of type 1 ticked in the grid (Select = 1) against the
                        ' definition's IdentityProof. With IdentityProof 2 and one ticked, the
                        ' user is asked whether to continue, and continuing needs the
                        ' OverrideCustomerDocument right.
                        Dim rowIndentityProof() As DataRow = dtProof.Select("Select = 1 AND ProofTypeID = 1")
                        If rowIndentityProof.Length < CInt(dtRowConnectionDefinition("IdentityProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CStr(CInt(dtRowConnectionDefinition("IdentityProof")).ToString + " " + strIdentityProof)) + Chr(13) + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.OverrideCustomerDocument, userAction.Save, cSession.LogedInEmployeeID, True) Then
                                    tcConectionWizard.SelectedTab = tpgProofs
                                    Exit Function
                                End If
                            Else
                                tcConectionWizard.SelectedTab = tpgProofs
                                Exit Function
                            End If
                        End If
                    End If
                    '' Validate Billing Proof
                    If CInt(dtRowConnectionDefinition("BillingProof")) > 0 Then
                        ' Billing proofs of type 2 are counted the same way against BillingProof.
                        Dim rowBillingProof() As DataRow = dtProof.Select("Select = 1 AND ProofTypeID = 2")
                        If rowBillingProof.Length < CInt(dtRowConnectionDefinition("BillingProof")) Then
                            If MsgBox(String.Format(GetResourceString("frmSaleConnectionWizard_DocumentCountValidate"), CStr(CInt(dtRowConnectionDefinition("BillingProof")).ToString + " " + strAltProof)) + Chr(13) + GetResourceString("frmSaleConnectionWizard_DocumentCountOverride"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                                If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.OverrideCustomerDocument, userAction.Save, cSession.LogedInEmployeeID, True) Then
                                    tcConectionWizard.SelectedTab = tpgProofs
                                    Exit Function
                                End If
                            Else
                                tcConectionWizard.SelectedTab = tpgProofs
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If
            ' An empty agreement reference on a definition that requires one can be overridden
            ' with the SalesSweep right. A granted override sets bIsValidate, which also lets the
            ' alternative reference stay empty without asking.
            If dtRowConnectionDefinition("bConnectionRefFormatMandatory") AndAlso txtAgreementReferenceNo.Text.Trim.Length = 0 Then
                If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.SalesSweep, userAction.Save, cSession.LogedInEmployeeID, True) Then
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtAgreementReferenceNo.Focus()
                        Exit Function
                    Else
                        bIsValidate = True
                    End If
                Else
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtAgreementReferenceNo.Focus()
                    Exit Function
                End If
            End If

            If dtRowConnectionDefinition("bAlternateRefFormatMandatory") AndAlso txtAlternativeAgreementReferenceNo.Text.Trim.Length = 0 AndAlso Not bIsValidate Then
                If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(ConnectionOverrides.SalesSweep, userAction.Save, cSession.LogedInEmployeeID, True) Then
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtAlternativeAgreementReferenceNo.Focus()
                        Exit Function
                    End If
                Else
                    tcConectionWizard.SelectedTab = tpgProduct
                    txtAlternativeAgreementReferenceNo.Focus()
                    Exit Function
                End If
            End If

            ' Process 11 manual sales need a phone number even when the network would assign one.
            If intTariffEbusinessProcessID = 11 Then
                If bIsManualSale Or chkManualCreditCheckWithoutConnect.Checked Then
                    If txtPhoneNo.Text.Trim() = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgProduct
                        txtPhoneNo.Focus()
                        Exit Function
                    End If
                End If
            End If
            If cmbTariffSearch.Tag IsNot Nothing Then
                ' A tariff whose handset option is HandsetRequired needs a device selected.
                If EnumHandsetOption = HandsetOption.HandsetRequired AndAlso txtSelectedDevice.Tag Is Nothing Then
                    MsgBox("Please select a handset to continue with this connection.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                    tcConectionWizard.SelectedTab = tpgProduct
                    cmbPhoneSearch.Focus()
                    Exit Function
                End If
            End If
            ValidateConnection = True
        Catch ex As Exception
            Throw ex

        End Try
    End Function


    ''' <summary>
    ''' Counts the selected products of a type by checking, in order, the tariff, device, SIM,
    ''' checked tariff options, checked services and insurance. The tariff, device, SIM and
    ''' insurance each give 1. A match among options or services gives the number of all checked
    ''' items in that list, so three checked options with one matching give 3. No match gives 0, and
    ''' so does an error, after its message.
    ''' </summary>
    Private Function IsProductInConnection(ByVal iProductTypeID As Integer) As Integer
        Dim i, j, k As Integer
        Try
            'Check Tariff
            Dim dr As Product = cmbTariffSearch.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If

            'Check Phone 
            dr = txtSelectedDevice.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If
            'Check Sim
            dr = txtSelectedSIM.Tag
            If dr.pProductTypeID = iProductTypeID Then
                Return 1
            End If

            'Check Options.
            For Each i In chkTariffOptions.CheckedIndices
                dr = CType(chkTariffOptions.Items(i), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    Return chkTariffOptions.CheckedIndices.Count
                End If
            Next

            'Check Services
            For Each j In chkServices.CheckedIndices
                dr = CType(chkServices.Items(j), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    Return chkServices.CheckedIndices.Count
                End If
            Next

            'Check Insurance
            If cmbInsurance.SelectedValue <> 0 Then
                k = cmbInsurance.SelectedIndex
                dr = CType(cmbInsurance.Items(k), cListItems).ItemData
                If dr.pProductTypeID = iProductTypeID Then
                    Return 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Gives the resource text naming the product type for the multiplicity messages. A type that
    ''' is not listed leaves strBoltOn Nothing, which &amp; joins as an empty string.
    ''' </summary>
    Private Function GetErrorMessageByProductType(ByVal iProductTypeID As Integer) As String
        Dim strBoltOn As String
        Select Case iProductTypeID
            Case 1 ' Handset
                strBoltOn = GetResourceString("frmSaleConnectionWizard_HandsetValidate")
            Case 2 ' Tariff
                strBoltOn = GetResourceString("frmSaleConnectionWizard_TariffValidate")
            Case 4 'Tariff Option
                strBoltOn = GetResourceString("frmSaleConnectionWizard_TariffOptionValidate")
            Case 5 ' Sim
                strBoltOn = GetResourceString("frmSaleConnectionWizard_SimCardValidate")
            Case 6 'Service
                strBoltOn = GetResourceString("frmSaleConnectionWizard_ServiceValidate")
            Case 11 ' Insurance
                strBoltOn = GetResourceString("frmSaleConnectionWizard_InsuranceValidate")
        End Select

        Return strBoltOn
    End Function

    ''' <summary>
    ''' Moves to the tab that holds products of the type: the bolt-ons tab for options and services,
    ''' and the product tab for the other listed types. Any other type leaves the tab unchanged.
    ''' </summary>
    Private Sub SetErrorTabByProductType(ByVal iProductTypeID As Integer)
        Select Case iProductTypeID
            Case 1
                tcConectionWizard.SelectedTab = tpgProduct
            Case 2
                tcConectionWizard.SelectedTab = tpgProduct
            Case 4
                tcConectionWizard.SelectedTab = tpgBoltons
            Case 5
                tcConectionWizard.SelectedTab = tpgProduct
            Case 6
                tcConectionWizard.SelectedTab = tpgBoltons
            Case 11
                tcConectionWizard.SelectedTab = tpgProduct
        End Select

    End Sub

End Class
