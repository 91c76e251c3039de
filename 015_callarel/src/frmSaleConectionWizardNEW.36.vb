' Handles the sale-connection wizard's choices of insurance, SIM, tariff options and services,
' plus phone validation, tab navigation and customer search. Most product choices are stored as
' the result of AddProduct in the ItemData of the chosen cListItems entry, and clearing ItemData
' to Nothing drops that product from the deal. After each change, CalculateGP and
' CalculateDealValue are called again to refresh the totals. Shared flags such as
' bIsLoadingConnection, bIsEditConnection, mboolCreditCheckSucsess and mboolPrePayRegisterSucess
' decide how a supplier is looked up and whether a change must first cancel an existing network
' registration. Option Compare Text makes the = and <> string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common.cSession
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.PDFGenarator
Imports System.Threading
Imports System.ComponentModel
Imports calritro.cardtransaction.cardinfo

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Shared by the tariff options and services lists; its title is taken from sToolTipTitle after
    ''' each GetToolTip call.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents UcCustomerSearch1 As Calritro.View.UserControls.ucCustomerSearch

    ''' <summary>
    ''' Filled ByRef by GetToolTip with the product's Name and then copied to ToolTip1.ToolTipTitle,
    ''' so it holds the name of the most recently checked product.
    ''' </summary>
    Private sToolTipTitle As String

#Region "Declare Variables"

    ''' <summary>
    ''' Reset to False when the pointer leaves the tariff options list.
    ''' </summary>
    Private bChooseOption As Boolean

#End Region

    ''' <summary>
    ''' Gates tab validation in tcConectionWizard_Selecting; while it is False, every tab switch is
    ''' allowed without calling ValidateTabsOnChange.
    ''' </summary>
    Private bFormLoaded As Boolean
    ''' <summary>
    ''' While False, a tab change does not run OnTabSelectionChangedNew.
    ''' </summary>
    Private bTabValidated As Boolean
    ''' <summary>
    ''' Index 0 is the no-insurance entry, and every other item carries its product ID in ID. For
    ''' example, picking item 2 with ID 57 when miDealProductID is also 57 keeps miDealItemID and
    ''' reuses the price already stored on that item. With any other ID, miDealItemID becomes 0 and
    ''' the price stays -1.
    ''' </summary>
    Private Sub cmbInsurance_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim deInsurancePrice As Decimal = -1
            Dim iSelectedIndex As Integer
            Dim iInsuranceProductID As Integer
            Dim iSupplierID As Integer
            Dim deProductPrice As Decimal
            Dim deCostPrice As Decimal
            Dim iEBusinessProcessId As Integer
            Dim frm As frmInsurance

            iSelectedIndex = cmbInsurance.SelectedIndex

            If iSelectedIndex <> 0 Then
                iInsuranceProductID = CType(cmbInsurance.Items(iSelectedIndex), cListItems).ID
                ' Choosing a product other than the deal's own insurance zeroes miDealItemID, and
                ' that later forces the insurance dialog to open.
                If miDealProductID <> iInsuranceProductID Then
                    miDealItemID = 0
                Else
                    deInsurancePrice = CType(CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData, Product).pPrice
                End If
                ' While an existing connection is loading, the plain supplier lookup is used; for
                ' a live user change the restricted lookup is used. Both fill deProductPrice and
                ' deCostPrice ByRef.
                If bIsLoadingConnection Then
                    iSupplierID = GetSupplier(iInsuranceProductID, deProductPrice, deCostPrice)
                Else
                    iSupplierID = GetRestrictedSupplier(iInsuranceProductID, deProductPrice, 0, deCostPrice)
                End If

                ' A supplier ID of 0 means no supplier fits this connection, so the selection
                ' falls back to the no-insurance entry and the totals are recalculated.
                If iSupplierID = 0 Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                    cmbInsurance.SelectedIndex = 0
                    CalculateGP()
                    CalculateDealValue()
                    Return
                End If
                ' AddProduct returns the Product that is read back below for its
                ' pEBusinessProcessID, so this assignment must come before that read.
                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = AddProduct( _
                                iInsuranceProductID, iSupplierID, deProductPrice, deInsurancePrice, -1, False, deCostPrice, -1, -1, -1, -1, -1, -1, -1)
                CalculateGP()
                CalculateDealValue()
                iEBusinessProcessId = CType(CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData, Product).pEBusinessProcessID
                ' The insurance data dialog is only offered for a live selection whose product has
                ' a positive e-business process ID. While loading, SetInsuranceData is called with
                ' no arguments instead.
                If Not bIsLoadingConnection Then
                    If iEBusinessProcessId > 0 Then
                        oInsurance = SetInsuranceData(iEBusinessProcessId, iInsuranceProductID, iSupplierID)

                        ' A positive miDealItemID means this insurance already belongs to the
                        ' deal, so the dialog is skipped.
                        If miDealItemID <= 0 Then
                            frm = New frmInsurance(oInsurance, drSaleCustomer)
                            frm.CalritroOwner = Me
                            ' Any result other than OK discards the insurance data and the stored
                            ' product, resets the combo to the no-insurance entry and
                            ' recalculates.
                            If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                oInsurance = Nothing
                                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = Nothing
                                cmbInsurance.SelectedIndex = 0
                                CalculateGP()
                                CalculateDealValue()
                            End If
                            frm.Dispose()
                        End If
                    End If
                Else
                    oInsurance = SetInsuranceData()
                End If
            Else
                ' Selecting the no-insurance entry removes any product held on that item.
                CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = Nothing
                CalculateGP()
                CalculateDealValue()
            End If

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#Region "Sim Operations"

    ''' <summary>
    ''' Only the Enter key is acted on. When a SIM is already held in txtSelectedSIM.Tag, pressing
    ''' Enter on the same product ID does nothing.
    ''' </summary>
    Private Sub cmbSIM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            Select Case e.KeyCode
                Case Keys.Enter
                    If Not txtSelectedSIM.Tag Is Nothing Then
                        If cmbSIM.SelectedValue = CType(txtSelectedSIM.Tag, Product).pProductID Then Exit Sub
                        ' A SelectedValue of -1 clears the chosen SIM. Unlike DropDownClosed, this
                        ' path leaves the phone numbers and totals untouched.
                        If Not cmbSIM.SelectedValue = -1 Then
                            SelectSim()

                        Else
                            txtSelectedSIM.Tag = Nothing
                            txtSelectedSIM.Text = ""
                        End If
                    Else
                        SelectSim()
                    End If
            End Select
        Catch Exp As Exception
            MsgBox(Exp.Message.ToUpper, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rules as the Enter key. Closing the list on the -1 entry also clears both
    ''' phone number boxes and recalculates the totals.
    ''' </summary>
    Private Sub cmbSIM_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Not txtSelectedSIM.Tag Is Nothing Then
                If cmbSIM.SelectedValue = CType(txtSelectedSIM.Tag, Product).pProductID Then Exit Sub
                If Not cmbSIM.SelectedValue = -1 Then
                    SelectSim()
                Else
                    txtSelectedSIM.Tag = Nothing
                    txtSelectedSIM.Text = ""
                    txtSelectedSIM.Clear()
                    txtPhoneNo.Clear()
                    txtRePhoneNo.Clear()
                    CalculateGP()
                    CalculateDealValue()
                End If
            Else
                SelectSim()
            End If
        Catch Exp As Exception
            MsgBox(Exp.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a positive SIM value was selected and processed. A value of 0 or -1
    ''' returns False without opening the SIM dialog.
    ''' </summary>
    Private Function SelectSim() As Boolean

        Dim bReturn As Boolean = False
        Try

            If cmbSIM.SelectedValue > 0 Then
                OnSelectSIM()
                DisplaySelectedSIMTrackables()
                bReturn = True
            End If
        Catch exp As Exception
            bReturn = False
            ' Rethrown so that the calling event handler shows the message.
            Throw exp
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Needs a connection definition, because the SIM dialog is built from iConnectionDefinitionID,
    ''' the current SIM value and the fulfilment site.
    ''' </summary>
    Private Sub OnSelectSIM(Optional ByVal TrackableItemID As Integer = 0)
        Try

            If iConnectionDefinitionID <= 0 Then
                MsgBox("Please select a connection first", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim ofrm As New frmSaleConnectionSims(iConnectionDefinitionID, cmbSIM.SelectedValue, Me)
            ofrm.CalritroOwner = Me
            ofrm.StartPosition = FormStartPosition.CenterScreen
            ofrm.FulfillmentSiteID = iFullFillmentSiteID
            If ofrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' An OK result with an empty strSerialNo is treated like a cancel: the SIM combo
                ' returns to -1 and the selected SIM is cleared.
                If strSerialNo.Length = 0 Then
                    strSerialNo = ""
                    cmbSIM.SelectedValue = -1
                    txtSelectedSIM.Tag = Nothing
                    txtSelectedSIM.Text = ""
                    Exit Sub
                Else
                    ' Only a non-empty serial number leads to the SIM details being filled in.
                    PopulateSimDetails(False, 0, False)
                End If
            Else
                strSerialNo = ""
                cmbSIM.SelectedValue = -1
                txtSelectedSIM.Tag = Nothing
                txtSelectedSIM.Text = ""
            End If
            ofrm.Dispose()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Exceptions here are not shown to the user; they only reset mboolValidatedOnce.
    ''' </summary>
    Private Sub tcConectionWizard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If bTabValidated Then

                OnTabSelectionChangedNew()

            End If
        Catch exp As Exception
            mboolValidatedOnce = False
        End Try
    End Sub

#Region "Tariff Options"

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so e.NewValue is the state about to be
    ''' applied. Tariff options use iServiceProviderID as the supplier and -1 for every price,
    ''' rather than looking up a supplier.
    ''' </summary>
    Private Sub chkTariffOptions_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' Both branches add or remove the tariff product in the same way. The first, used after a
        ' successful credit check or prepay registration on a process other than 11 or 13, also
        ' reads the saved tariff process ID when an existing connection is being edited.
        If (mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True) _
                AndAlso intEBusinessProcessID <> 13 AndAlso intEBusinessProcessID <> 11 Then
            Dim iTariffEBusinesProcessID As Integer = 0

            If bIsEditConnection Then
                ' Get the previously selected tariff e-business process ID (if any)
                Dim drows() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)
                If drows.Length > 0 Then
                    ' A null TariffEBusinessProcessID is read as 0.
                    iTariffEBusinesProcessID = IIf(IsDBNull(drows(0).Item("TariffEBusinessProcessID")), 0, drows(0).Item("TariffEBusinessProcessID"))
                End If
            End If
            Dim iTariffProductID As Integer

            ' e.Index identifies the item being toggled, and its ID is the tariff product ID.
            iTariffProductID = CType(chkTariffOptions.Items(e.Index), cListItems).ID
            If e.NewValue = CheckState.Checked Then

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct( _
                                        iTariffProductID, iServiceProviderID, -1, -1, -1, False, -1, -1, -1, -1, -1, -1, -1, -1)
                CalculateGP()
                CalculateDealValue()
                ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(iTariffProductID, sToolTipTitle))
                ToolTip1.ToolTipTitle = sToolTipTitle
            Else

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing
                CalculateGP()
                CalculateDealValue()
            End If
        Else

            Dim iTariffProductID As Integer

            iTariffProductID = CType(chkTariffOptions.Items(e.Index), cListItems).ID


            If e.NewValue = CheckState.Checked Then

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct( _
                                            iTariffProductID, iServiceProviderID, -1, -1, -1, False, -1, -1, -1, -1, -1, -1, -1, -1)
                CalculateGP()
                CalculateDealValue()
                ToolTip1.SetToolTip(chkTariffOptions, GetToolTip(iTariffProductID, sToolTipTitle))
                ToolTip1.ToolTipTitle = sToolTipTitle
            Else

                CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing

                CalculateGP()
                CalculateDealValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When editing a non-manual sale on process 13 that is not loading, a click reruns the credit
    ''' check with True, but only if the saved connection row has a non-empty
    ''' NetworkVendorTransactionID.
    ''' </summary>
    Private Sub chkTariffOptions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If Not bIsLoadingConnection AndAlso intEBusinessProcessID = 13 Then
                If bIsEditConnection AndAlso Not bIsManualSale Then
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        Dim drows() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)
                        If drows.Length > 0 Then
                            If IIf(IsDBNull(drows(0).Item("NetworkVendorTransactionID")), "", drows(0).Item("NetworkVendorTransactionID")) <> "" Then
                                TMobileCreditCheck(True)
                            End If
                        End If
                    End If

                End If
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the tooltip so that product details do not linger after the pointer leaves.
    ''' </summary>
    Private Sub chkTariffOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip1.SetToolTip(chkTariffOptions, "")

        bChooseOption = False
    End Sub
#End Region


    ''' <summary>
    ''' After a successful credit check or prepay registration on a process other than 11 or 13,
    ''' changing a service needs confirmation, because it cancels the registration and requires a
    ''' new credit check.
    ''' </summary>
    Private Sub chkServices_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        If (mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True) _
                AndAlso intEBusinessProcessID <> 13 AndAlso intEBusinessProcessID <> 11 Then
            If MsgBox("Changing the Services will automatically cancel the current network registration." & vbNewLine _
                    & "You will also need to perform the credit check again." & vbNewLine & "Do you want to continue?", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = MsgBoxResult.Yes Then
                ' Cancel the current network registration

                gbAbortPregressThread = False
                gsProgressMessage = "Cancelling network registration..."
                Dim newThread As New Thread(AddressOf ShowProgressWindow)
                newThread.Start()
                Cancle3Sale(3, "NOTRQ")
                gbAbortPregressThread = True
                ManuallyReset()

                Dim iServiceProductID As Integer
                Dim iSupplierID As Integer
                Dim deProctPrice As Decimal
                Dim deCostPrice As Decimal
                iServiceProductID = CType(chkServices.Items(e.Index), cListItems).ID

                ' The supplier is resolved the same way as for insurance, with the price and cost
                ' filled ByRef.
                If e.NewValue = CheckState.Checked Then

                    If bIsLoadingConnection Then
                        iSupplierID = GetSupplier(iServiceProductID, deProctPrice, deCostPrice)
                    Else
                        iSupplierID = GetRestrictedSupplier(iServiceProductID, deProctPrice, 0, deCostPrice)
                    End If

                    If iSupplierID = 0 Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                        ' Because ItemCheck applies e.NewValue after this handler returns, setting
                        ' Unchecked keeps the service off when no supplier fits.
                        e.NewValue = CheckState.Unchecked
                        CalculateGP()
                        CalculateDealValue()
                        Exit Sub
                    End If
                    CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct( _
                                                                                iServiceProductID, iSupplierID, deProctPrice, -1, -1, False, deCostPrice, -1, -1, -1, -1, -1, -1, -1)

                    CalculateGP()
                    CalculateDealValue()

                    ToolTip1.SetToolTip(chkServices, GetToolTip(iServiceProductID, sToolTipTitle))
                    ToolTip1.ToolTipTitle = sToolTipTitle

                Else

                    CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing

                    CalculateGP()
                    CalculateDealValue()


                End If
            Else
                ' Answering No restores the current state, so the check change is undone and the
                ' registration is kept.
                e.NewValue = e.CurrentValue
            End If
        Else

            Dim iServiceProductID As Integer
            Dim iSupplierID As Integer
            Dim deProctPrice As Decimal
            Dim deCostPrice As Decimal

            ' With no registration to protect, the same supplier lookup and product update run
            ' without a prompt.
            iServiceProductID = CType(chkServices.Items(e.Index), cListItems).ID

            If e.NewValue = CheckState.Checked Then
                If bIsLoadingConnection Then
                    iSupplierID = GetSupplier(iServiceProductID, deProctPrice, deCostPrice)
                Else
                    iSupplierID = GetRestrictedSupplier(iServiceProductID, deProctPrice, 0, deCostPrice)
                End If


                If iSupplierID = 0 Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                    e.NewValue = CheckState.Unchecked
                    CalculateGP()
                    CalculateDealValue()
                    Exit Sub
                End If
                CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct( _
                                                                            iServiceProductID, iSupplierID, deProctPrice, -1, -1, False, deCostPrice, -1, -1, -1, -1, -1, -1, -1)

                CalculateGP()
                CalculateDealValue()
                ToolTip1.SetToolTip(chkServices, GetToolTip(iServiceProductID, sToolTipTitle))
                ToolTip1.ToolTipTitle = sToolTipTitle
            Else

                CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing
                CalculateGP()
                CalculateDealValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the services tooltip when the pointer leaves.
    ''' </summary>
    Private Sub chkServices_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip1.SetToolTip(chkServices, "")
    End Sub

    ' Returns the tooltip text for the given product and sets its title
    Private Function GetToolTip(ByVal ProductID As Integer, ByRef sTitile As String) As String
        ' When the description is null or empty, a single space is returned. Any exception also
        ' yields a space. The title is only set when a matching product row exists.
        Try
            Dim drows() As DataRow = dtProduct.Select("ProductID=" & ProductID)
            If drows.Length > 0 Then
                sTitile = drows(0).Item("Name")
                Return IIf(IsDBNull(drows(0).Item("Description")) Or drows(0).Item("Description") = "", " ", drows(0).Item("Description"))
            End If
        Catch exp As Exception
            Return " "
        End Try
    End Function

    ''' <summary>
    ''' Validation is skipped for a disabled or read-only box. If focus leaves from another tab, the
    ''' product tab is brought back and validation is cancelled so that the number stays in focus.
    ''' </summary>
    Private Sub txtPhoneNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            If Not txtPhoneNo.Enabled OrElse txtPhoneNo.ReadOnly Then Exit Sub
            If Not tcConectionWizard.SelectedTab Is tpgProduct Then

                txtPhoneNo.Focus()
                tcConectionWizard.SelectedTab = tpgProduct
                e.Cancel = True
                Exit Sub
            End If

            ' An empty number is accepted here.
            If txtPhoneNo.Text.Trim = "" Then
                Exit Sub
            End If

            ' An invalid number cancels validation, which keeps focus in the box.
            If Not ValidatePhoneNumber(txtPhoneNo.Text.Trim, True) Then
                tcConectionWizard.TabPages("tpgProduct").Select()
                e.Cancel = True
                Exit Sub
            End If

        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the proof search panel.
    ''' </summary>
    Private Sub lnkSrchPrevious_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ShowHideProofSearch()

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' After the form has loaded, a tab switch is cancelled whenever ValidateTabsOnChange fails,
    ''' which keeps the user on the current tab.
    ''' </summary>
    Private Sub tcConectionWizard_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        If bFormLoaded Then
            If Not ValidateTabsOnChange() Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub cmbTariffSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmbTariffSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The process ID is copied from the current connection each time the tariff changes, and
            ' again once ProductIDs has added the tariff and set the process from it.
            intTariffEbusinessProcessID = intEBusinessProcessID

            ' Port-in fields are only adjusted for process 11 or 13. On an upgrade they are
            ' disabled, for other connection types they are enabled, and other process IDs leave
            ' them as they are.
            If intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13 Then
                If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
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

            ' Runs for every tariff change, whatever the process ID.
            EnableDisableHandsetTariffRestriction()

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' A handset change refreshes the same handset and tariff restriction as a tariff change.
    ''' </summary>
    Private Sub cmbPhoneSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            EnableDisableHandsetTariffRestriction()

        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Warns first when a credit check or prepay registration has succeeded; choosing Cancel stops
    ''' before any search is made.
    ''' </summary>
    Private Sub Search()
        Try
            Dim drSearchResult As DataSet
            Dim dt As DataTable
            Dim oCalritroAuthentication As ws.cCalritroAuthentication
            If mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True Then
                If MessageBox.Show("Changing the Customer will automatically cancel the current network registration." & vbNewLine _
                    & "You will also need to perform the credit check again.", "calritro connect", MessageBoxButtons.OKCancel, _
                    MessageBoxIcon.Information) = DialogResult.Cancel Then
                    Exit Sub
                End If

                ' The registered customer

                If mintRegisteredCustomerID <> iCustomerID Then
                    ' The registration is only cancelled, and address history marked as not
                    ' created, when the registered customer differs from the current iCustomerID.
                    mboolAddressHistorySucsessfullyCreated = False

                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    Dim newThread As New Thread(AddressOf ShowProgressWindow)
                    newThread.Start()
                    Cancle3Sale(iNetworkID, "NOTRQ")

                    gbAbortPregressThread = True


                    ManuallyReset()

                End If
            End If


            ' Session credentials are attached to the web service before the search call.
            oCalritroAuthentication = New ws.cCalritroAuthentication

            oCalritroAuthentication.UserName = cSession.UserName
            oCalritroAuthentication.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = oCalritroAuthentication
            ' Of the search criteria, only the surname, postcode and mobile number come from the
            ' search control; the employee ID and dealer code come from the session.
            drSearchResult = oWS.CustomerSearchForDisplay("", UcCustomerSearch1.Surname, "", "", "", New Date(1800, 1, 1), "", True, UcCustomerSearch1.PostCode, "", "", 0, UcCustomerSearch1.MobileNo, "", 0, cSession.LogedInEmployeeID, cSession.DealerCode, "", False, 0, 0, False)
            dt = drSearchResult.Tables(0)
            ' No match opens the add-customer form, prefilled with the surname and postcode.
            If dt.Rows.Count = 0 Then
                Dim ofrm As New frmCustomerAdd
                With ofrm
                    .LastName = UcCustomerSearch1.Surname
                    .PostCode = UcCustomerSearch1.PostCode()
                    .SalesPersonID = 0
                    .EnableAddPersonalAndB2BCustomers = False
                    .CheckCreditTerms = False
                End With
                ofrm.CalritroOwner = Me
                ofrm.StartPosition = FormStartPosition.CenterScreen
                ofrm.ShowDialog()
                ofrm.Dispose()
            Else
                Dim ofrm As New frmCustomerSearchSimple(True, 0)
                ofrm.CalritroOwner = Me
                ofrm.SalesPersonID = 0
                ofrm.EnableAddPersonalAndB2BCustomers = False
                ofrm.CheckCreditTerms = False

                ofrm.StartPosition = FormStartPosition.CenterScreen
                ofrm.SearchResult = drSearchResult
                ofrm.Postcode = UcCustomerSearch1.PostCode
                ofrm.LastName = UcCustomerSearch1.Surname
                ofrm.MobileNo = UcCustomerSearch1.MobileNo
                ' For example, one matching row is selected directly through OnLoad and
                ' OnSelectClicked without showing the dialog. Two or more rows show the list so
                ' the user can choose.
                If dt.Rows.Count = 1 Then
                    ofrm.OnLoad()
                    ofrm.OnSelectClicked()
                Else
                    ofrm.ShowDialog()
                End If
                ofrm.Dispose()
            End If
        Catch Exp As Exception
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

End Class
