' Handles the events of a connection sale wizard form: the connection date drives the renewal and
' billing dates, choosing a SIM opens a SIM dialog, a tab change resets control visibility by
' connection type, and choosing insurance or tariff options attaches products and recalculates GP.
' Selected products are kept on the list items' ItemData, and CalculateGP is called after each
' change to them. Some handlers share flags in pairs: blChangeAltered is set when the connection
' date changes and consumed when it loses focus, and bRenDateFocused is set on mouse down on the
' renewal date and cleared when it loses focus. GetAvailableSocs creates the network service
' client and its two Authentication objects on first use and reuses them from fields.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Control validation tasks for the control dtpConnectionDate
    ''' </summary>
    Private Sub dtpConnectionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.ValueChanged
        ' Any failure while deriving dates is shown in a critical message box and not passed on,
        ' so a bad value leaves the renewal and billing dates as they were.
        Try
            ' The renewal date is only derived when a duration in months is known. With
            ' iConnectionDuration = 12 and a connection on the 15th, the renewal falls on the 15th
            ' a year later. DateAdd clamps to the month end, so the 31st plus one month gives the
            ' last day of the next month.
            If iConnectionDuration > 0 Then
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)
                'remainig days to stay as uncapped
                If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                    ' For upgrades the days still left on the current connection are added after
                    ' the months. A renewal on the 15th with 10 remaining days becomes the 25th.
                    ' The Object result is converted by DateAdd.
                    Dim lRemianingdays As Object = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                    ' The result is assigned through Text, so the Date is turned into a string and
                    ' parsed back by the picker.
                    dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, lRemianingdays, dtpConnectionRenewalDate.Value)
                    ' Records that the renewal date now includes the extra days, so other code of
                    ' the class can tell it apart from a plain month count.
                    bRemainingDaysAdded = True
                End If
                ' Tells dtpConnectionDate_Leave that a real date change happened, so leaving the
                ' control may show the GP change message.
                blChangeAltered = True
            End If
            ' New connections default the billing date to three days after the connection date, in
            ' dd-MMM-yyyy form: a connection on the 15th bills on the 18th. When editing, the
            ' stored billing date is kept.
            If Not bIsEditConnection Then DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
            If Not bIsEditConnection Then DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Control validation tasks for the control dtpConnectionDate
    ''' </summary>
    Private Sub dtpConnectionDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.Leave
        Try
            ' The Leave handler only acts once per change: the flag is cleared here, so leaving
            ' again without a new value change exits at once.
            If blChangeAltered Then
                blChangeAltered = False
            Else
                Exit Sub
            End If

            ' The GP notice appears only when a connection definition is chosen, bDisplayGP is set
            ' and bStopValidateDate is not.
            If iConnectionDefinitionID > 0 Then
                If bDisplayGP And Not bStopValidateDate Then mCommon.MsgBox(mCommon.GetResourceString("frmConnectionWizard_GP_Change"), MsgBoxStyle.Information, "salestar connect")
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Control validation tasks for the control dtpConnectionRenewalDate
    ''' </summary>
    Private Sub dtpConnectionRenewalDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpConnectionRenewalDate.Leave


        ' Clearing this makes the next mouse down on the renewal date check the user right again.
        bRenDateFocused = False

    End Sub

    ''' <summary>
    ''' Control validation tasks for the control dtpConnectionRenewalDate
    ''' </summary>
    Private Sub dtpConnectionRenewalDate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpConnectionRenewalDate.MouseDown

        Try
            ' The right is checked only once per visit to the control. Without the flag, each
            ' click would repeat the check.
            If Not bRenDateFocused Then
                bRenDateFocused = True
                ' A user without the right has focus moved to the billing date, so the renewal
                ' date cannot be edited with the mouse.
                If Not frmUserRightsValidate.VerifyUserRight(1160, 2, cSession.LogedInEmployeeID, True) Then
                    dtpConnectionRenewalDate.Refresh()
                    DtpBillingDate.Focus()
                    Exit Sub
                Else
                    dtpConnectionRenewalDate.Focus()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub DtpBillingDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpBillingDate.ValueChanged

        Try
            ' Whenever the billing date changes, dteBillingdate receives the connection date's
            ' value as a dd-MMM-yyyy string.
            dteBillingdate = Format(dtpConnectionDate.Value, "dd-MMM-yyyy")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' This handler is wired to both the tariff search key down and the serial box key up. Both
    ''' paths test only txtScanSerial, so Enter in the tariff search also starts a scan when the
    ''' serial box holds text.
    ''' </summary>
    Private Sub txtScanSerial_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTariffSearch.KeyDown, txtScanSerial.KeyUp

        Try
            ' The serial is trimmed for the test, so a box holding only spaces does not start a
            ' scan.
            If e.KeyCode = Keys.Enter And txtScanSerial.Text.Trim <> "" Then
                OnSerialNoScan()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub txtSacnProductCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSacnProductCode.KeyUp

        Try
            ' The code is trimmed before it is handed to ScanInBarCode.
            If e.KeyCode = Keys.Enter And txtSacnProductCode.Text <> "" Then
                ScanInBarCode(txtSacnProductCode.Text.Trim)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub cmbSIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSIM.KeyDown
        Try

            ' Only Enter is acted on. Other keys just move through the combo.
            Select Case e.KeyCode
                Case Keys.Enter

                    ' If the combo still points at the SIM already chosen, nothing happens, so the
                    ' SIM dialog is not opened twice for the same product.
                    If txtSelectedSIM.Tag IsNot Nothing Then
                        If cmbSIM.SelectedValue = CType(txtSelectedSIM.Tag, Product).pProductID Then Exit Sub

                        '16.11.2010: fixed startsell credit check failure if you change connectiondate after selecting a SIM
                        If cmbSIM.SelectedValue = -1 Then
                            txtSelectedSIM.Tag = Nothing
                            txtSelectedSIM.Text = ""
                            Exit Sub
                        End If
                    End If
                    SelectSim()
            End Select

        Catch ex As Exception
            ' Errors here appear in upper case as an information box, not as a critical one.
            mCommon.MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
        End Try
    End Sub

    Private Sub cmbSIM_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.DropDownClosed

        Try
            If txtSelectedSIM.Tag IsNot Nothing Then
                ' Same guard as the Enter path: an unchanged selection does nothing.
                If cmbSIM.SelectedValue = CType(txtSelectedSIM.Tag, Product).pProductID Then Exit Sub

                '16.11.2010: fixed startsell credit check failure if you change connectiondate after selecting a SIM
                If cmbSIM.SelectedValue = -1 Then
                    ' Closing the list on "no SIM" also clears both phone number boxes. GP is then
                    ' recalculated, since the SIM no longer counts.
                    txtSelectedSIM.Tag = Nothing
                    txtSelectedSIM.Text = ""               'not to enter text same time when drop down close 
                    txtSelectedSIM.Clear()
                    txtPhoneNo.Clear()
                    txtRePhoneNo.Clear()

                    CalculateGP()
                    Exit Sub
                End If
            End If
            SelectSim()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''fixed startsell credit check failure if you first change connectiondate,then select SIM.
    Private Function SelectSim() As Boolean
        ' Returns True only when a positive SIM value was processed. The callers in this file
        ' discard the result.
        Dim blnflag As Boolean = False
        Try
            ' Zero, -1 or no selection skips the SIM dialog and leaves the swap-delay controls as
            ' they are.
            If cmbSIM.SelectedValue > 0 Then
                OnSelectSIM(0)
                DisplaySelectedSIMTrackables()
                blnflag = True
                ' The swap-delay controls appear only for UPGRADE or MIGRATE connections that have
                ' a positive upgrade type. Every other case hides them.
                If (tConnectionType = mCommon.ConnectionTypes.UPGRADE AndAlso cmbUpgradeType.SelectedValue > 0) Or (tConnectionType = mCommon.ConnectionTypes.MIGRATE AndAlso cmbUpgradeType.SelectedValue > 0) Then
                    SimSwapDelayCtrlVisibility(True)
                Else
                    SimSwapDelayCtrlVisibility(False)
                End If

            End If
        Catch ex As Exception
            blnflag = False
            ' Errors are passed to the calling event handler, which shows the message box.
            Throw ex
        End Try
        Return blnflag

    End Function

    Private Sub OnSelectSIM(Optional ByVal TrackableItemID As Integer = 0)

        Try
            ' A SIM can only be picked against a connection definition. Without one, the user is
            ' told and nothing changes.
            If iConnectionDefinitionID <= 0 Then
                mCommon.MsgBox("Please select a connection first", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim sim As callarel.frmSaleConnectionSims
            ' The dialog gets the definition, the chosen SIM value and this form. strSerialNo is
            ' read once the dialog closes.
            sim = New frmSaleConnectionSims(iConnectionDefinitionID, cmbSIM.SelectedValue, Me)

            sim.SalestarOwner = Me

            sim.StartPosition = FormStartPosition.CenterScreen
            If sim.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sim.Dispose()
                ' An OK with an empty serial is treated like a cancel: the SIM combo, tag and text
                ' are all reset.
                If strSerialNo.Length = 0 Then
                    strSerialNo = ""
                    cmbSIM.SelectedValue = -1
                    txtSelectedSIM.Tag = Nothing
                    txtSelectedSIM.Text = ""
                Else
                    ' A serial came back, so the SIM details are filled in from it.
                    PopulateSimDetails(False, 0, False)
                End If
            Else
                ' Cancel resets the serial and the SIM selection, so no partial SIM stays on the
                ' sale.
                strSerialNo = ""
                cmbSIM.SelectedValue = -1
                txtSelectedSIM.Tag = Nothing
                txtSelectedSIM.Text = ""
                sim.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Sub SimSwapDelayCtrlVisibility(ByVal flag As Boolean)
        ' Showing the delay combo narrows cmbSIM from 541 to 465 pixels, making 76 pixels of room.
        ' It also selects the first delay. Hiding it restores the width and clears the selection.
        If flag Then
            lblSimSwapDelay.Visible = True
            cmbSimSwapDelay.Visible = True
            cmbSIM.Size = New System.Drawing.Size(465, 21)
            cmbSimSwapDelay.SelectedIndex = 0
        Else
            lblSimSwapDelay.Visible = False
            cmbSimSwapDelay.Visible = False
            cmbSIM.Size = New System.Drawing.Size(541, 21)
            cmbSimSwapDelay.SelectedIndex = -1
        End If
    End Sub

    Private Sub tcConectionWizard_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcConectionWizard.SelectedIndexChanged
        Try

            ' VB Select Case does not fall through, so the empty NEW_BUY case changes no
            ' visibility. Only TOPUP runs the hiding block below.
            Select Case tConnectionType


                Case mCommon.ConnectionTypes.UPGRADE
                    chkExistingCustomerf.Visible = True        ' FROM 2.02 CONNECTION MUST BE ENABLED IN ALL TABS
                    chkExistingCustomerf.Enabled = True
                    txtExistingPhonef.Visible = True

                    pnlExistingCustomerToNetwork.Visible = True
                    pnlExistingMobile.Visible = True
                    chkSharer.Visible = Me.chkExistingCustomerf.Checked
                    lblMandUpgradeType.Visible = chkExistingCustomerf.Checked

                    lblMandUpgradeType.Visible = True
                    ' For upgrades the existing-mobile label follows the existing-customer check
                    ' box.
                    If chkExistingCustomerf.Checked Then
                        lblExMobilef.Visible = True
                    Else
                        lblExMobilef.Visible = False
                    End If

                Case mCommon.ConnectionTypes.MIGRATE
                    chkExistingCustomerf.Visible = True
                    chkExistingCustomerf.Enabled = True
                    txtExistingPhonef.Visible = True

                    pnlExistingCustomerToNetwork.Visible = True
                    pnlExistingMobile.Visible = True

                    lblMandUpgradeType.Visible = chkExistingCustomerf.Checked

                    ' For migrations both the mandatory upgrade-type label and the existing-mobile
                    ' label follow the check box.
                    If chkExistingCustomerf.Checked Then
                        lblMandUpgradeType.Visible = True
                        lblExMobilef.Visible = True
                    Else
                        lblMandUpgradeType.Visible = False
                        lblExMobilef.Visible = False
                    End If

                    Exit Select

                'IN TOPUP & NEW BUY editcustomerdatails button not needed
                Case ConnectionTypes.NEW_BUY

                Case ConnectionTypes.TOPUP
                    chkExistingCustomerf.Visible = False        ' FROM 2.02 CONNECTION MUST BE ENABLED IN ALL TABS
                    txtExistingPhonef.Visible = False
                    pnlExistingCustomerToNetwork.Visible = False
                    pnlExistingMobile.Visible = False
                    ' The sharer box stays visible only if a credit check made it visible.
                    If Not SharerCheckVisibledByCreditCheck Then chkSharer.Visible = False
                    Label19f.Visible = False
                    lblMandUpgradeType.Visible = True
                    SplitContainer1.Panel1Collapsed = False
                    SplitContainer1.Panel1.Show()
                    ' The new filter group is shown only when the upgrade type is EE_NETWORK_ID.
                    ' Any other type shows GroupBox4.
                    If cmbUpgradeType.SelectedValue = EE_NETWORK_ID Then
                        GrpFilterNew.Visible = True
                        GroupBox4.Visible = False
                    Else
                        GrpFilterNew.Visible = False
                        GroupBox4.Visible = True
                    End If
            End Select


            ' Tab-change processing runs only once the tabs have been validated.
            If bTabValidated Then
                OnTabSelectionChangedNew()
            End If

            Dim iUpgradeTypeID As Integer
            ' With no upgrade type selected, iUpgradeTypeID stays 0.
            If Not cmbUpgradeType.SelectedItem Is Nothing Then
                iUpgradeTypeID = cmbUpgradeType.SelectedValue
            End If

            'check only when connection type is upgrade/upgrade/1&1 amend
            'Get new supplier generated after change and renew S2S
            If (tConnectionType <> mCommon.ConnectionTypes.UPGRADE Or (tConnectionType = mCommon.ConnectionTypes.UPGRADE AndAlso iUpgradeTypeID <> EE_NETWORK_ID)) AndAlso tcConectionWizard.SelectedTab IsNot Nothing AndAlso tcConectionWizard.SelectedTab.Name = tpgBoltons.Name AndAlso strVendorTransactionID <> "" AndAlso cmbTariffSearch.Tag IsNot Nothing Then
                Dim bGetServices As Boolean = GetServices(True)

                Try
                    ' Deposit errors are swallowed so the tab switch still completes.
                    CalculateDeposit()

                Catch ex As Exception

                End Try

            End If
            ' The session's existing phone number and existing-customer flag are copied to both
            ' the customer panel and this form's controls, so both views agree after each tab
            ' change.
            UcCustomerPanel2.txtExistingPhone.Text = ExistingPhoneNoForSession
            txtExistingPhonef.Text = ExistingPhoneNoForSession
            UcCustomerPanel2.chkExistingCustomer.Checked = bExistingCustomerToNetWork
            chkExistingCustomerf.Checked = bExistingCustomerToNetWork
            ' Proofs are saved only when the grid has rows. Filtering and colouring by valid-till
            ' date always run.
            If dgvProofField.Rows.Count > 0 Then
                SaveOrAddProof(False)
            End If

            FilterProof()
            ColourProofGridByCheckingProofValidTillDate()
            fromTabEvent = True
            fromTabEvent = False
            ' Each tab change returns the three option radio buttons to these choices.
            rbtFreeBoosters.Checked = True
            rbtServices.Checked = True
            rbtFeatures.Checked = True

        Catch ex As Exception
            ' Errors here show no message. They only reset mboolValidatedOnce.
            mboolValidatedOnce = False
        End Try

    End Sub
    ''' <summary>
    ''' Runs only for EE_NETWORK_ID. It stores the upgrade SOCs the network service returns in
    ''' resultSocs.
    ''' </summary>
    Private Sub GetAvailableSocs()
        Dim dsSOC As DataSet
        Try
            If NetworkID = EE_NETWORK_ID Then
                ' The service URL and login come from the first row of the e-business process
                ' table. They are read once and cached with the client, so an empty table throws
                ' here and the error is shown.
                If service Is Nothing Then
                    dsSOC = Common.oWS.EBusinessProcessList(EE_EBUSINESS_PROCESS_ID, cSession.DealerCode)
                    strWsTPointNetwrokServiceURL = dsSOC.Tables("tblEBusinessProcess").Rows(0).Item("AddressToSend").ToString
                    strWsTPointNetwrokServiceUserName = dsSOC.Tables("tblEBusinessProcess").Rows(0).Item("LoginID").ToString
                    strWsTPointNetwrokServicePassword = dsSOC.Tables("tblEBusinessProcess").Rows(0).Item("Password").ToString
                    service = New NetworkService()
                    service.Url = strWsTPointNetwrokServiceURL
                End If
                ' The network authentication holds the dealer ID found for this network, and is
                ' built only once.
                If netAuth Is Nothing Then
                    Dim dsNetAuth As DataSet = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
                    netAuth = New Authentication()
                    netAuth.DealerCode = dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
                End If
                If serAuth Is Nothing Then
                    serAuth = New Authentication()
                    serAuth.DealerCode = cSession.DealerCode
                    serAuth.UserName = strWsTPointNetwrokServiceUserName
                    serAuth.Password = strWsTPointNetwrokServicePassword
                End If
                ' The list is recreated on every call, before the request is sent.
                listAvailSocs = New List(Of AvailableSOCs)()
                If Not (serAuth Is Nothing And netAuth Is Nothing) Then
                    objAvailableSocs = New AvailableSOCs()
                    Dim oTable As DataTable = CType(cmbTariffSearch.DataSource, DataView).ToTable()
                    ' The price plan is the selected tariff's NetworkProductCode as found in the
                    ' combo's data. If no row matches, it is Nothing.
                    Dim strPricePlan As String = oTable.AsEnumerable().Where(Function(row) CStr(row("NetworkProductCode")) = CStr(cmbTariffSearch.SelectedValue)).Select(Function(row) CStr(row("NetworkProductCode"))).FirstOrDefault
                    Dim strExistingTelNo As String
                    ' The phone number comes from the new-number box or the existing-phone combo.
                    ' When editing, the combo's text is used; otherwise the PhoneNumber of the
                    ' selected row. With neither radio checked it stays Nothing.
                    If rbtNewPhoneNo.Checked Then
                        strExistingTelNo = txtNewPhoneNumber.Text
                    ElseIf rbtExistingPhone.Checked Then
                        If bIsEditConnection Then
                            strExistingTelNo = cmbCalritroExistingPhoneNo.Text
                        Else
                            Dim dr As DataRow = CType(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView).Row
                            strExistingTelNo = dr.Item("PhoneNumber")
                        End If
                    End If
                    ' The vendor transaction ID is sent as both the transaction and the
                    ' application number.
                    objAvailableSocs.TransactionID = strVendorTransactionID
                    objAvailableSocs.ApplicationNumber = strVendorTransactionID
                    objAvailableSocs.ExistingCTN = strExistingTelNo
                    objAvailableSocs.PricePlan = strPricePlan
                    resultSocs = service.FetchAvailableSOCsForUpgrade(NetworkID, objAvailableSocs, serAuth, netAuth)

                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''change in the logic of gp
    Private Sub cmbInsurance_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInsurance.SelectedIndexChanged

        Try
            Dim dGain As Decimal
            Dim sSupplier As Decimal
            ' -1 tells AddProduct to use its own price. Only reselecting the deal's own product
            ' reuses that product's price.
            Dim miInsuranceSalestarPrice As Decimal = Decimal.MinusOne 'default value would be -1 for non EE insurance products

            Dim miIndex As Integer
            Dim miSelectedID As Integer 'add ProductID instead of InventoryItemID

            miIndex = cmbInsurance.SelectedIndex

            ' Index 0 is the "no insurance" entry. Choosing it clears the attached product and
            ' recalculates GP.
            If miIndex <> 0 Then
                miSelectedID = DirectCast(cmbInsurance.Items(miIndex), cListItems).ID 'get ProductID from Item ProductID
                ' Picking a product other than the deal's resets miDealItemID to 0, which later
                ' makes the insurance dialog open.
                If miDealProductID <> miSelectedID Then
                    miDealItemID = 0
                Else
                    miInsuranceSalestarPrice = CType(DirectCast(cmbInsurance.Items(miIndex), cListItems).ItemData, Product).pPrice
                End If

                'get suppliers from either static (for network services) or dynamic supplier restriction (for 1 and 1 amend service)
                Dim iSupp As Integer
                ' Loading an existing connection uses the plain supplier lookup. Interactive
                ' choices use the restricted one, with a 0 argument.
                If bIsLoadingConnection Then
                    iSupp = GetSupplier(miSelectedID, dGain, sSupplier)
                Else
                    iSupp = GetRestrictedSupplier(miSelectedID, dGain, 0, sSupplier)
                End If
                'if no supplier then stop
                If iSupp = 0 Then
                    ' No supplier (0) rejects the choice. Setting SelectedIndex to 0 raises this
                    ' handler again, and that run clears the item's product.
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "salestar connect")
                    cmbInsurance.SelectedIndex = 0
                    CalculateGP()
                    Exit Sub
                End If

                'do not replace price if loading existing product
                'pPrice  is both pricePaid (by salestar) and pCharged i.e SalestarPrice and CustomerPrice

                DirectCast(cmbInsurance.Items(miIndex), cListItems).ItemData = AddProduct(miSelectedID, iSupp, dGain, miInsuranceSalestarPrice, -1D, False, sSupplier, -1D, -1D, -1, -1D, -1D, -1D, -1D)

                CalculateGP()
                ' The product's e-business process ID decides whether insurance data is needed.
                ' Only values above 0 set up insurance here.
                Dim i As Integer = CType(DirectCast(cmbInsurance.Items(miIndex), cListItems).ItemData, Product).pEBusinessProcessID
                'initialise insurance object when connection tab is selected.

                If Not bIsLoadingConnection Then
                    If i > 0 Then
                        oInsurance = SetInsuranceData(i, miSelectedID, iSupp)
                        ' The insurance dialog opens only when no deal item exists. Anything but
                        ' OK drops the insurance and resets the combo to index 0.
                        If miDealItemID <= 0 Then
                            Dim objInsurance As New frmInsurance(oInsurance, drSaleCustomer)
                            objInsurance.SalestarOwner = Me
                            If objInsurance.ShowDialog <> Windows.Forms.DialogResult.OK Then

                                oInsurance = Nothing
                                DirectCast(cmbInsurance.Items(miIndex), cListItems).ItemData = Nothing
                                'it should be fine if it is user intended rather than added by default
                                cmbInsurance.SelectedIndex = 0
                                CalculateGP()
                            End If

                            objInsurance.Dispose()
                        End If
                    End If
                Else
                    ' While loading, insurance data is set up with no arguments, whatever the
                    ' product's process ID.
                    oInsurance = SetInsuranceData()

                End If
            Else
                DirectCast(cmbInsurance.Items(miIndex), cListItems).ItemData = Nothing
                CalculateGP()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub chkTariffOptions_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkTariffOptions.ItemCheck

        ' ItemCheck fires before the check state changes, so e.NewValue gives the state being
        ' entered. Both branches attach a product built by AddProduct, with -1 defaults, when an
        ' option is checked, and clear it when unchecked, recalculating GP each time. This first
        ' branch also looks up the old tariff process for edited connections after a successful
        ' credit check or prepay registration.
        If (mboolCreditCheckSucsess Or mboolPrePayRegisterSucess) AndAlso intEBusinessProcessID <> 13 AndAlso intEBusinessProcessID <> 11 AndAlso intEBusinessProcessID <> EE_EBUSINESS_PROCESS_ID Then
            Dim iOldTariffEBusinessProcess As Integer = 0
            Dim drCon() As DataRow
            If bIsEditConnection Then
                ' A DBNull TariffEBusinessProcessID counts as 0.
                drCon = dtConnection.Select("ConnectionID=" & iConnectionID)
                If drCon.Length > 0 Then
                    iOldTariffEBusinessProcess = IIf(IsDBNull(drCon(0)("TariffEBusinessProcessID")), 0, drCon(0)("TariffEBusinessProcessID"))
                End If
            End If
            Dim intTariffOptionProductID As Integer
            intTariffOptionProductID = CType(chkTariffOptions.Items(e.Index), cListItems).ID
            If e.NewValue = CheckState.Checked Then
                ' checked
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct(intTariffOptionProductID, iServiceProviderID, -1D, -1D, -1D, False, -1D, -1D, -1D, -1, -1D, -1D, -1D, -1D)

                CalculateGP()
                ' The tooltip describes the option just checked. Unchecking does not change it.
                ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(intTariffOptionProductID, sToolTipTitle))
                ToolTip1.ToolTipTitle = sToolTipTitle
            Else
                ' unchecked
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing

                CalculateGP()

            End If
        Else
            Dim intTariffOptionProductID As Integer

            intTariffOptionProductID = CType(chkTariffOptions.Items(e.Index), cListItems).ID

            If e.NewValue = CheckState.Checked Then
                ' checked

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct(intTariffOptionProductID, iServiceProviderID, -1D, -1D, -1D, False, -1D, -1D, -1D, -1, -1D, -1D, -1D, -1D)

                CalculateGP()
                ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(intTariffOptionProductID, sToolTipTitle))
                ToolTip1.ToolTipTitle = sToolTipTitle

            Else
                ' unchecked
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing

                CalculateGP()

            End If
        End If



    End Sub

    Private Sub chkTariffOptions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkTariffOptions.MouseClick
        Try

            Dim drCon() As DataRow
            ' A click re-runs the EE credit check only for an EE process that is not loading. The
            ' sale must be an edited, non-manual one whose stored connection has a
            ' NetworkVendorTransactionID. A DBNull ID counts as empty.
            If Not bIsLoadingConnection AndAlso intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                If bIsEditConnection AndAlso Not bIsManualSale Then
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        drCon = dtConnection.Select("ConnectionID=" & iConnectionID)
                        If drCon.Length > 0 Then
                            If IIf(IsDBNull(drCon(0)("NetworkVendorTransactionID")), "", drCon(0)("NetworkVendorTransactionID")) <> "" Then
                                EECreditCheck(True)
                            End If
                        End If
                    End If
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub chkTariffOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTariffOptions.MouseLeave


        ' Leaving the list clears the option tooltip and resets bChooseOption.
        ToolTip1.SetToolTip(chkTariffOptions, "")
        bChooseOption = False

    End Sub

End Class
