' Handles the connection wizard's events for insurance, SIM, tariff option and service selection,
' phone number validation, tab switching and customer search. A selected product is kept as the
' Product that AddProduct returns, stored in the ItemData of its list item, and ItemData is
' cleared when the product is deselected. Every add or remove is followed by CalculateGP and then
' CalculateDealValue. The credit-check and prepay-registration success flags, together with
' intEBusinessProcessID, decide whether a change must first cancel the network registration. That
' cancellation runs while a progress window shows on a separate thread, coordinated through
' gbAbortPregressThread and gsProgressMessage.
Option Compare Text

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase


    Private Sub cmbInsurance_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInsurance.SelectedIndexChanged
        ' Index 0 of cmbInsurance is the "no insurance" entry, and any other index takes the
        ' selection path. Resetting to 0 from code raises this event again, and that second pass
        ' runs the clearing branch at the end.
        Dim dRetailPrice, dPromoPrice As Decimal
        Dim iEBusinessProcessID, iSelectedIndex, iSupplierID, iProductInsuranceID As Integer
        ' Stays at -1, the same value AddProduct receives in its other unused price slots, unless
        ' the chosen insurance is the product already on the deal.
        Dim dTradePrice As Decimal = -1

        Try

            iSelectedIndex = cmbInsurance.SelectedIndex

            If iSelectedIndex Then
                iProductInsuranceID = CType(cmbInsurance.Items(iSelectedIndex), cListItems).ID
                ' Choosing a different insurance than the deal's stored product sets miDealItemID
                ' to 0. That value later lets the insurance dialog appear, because it is only
                ' shown when miDealItemID <= 0.
                If miDealProductID <> iProductInsuranceID Then
                    miDealItemID = 0
                Else
                    ' Re-selecting the deal's own insurance keeps the trade price of the Product
                    ' already stored on the item.
                    dTradePrice = CType(CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData, Product).pPrice
                End If

                ' Loading an existing connection uses GetSupplier, and interactive edits use
                ' GetRestrictedSupplier. Whatever prices these calls leave in dRetailPrice and
                ' dPromoPrice are what AddProduct receives.
                If bIsLoadingConnection Then
                    iSupplierID = GetSupplier(iProductInsuranceID, dRetailPrice, dPromoPrice)
                Else
                    iSupplierID = GetRestrictedSupplier(iProductInsuranceID, dRetailPrice, 0, dPromoPrice)
                End If
                ' A supplier ID of 0 means no supplier fits this connection, so the selection is
                ' rolled back to index 0 and the totals are recomputed.
                If iSupplierID = 0 Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "salestar connect")
                    cmbInsurance.SelectedIndex = 0
                    Call CalculateGP()
                    CalculateDealValue()
                    Exit Sub
                End If

                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = AddProduct(iProductInsuranceID, iSupplierID, dRetailPrice, dTradePrice, Decimal.MinusOne, False, dPromoPrice, Decimal.MinusOne, Decimal.MinusOne, -1, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne)

                Call CalculateGP()
                CalculateDealValue()


                iEBusinessProcessID = CType(CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData, Product).pEBusinessProcessID
                If bIsLoadingConnection = False Then
                    If iEBusinessProcessID > 0 Then
                        oInsurance = SetInsuranceData(iEBusinessProcessID, iProductInsuranceID, iSupplierID)
                        'show the insurance form only when adding an insurance to a deal

                        If Me.miDealItemID <= 0 Then
                            ' If the dialog closes with anything but OK, the whole insurance
                            ' selection is undone: oInsurance, the stored Product and the combo
                            ' index are reset, and the totals are recalculated.
                            Dim frm As New frmInsurance(DirectCast(oInsurance, cWCS), drSaleCustomer)
                            frm.SalestarOwner = Me
                            If (frm.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
                                oInsurance = Nothing
                                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = Nothing
                                cmbInsurance.SelectedIndex = 0
                                Call CalculateGP()
                                CalculateDealValue()
                            End If
                            ' Forms shown with ShowDialog are not disposed when they close, so the
                            ' dialog is disposed explicitly.
                            frm.Dispose()
                        End If

                    End If
                Else
                    oInsurance = SetInsuranceData()
                End If

            Else
                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = Nothing
                Call CalculateGP()
                CalculateDealValue()
            End If

        Catch ex As Exception
            ' Any failure in the steps above is shown to the user as a message and is not
            ' rethrown.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Enter runs the same checks as cmbSIM_DropDownClosed, except that a -1 selection only clears
    ''' the selected-SIM box, without touching the phone numbers or the totals.
    ''' </summary>
    Private Sub cmbSIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)


        Try

            Select Case e.KeyCode
                Case Keys.Enter

                    If Not txtSelectedSIM.Tag Is Nothing Then
                        With CType(txtSelectedSIM.Tag, Product)
                            ' If the SIM in the list matches the Product already stored in
                            ' txtSelectedSIM.Tag, the SIM dialog is not reopened.
                            If cmbSIM.SelectedValue = .pProductID Then
                                Exit Sub

                            Else
                                If cmbSIM.SelectedValue = -1 Then
                                    txtSelectedSIM.Tag = Nothing
                                    txtSelectedSIM.Text = ""
                                    Exit Sub
                                End If
                            End If

                        End With
                    End If

                    SelectSim()
            End Select

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
        End Try

    End Sub

    Private Sub cmbSIM_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.DropDownClosed
        Try
            'Check if same SIM is being selected
            If Not txtSelectedSIM.Tag Is Nothing Then
                ' txtSelectedSIM.Tag holds the Product of the SIM currently shown. Closing the
                ' list on that same product does nothing.
                With CType(txtSelectedSIM.Tag, Product)
                    If cmbSIM.SelectedValue = .pProductID Then
                        Exit Sub
                    Else
                        ' A value of -1 means no SIM. The stored SIM, its display and both phone
                        ' number boxes are cleared, and the totals are recalculated.
                        If cmbSIM.SelectedValue = -1 Then
                            txtSelectedSIM.Tag = Nothing
                            txtSelectedSIM.Text = ""
                            txtSelectedSIM.Clear()
                            txtPhoneNo.Clear()
                            txtRePhoneNo.Clear()
                            CalculateGP()
                            CalculateDealValue()
                            Exit Sub
                        End If
                    End If
                End With
            End If

            SelectSim()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the list value is positive and the SIM dialog and trackable display
    ''' have both run. Exceptions go back to the calling handler, which shows them.
    ''' </summary>
    Private Function SelectSim() As Boolean

        Try
            SelectSim = False
            If cmbSIM.SelectedValue > 0 Then
                OnSelectSIM()
                DisplaySelectedSIMTrackables()
                SelectSim = True
                Exit Function
            End If

        Catch ex As Exception
            SelectSim = False
            Throw ex
        End Try
    End Function


    Private Sub OnSelectSIM(Optional ByVal TrackableItemID As Integer = 0)
        Try

            ' A connection definition must be chosen first, because the SIM dialog is built from
            ' iConnectionDefinitionID.
            If iConnectionDefinitionID <= 0 Then
                MsgBox("Please select a connection first", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim frm As New frmSaleConnectionSims(iConnectionDefinitionID, CInt(cmbSIM.SelectedValue), Me)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            ' After OK, an empty strSerialNo is treated as "no SIM chosen" and the selection is
            ' reset. Otherwise the SIM details are filled in from the chosen serial.
            If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                If strSerialNo.Length = 0 Then
                    strSerialNo = ""
                    cmbSIM.SelectedValue = -1
                    txtSelectedSIM.Tag = Nothing
                    txtSelectedSIM.Text = ""
                    frm.Dispose()
                    Exit Sub
                Else
                    PopulateSimDetails(False, 0D, False)
                End If



            Else
                ' Cancelling the dialog clears the serial number and the SIM selection, the same
                ' reset used for an empty serial.
                strSerialNo = ""
                cmbSIM.SelectedValue = -1
                txtSelectedSIM.Tag = Nothing
                txtSelectedSIM.Text = ""
            End If
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub tcConectionWizard_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcConectionWizard.SelectedIndexChanged
        Try
            ' The tab-change logic runs only once bTabValidated is set.
            If Me.bTabValidated Then
                OnTabSelectionChangedNew()
            End If
        Catch ex As Exception
            ' Errors are not shown to the user. They only reset mboolValidatedOnce.
            Me.mboolValidatedOnce = False
        End Try
    End Sub



    Private Sub chkTariffOptions_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkTariffOptions.ItemCheck
        Dim iNetworkVendorTransactionID, iProductTariffOptionID As Integer
        Dim drProductTariffOption As DataRow()

        ' ItemCheck fires before the check state changes, so e.NewValue is the state being
        ' applied. Both branches add a Product when the item is checked and clear it when
        ' unchecked.
        If (Me.mboolCreditCheckSucsess Or Me.mboolPrePayRegisterSucess) AndAlso Me.intEBusinessProcessID <> 13 AndAlso Me.intEBusinessProcessID <> 11 Then

            iNetworkVendorTransactionID = 0
            If Me.bIsEditConnection Then
                ' When editing, the tariff's e-business process ID is read from the matching
                ' connection row, and a DBNull becomes 0.
                drProductTariffOption = Me.dtConnection.Select("ConnectionID=" & Me.iConnectionID)
                If drProductTariffOption.Length > 0 Then
                    iNetworkVendorTransactionID = CInt(IIf(IsDBNull(drProductTariffOption(0)("TariffEBusinessProcessID")), 0, drProductTariffOption(0)("TariffEBusinessProcessID")))
                End If
            End If
            iProductTariffOptionID = CType(chkTariffOptions.Items(e.Index), cListItems).ID
            If e.NewValue = System.Windows.Forms.CheckState.Checked Then

                ' Tariff options take no supplier lookup. They always use iServiceProviderID, and
                ' every price argument is left at -1.
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct(iProductTariffOptionID, Me.iServiceProviderID, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, False, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, -1, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne)

                Call CalculateGP()
                CalculateDealValue()

                ' GetToolTip sets sToolTipTitle through its ByRef argument, so the title is
                ' assigned only after that call has run.
                Me.ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(iProductTariffOptionID, Me.sToolTipTitle))
                Me.ToolTip1.ToolTipTitle = Me.sToolTipTitle

            Else
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing
                'Calculate everything here, as performed above
                Call CalculateGP()
                CalculateDealValue()
            End If
        Else
            iProductTariffOptionID = CType(chkTariffOptions.Items(e.Index), cListItems).ID
            If e.NewValue = System.Windows.Forms.CheckState.Checked Then

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct(iProductTariffOptionID, Me.iServiceProviderID, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, False, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, -1, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne)

                Call CalculateGP()
                CalculateDealValue()
                Me.ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(iProductTariffOptionID, Me.sToolTipTitle))
                Me.ToolTip1.ToolTipTitle = Me.sToolTipTitle
            Else
                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing
                'Calculate everything here, as performed above
                Call CalculateGP()
                CalculateDealValue()
            End If
        End If

    End Sub

    Private Sub chkTariffOptions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkTariffOptions.MouseClick

        Dim drConnections As DataRow()

        Try
            ' Clicking the tariff options reruns the credit check, passing True, only under these
            ' conditions: not loading, process ID 13, editing an existing connection, not a manual
            ' sale, and a connection row with a non-empty NetworkVendorTransactionID.
            If Not Me.bIsLoadingConnection AndAlso Me.intEBusinessProcessID = 13 AndAlso Me.bIsEditConnection AndAlso Not Me.bIsManualSale Then
                If Not Me.dtConnection Is Nothing AndAlso Me.dtConnection.Rows.Count > 0 Then
                    drConnections = Me.dtConnection.Select("ConnectionID=" & Me.iConnectionID)
                    If drConnections.Length > 0 Then
                        If IIf(IsDBNull(drConnections(0)("NetworkVendorTransactionID")), "", drConnections(0)("NetworkVendorTransactionID")) <> "" Then
                            TMobileCreditCheck(True)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkTariffOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTariffOptions.MouseLeave
        ' Setting the caption to "" removes the hover text that the ItemCheck handler set.
        Me.ToolTip1.SetToolTip(chkTariffOptions, "")
        bChooseOption = False
    End Sub

    Private Sub chkServices_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkServices.ItemCheck

        Dim iProductID, iSupplierID As Integer
        Dim threadCleanup As Threading.Thread
        Dim dRetailPrice, dPromoPrice As Decimal

        ' Once a credit check or prepay registration has succeeded, and the process ID is neither
        ' 13 nor 11, changing a service needs confirmation because the registration is cancelled
        ' first.
        If (Me.mboolCreditCheckSucsess Or Me.mboolPrePayRegisterSucess) AndAlso Me.intEBusinessProcessID <> 13 AndAlso Me.intEBusinessProcessID <> 11 Then
            If (MsgBox("Changing the Services will automatically cancel the current network registration." & vbCrLf & "You will also need to perform the credit check again." & vbCrLf & "Do you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = MsgBoxResult.Yes) Then

                ' The flag is cleared before the progress thread starts and set to True once
                ' Cancle3Sale returns, so the progress window lasts for the cancellation call.
                gbAbortPregressThread = False
                gsProgressMessage = "Cancelling network registration..."
                threadCleanup = New Threading.Thread(AddressOf ShowProgressWindow)
                threadCleanup.Start()

                Call Cancle3Sale(3, "NOTRQ")

                gbAbortPregressThread = True

                ' ManuallyReset runs after the cancellation and before the service change is
                ' applied.
                Call ManuallyReset()
                iProductID = CType(chkServices.Items(e.Index), cListItems).ID

                If e.NewValue = System.Windows.Forms.CheckState.Checked Then

                    If Me.bIsLoadingConnection Then
                        iSupplierID = GetSupplier(iProductID, dRetailPrice, dPromoPrice)
                    Else
                        iSupplierID = GetRestrictedSupplier(iProductID, dRetailPrice, 0, dPromoPrice)
                    End If
                    If iSupplierID = 0 Then
                        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "salestar connect")
                        ' Changing e.NewValue in ItemCheck changes the state the item ends up
                        ' with. Here the check is refused because no supplier fits.
                        e.NewValue = System.Windows.Forms.CheckState.Unchecked
                        Call CalculateGP()
                        Call CalculateDealValue()
                        Exit Sub
                    End If

                    CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct(iProductID, iSupplierID, dRetailPrice, Decimal.MinusOne, Decimal.MinusOne, False, dPromoPrice, Decimal.MinusOne, Decimal.MinusOne, -1, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne)


                    Call CalculateGP()
                    Call CalculateDealValue()
                    Me.ToolTip1.SetToolTip(chkServices, GetToolTip(iProductID, Me.sToolTipTitle))
                    Me.ToolTip1.ToolTipTitle = Me.sToolTipTitle
                Else
                    CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing

                    'Calculate everything here, as performed above
                    Call CalculateGP()
                    Call CalculateDealValue()
                End If
            Else
                ' Answering No keeps the current state. For example, trying to check an unchecked
                ' service with a registration active leaves it unchecked, and its ItemData is not
                ' changed.
                e.NewValue = e.CurrentValue
            End If
        Else
            ' When no registration needs cancelling, a service is added or removed directly, with
            ' the same supplier rules as above.
            iProductID = CType(chkServices.Items(e.Index), cListItems).ID
            If e.NewValue = System.Windows.Forms.CheckState.Checked Then

                If Me.bIsLoadingConnection Then
                    iSupplierID = GetSupplier(iProductID, dRetailPrice, dPromoPrice)
                Else
                    iSupplierID = GetRestrictedSupplier(iProductID, dRetailPrice, 0, dPromoPrice)
                End If
                If iSupplierID = 0 Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "salestar connect")
                    e.NewValue = System.Windows.Forms.CheckState.Unchecked
                    Call CalculateGP()
                    Call CalculateDealValue()
                    Exit Sub
                End If

                CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct(iProductID, iSupplierID, dRetailPrice, Decimal.MinusOne, Decimal.MinusOne, False, dPromoPrice, Decimal.MinusOne, Decimal.MinusOne, -1, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne)


                Call CalculateGP()
                Call CalculateDealValue()
                Me.ToolTip1.SetToolTip(chkServices, GetToolTip(iProductID, Me.sToolTipTitle))
                Me.ToolTip1.ToolTipTitle = Me.sToolTipTitle
            Else
                CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing
                'Calculate everything here, as performed above
                Call CalculateGP()
                Call CalculateDealValue()
            End If
        End If

    End Sub

    Private Sub chkServices_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkServices.MouseLeave
        Me.ToolTip1.SetToolTip(chkServices, "")
    End Sub

    ''' <summary>
    ''' Finds the product row in dtProduct, sets sTitile to its Name, and returns its Description. A
    ''' null or empty description becomes a single space. If no row matches, the result is Nothing
    ''' and the title is left unchanged.
    ''' </summary>
    Private Function GetToolTip(ByVal ProductID As Integer, ByRef sTitile As String) As String
        Dim rows() As DataRow

        Try
            rows = dtProduct.Select("ProductID=" & ProductID)
            If rows.Length > 0 Then
                sTitile = CStr(rows(0)("Name"))
                ' Under Option Compare Text, this comparison with "" is case-insensitive. It only
                ' matters for non-empty values.
                GetToolTip = CStr(IIf(IsDBNull(rows(0)("Description")) Or rows(0)("Description") = "", " ", rows(0)("Description")))
            End If

        Catch ex As Exception
            ' Any lookup or conversion error also yields a single-space tip.
            GetToolTip = " "
        End Try

    End Function

    Private Sub txtPhoneNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhoneNo.Validating
        Try
            ' Disabled or read-only phone fields are not validated.
            If Not txtPhoneNo.Enabled OrElse txtPhoneNo.ReadOnly Then Exit Sub

            ' If the product tab is not showing, validation switches to it and cancels. The user
            ' can then only leave the field from the tab where it is visible.
            If Not Me.tcConectionWizard.SelectedTab Is Me.tpgProduct Then
                txtPhoneNo.Focus()
                Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                e.Cancel = True
                Exit Sub
            End If

            ' A blank number passes validation.
            If txtPhoneNo.Text.Trim = "" Then

            Else
                ' A non-blank number that fails mCommon.ValidatePhoneNumber cancels validation,
                ' which keeps focus in the field.
                If Not mCommon.ValidatePhoneNumber(txtPhoneNo.Text.Trim, True) Then
                    Me.tcConectionWizard.TabPages("tpgProduct").Select()
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lnkSrchPrevious_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSrchPrevious.LinkClicked
        Try
            ShowHideProofSearch()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Selecting fires before SelectedIndexChanged. Cancelling here when ValidateTabsOnChange fails
    ''' keeps the current tab and stops the change handler from running. Before the form has loaded,
    ''' no check is made.
    ''' </summary>
    Private Sub tcConectionWizard_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tcConectionWizard.Selecting
        If Me.bFormLoaded Then
            If Not ValidateTabsOnChange() Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub cmbTariffSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTariffSearch.SelectedIndexChanged
        Try

            ' The tariff's process ID is copied from the current intEBusinessProcessID each time a
            ' tariff is chosen.
            intTariffEbusinessProcessID = intEBusinessProcessID

            If intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13 Then
                ' For process IDs 11 and 13, upgrades disable the porting and PAC inputs and other
                ' connection types enable them. For any other ID, these controls are left as they
                ' are.
                If Me.tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                    txtExistingPortPhoneNo.Enabled = False
                    cmdOtherNetworks.Enabled = False
                    txtPACNumber.Enabled = False
                    dtpEstimatedActivationDate.Enabled = False
                    cmbTariffType.Enabled = False
                    dtpPACExpiryDate.Enabled = False
                Else
                    txtExistingPortPhoneNo.Enabled = True
                    cmdOtherNetworks.Enabled = True
                    txtPACNumber.Enabled = True
                    dtpEstimatedActivationDate.Enabled = True
                    cmbTariffType.Enabled = True
                    dtpPACExpiryDate.Enabled = True
                End If
            End If

            ' The handset-tariff restriction is refreshed for every tariff change, including IDs
            ' outside 11 and 13.
            EnableDisableHandsetTariffRestriction()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbPhoneSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPhoneSearch.SelectedIndexChanged
        Try
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Search()
        Try

            Dim dsResult As DataSet
            Dim dtResult As DataTable

            ' With a registration in place, the user may cancel the search. Choosing OK cancels
            ' the network registration only when the customer differs from the one it was made
            ' for.
            If Me.mboolCreditCheckSucsess Or Me.mboolPrePayRegisterSucess Then
                If MessageBox.Show("Changing the Customer will automatically cancel the current network registration." & vbCrLf & "You will also need to perform the credit check again.", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                If Me.mintRegisteredCustomerID <> Me.iCustomerID Then
                    Me.mboolAddressHistorySucsessfullyCreated = False
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    Dim threadCleanup As New Threading.Thread(AddressOf ShowProgressWindow)
                    threadCleanup.Start()

                    ' This path passes the current iNetworkID, whereas the service handler passes
                    ' a fixed 3.
                    Call Cancle3Sale(Me.iNetworkID, "NOTRQ")

                    gbAbortPregressThread = True
                    Call ManuallyReset()
                End If
            End If

            ' Session credentials are attached to the shared web service object before the
            ' customer search call.
            Dim oAuth As New Calritro.View.Common.ws.cSalestarAuthentication
            oAuth.UserName = Calritro.View.Common.cSession.UserName
            oAuth.Password = Calritro.View.Common.cSession.Password
            Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oAuth
            Dim dd As Calritro.View.Common.ws.wsMain = Calritro.View.Common.Common.oWS
            ' Searches by surname, postcode and mobile number, scoped to the logged-in employee
            ' and dealer code. The other filters are passed as empty, zero or false, with a fixed
            ' early date.
            dsResult = dd.CustomerSearchForDisplay("", Me.UcCustomerSearch1.Surname, "", "", "", New Date(1800, 1, 1), "", True, Me.UcCustomerSearch1.PostCode, "", "", 0, Me.UcCustomerSearch1.MobileNo, "", 0, Calritro.View.Common.cSession.LogedInEmployeeID, Calritro.View.Common.cSession.DealerCode, "", False, 0, 0, False)
            dtResult = dsResult.Tables(0)

            ' No match opens the add-customer form, prefilled with the searched surname and
            ' postcode.
            If dtResult.Rows.Count = 0 Then
                Dim frm As New frmCustomerAdd()
                With frm
                    .LastName = Me.UcCustomerSearch1.Surname
                    .PostCode = Me.UcCustomerSearch1.PostCode
                    .SalesPersonID = 0
                    .EnableAddPersonalAndB2BCustomers = False
                    .CheckCreditTerms = False
                End With
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()
            Else

                Dim frm As New frmCustomerSearchSimple(True, 0)
                frm.SalestarOwner = Me
                frm.SalesPersonID = 0
                frm.EnableAddPersonalAndB2BCustomers = False
                frm.CheckCreditTerms = False
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.SearchResult = dsResult
                frm.Postcode = Me.UcCustomerSearch1.PostCode
                frm.LastName = Me.UcCustomerSearch1.Surname
                frm.MobileNo = UcCustomerSearch1.MobileNo
                ' Exactly one match is selected straight away without showing the search form.
                ' Several matches open it as a dialog so the user can choose.
                If dtResult.Rows.Count = 1 Then
                    frm.OnLoad()
                    frm.OnSelectClicked()
                Else
                    Call frm.ShowDialog()
                End If
                frm.Dispose()
            End If

        Catch ex As Exception
            ' Err.Description reports the exception caught here, so the user sees a message and
            ' the search ends.
            mCommon.MsgBox(Err.Description, MsgBoxStyle.OkOnly, "salestar connect")
            Exit Sub
        End Try
    End Sub

End Class
