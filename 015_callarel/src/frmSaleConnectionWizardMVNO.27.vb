' Checks a sale's products against the multiplicity rules of its connection definition, and drives
' the connection wizard when the user changes tabs. Two tab-change handlers run the same three
' stages. First they send a new customer through validation and save. Next they check mandatory
' fields on every tab passed when moving forward. Last they set up the credit-check, product and
' customer tabs from form state such as the e-business process IDs, connection type and
' manual-sale flag. Fields such as tpPreviousTabPage, mboolValidatedOnce, bRemainingDaysAdded and
' intExistCustomerCheck persist between calls, so each visit shapes the next, and Option Compare
' Text makes string comparisons here ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports callarel.ProductHelper
Imports System.Drawing.Color


Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase


#Region " Global Variables "

#End Region

#Region " Validate Multiplicity Of Products Of Form Fields For The Connection Definitions "

    ''' <summary>
    ''' Checks each component rule of the current definition (iConnectionDefinitionID) against the
    ''' value IsProductInConnection returns for that component's product type. Only components whose
    ''' ProductTypeID equals iProductTypeID can fail. Each failure appends one line to
    ''' sMandatoryMissingList and makes the result False. The list is ByRef, so messages from
    ''' several calls build up in the caller's string. A definition with no components returns True.
    ''' </summary>
    Private Function ValidateMultiplicityProductsForProductType(ByVal iProductTypeID As Integer, ByRef sMandatoryMissingList As String) As Boolean
        Try
            ' Starts True and is only ever lowered, so one failing component fails the whole check
            ' while the loop still collects every message.
            ValidateMultiplicityProductsForProductType = True
            Dim drConnectionDef As DataRow
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drConnectionDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            ' The filter is built from the integer ID; if the definition has no components the
            ' array is empty and the loop body never runs.
            Dim drDefinitionComponents As DataRow() = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            For Each drDefinition As DataRow In drDefinitionComponents
                ' Codes as the code treats them: 1 needs the value to be 0, 2 allows at most 1, 3
                ' accepts anything, 4 needs exactly 1, 5 needs at least 1. Example: with a value
                ' of 2, rule 2 fails (2 > 1), rule 4 fails (2 is not 1), rule 5 passes.
                Select Case drDefinition("MultiplicityID")
                    ' Not binds after the = comparison, so the test below reads (value <> 0) And
                    ' (type matches); And evaluates both sides, so IsProductInConnection runs for
                    ' every component even when the type differs.
                    Case Is = 1
                        'Return not true so user can select which product
                        If Not IsProductInConnection(drDefinition("ProductTypeID")) = 0 And drDefinition("ProductTypeID") = iProductTypeID Then
                            ' Each line is the type's error text plus the rule's resource string
                            ' and a newline, so the caller can show the whole list as one block.
                            sMandatoryMissingList = sMandatoryMissingList & GetErrorMessageByProductType(drDefinition("ProductTypeID")) & mCommon.GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate") & vbNewLine
                            ValidateMultiplicityProductsForProductType = False
                        End If
                    Case Is = 2 '01 (can be blank only once)
                        'if products more than 1 for product type then error
                        'Return not true so user can select which product
                        If IsProductInConnection(drDefinition("ProductTypeID")) > 1 And drDefinition("ProductTypeID") = iProductTypeID Then
                            sMandatoryMissingList = sMandatoryMissingList & GetErrorMessageByProductType(drDefinition("ProductTypeID")) & mCommon.GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate") & vbNewLine
                            ValidateMultiplicityProductsForProductType = False
                        End If
                    ' Any count, zero included, satisfies this rule, so it never adds a message.
                    Case Is = 3 '0n (can be blank any times)
                    Case Is = 4 '11 (must be exact one, cannot be bank, cannot add more than once)
                        'Return not true so user can selecte only one product consistantly
                        If Not IsProductInConnection(drDefinition("ProductTypeID")) = 1 And drDefinition("ProductTypeID") = iProductTypeID Then
                            sMandatoryMissingList = sMandatoryMissingList & GetErrorMessageByProductType(drDefinition("ProductTypeID")) & mCommon.GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate") & vbNewLine
                            ValidateMultiplicityProductsForProductType = False
                        End If
                    Case Is = 5 '1n (must have minimum one)
                        If IsProductInConnection(drDefinition("ProductTypeID")) < 1 And drDefinition("ProductTypeID") = iProductTypeID Then
                            sMandatoryMissingList = sMandatoryMissingList & GetErrorMessageByProductType(drDefinition("ProductTypeID")) & mCommon.GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate") & vbNewLine
                            ValidateMultiplicityProductsForProductType = False
                        End If
                End Select
            Next
            Return ValidateMultiplicityProductsForProductType
        Catch ex As Exception
            ' Errors, such as a missing column in a component row, go to the caller rather than
            ' being shown here.
            Throw ex
        End Try
    End Function

#End Region

#Region " OnTabSelectionChangedOld "
    ''' <summary>
    ''' Handles a tab change on the wizard and records the last accepted tab as a TabPages value in
    ''' tpPreviousTabPage. A new customer is sent through validation and save first. On a forward
    ''' move, mandatory fields are checked, and then the newly selected tab is prepared.
    ''' </summary>
    Private Sub OnTabSelectionChangedOld()
        Try

            Dim iCount As Integer
            Dim sMessage As String
            Dim bValidate, bValidateCurrent As Boolean
            Dim drConnectionDef As DataRow
            Dim oDaysRemain As Object

            Dim dsExistingcutomerData As DataSet

            Dim blnIsAnyButtonClick As Boolean = False

            ' A Boolean kept in the OK button's Tag; when True, the mandatory-field checks on
            ' forward moves below are skipped.
            If Not btnOK.Tag Is Nothing Then blnIsAnyButtonClick = CType(btnOK.Tag, Boolean)

            ' The gate runs unless the proofs tab is selected or the last accepted tab is the
            ' customer tab; And evaluates both comparisons.
            If tcConectionWizard.SelectedTab IsNot tpgProofs And tpPreviousTabPage <> TabPages.tpCustomer Then
                If UcCustomerPanel2.IsNewCustomer Then
                    ' The flag makes successive calls alternate while the customer stays new: one
                    ' call validates, saves and sets it, the next only clears it and returns.
                    If mboolValidatedOnce Then 'if customer already validated once then just return
                        mboolValidatedOnce = False
                        Exit Sub
                    End If
                    mboolValidatedOnce = True
                    Cursor = Cursors.WaitCursor 'timesheet 278
                    ' The customer is saved only if validation passes; either way the cursor is
                    ' restored and the method exits, so no tab setup below runs on this call.
                    If ValidateCustomerBeforeSaveUsingControl() Then
                        Call UpdateCustomerUsingControl(True)
                        'condition Added for timesheet 487 
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = False

                    End If
                    Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If

            ' Validation happens only on forward moves to a real tab (SelectedIndex is -1 when
            ' none is selected), with the retail check switched on and no button flag. Backward
            ' moves just record the new tab in the ElseIf.
            If tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired AndAlso Not blnIsAnyButtonClick Then
                sMessage = ""
                ' A jump over tabs checks each tab from the previous one up to the one before the
                ' target, advancing tpPreviousTabPage after each pass. Example: from 0 to 3, tabs
                ' 0, 1 and 2 are checked in turn; if tab 1 fails the user is put back on tab 1 and
                ' tab 2 is never checked.
                If tcConectionWizard.SelectedIndex - tpPreviousTabPage > 1 Then

                    For iCount = tpPreviousTabPage To tcConectionWizard.SelectedIndex - 1
                        bValidate = ValidateTabMandetoryFields(tpPreviousTabPage, sMessage)
                        If Not bValidate Then
                            ' A message is shown only when longer than one character, so an empty
                            ' message sends the user back silently.
                            If sMessage.Length > 1 Then mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                            tcConectionWizard.SelectedIndex = tpPreviousTabPage
                            Exit Sub
                        Else
                            tpPreviousTabPage = CType(iCount + 1, TabPages)
                        End If
                    Next
                Else
                    ' A one-step move checks only the tab being left; on failure
                    ' bNextButtonTabchange is cleared and the old tab is reselected, on success
                    ' the new index becomes the previous tab.
                    bValidateCurrent = ValidateTabMandetoryFields(tpPreviousTabPage, sMessage)
                    If Not bValidateCurrent Then
                        If sMessage.Length > 1 Then mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                        bNextButtonTabchange = False
                        tcConectionWizard.SelectedIndex = tpPreviousTabPage
                    Else
                        tpPreviousTabPage = CType(tcConectionWizard.SelectedIndex, TabPages)
                    End If
                End If
            ElseIf tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                tpPreviousTabPage = CType(tcConectionWizard.SelectedIndex, TabPages)
            End If

            ' The connections-count field is disabled here and stays disabled whatever the credit
            ' status below.
            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then 'TIMESHEET 278
                txtNumberOfConnectionsRequired.Enabled = False
                ' For tariff processes 11 and 13 the credit controls are set up; for any other
                ' process only the manual checkbox is disabled.
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then 'Bundle with handset
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        'coming back to connection then restore old values
                        CheckPreviousCreditCheckResult()
                    Else
                        ' The credit check button can only be enabled here, for a non-manual sale
                        ' with the manual box clear; the checks that follow can only disable it:
                        ' upgrade, manual sale, then a credit status value of 1 or 4.
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If
                        chkManualCreditCheckWithoutConnect.Enabled = True
                        EnableDisableCreditControls(False)
                    End If
                    If cmbCreditStatus.SelectedIndex > 0 Then
                        txtNumberOfConnectionsRequired.Enabled = False
                    Else
                        txtNumberOfConnectionsRequired.Enabled = False
                    End If
                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                        btnCreditCheck.Enabled = False
                        chkManualCreditCheckWithoutConnect.Enabled = False
                    End If
                    If bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    End If
                    ' With status 1 or 4 the button is off and the manual checkbox stays usable
                    ' only if already ticked, so it can be cleared but not newly ticked.
                    If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                        btnCreditCheck.Enabled = False
                        If Not chkManualCreditCheckWithoutConnect.Checked Then
                            chkManualCreditCheckWithoutConnect.Enabled = False
                        Else
                            chkManualCreditCheckWithoutConnect.Enabled = True
                        End If
                    End If
                Else
                    chkManualCreditCheckWithoutConnect.Enabled = False
                End If
            End If


            ' Applies only to tariff process 11 on a non-manual sale without a manual credit
            ' check; the phone fields follow the definition's IsNetworkAssignsPhoneNumber flag and
            ' upgrades keep their fields unchanged.
            If tcConectionWizard.SelectedTab Is tpgProduct Then

                If intTariffEbusinessProcessID = 11 Then
                    If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                        If dtConnectionDefinition IsNot Nothing Then
                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                ' Takes the first row with the current ID; if none matches,
                                ' indexing the empty array throws and the catch below shows the
                                ' error.
                                drConnectionDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnectionDef Is Nothing AndAlso drConnectionDef.Table.Rows.Count > 0 Then
                                    ' When the network assigns the number both boxes are cleared
                                    ' and locked, so no typed number stays on the form; otherwise
                                    ' both are enabled and the main box made writable.
                                    If drConnectionDef("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""
                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            If Me.tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = mCommon.ConnectionTypes.UPGRADE And (bRemainingDaysAdded = False) And (Not iCustomerID = 0) And (Not txtPhoneNo.Text.Trim = "") Then   'manage status start date after customer actions
                ' Remaining days for the customer's number on this network from the connection
                ' date; the result is an Object, converted for DateAdd at run time.
                oDaysRemain = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                ' Example: 30 remaining days moves the renewal picker to the date 30 days after
                ' its current value, written back through Text.
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, oDaysRemain, dtpConnectionRenewalDate.Value)  'manage status start date after customer actions
                ' Set after the date is moved, so the renewal date is extended at most once for
                ' this form, and a failed lookup is tried again on a later visit.
                bRemainingDaysAdded = True
            End If

            ' For new and migrate connections under e-business process 13, asks the web service
            ' whether the customer already has connections, once per customer ID:
            ' intExistCustomerCheck holds the last ID checked.
            If Me.tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) Then
                If intEBusinessProcessID = 13 AndAlso iCustomerID > 0 AndAlso intExistCustomerCheck <> iCustomerID Then
                    dsExistingcutomerData = Calritro.View.Common.Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, Calritro.View.Common.cSession.DealerCode)
                    ' A Nothing result leaves intExistCustomerCheck unchanged, so the lookup runs
                    ' again on the next visit to this tab.
                    If Not dsExistingcutomerData Is Nothing Then
                        ' Any row marks the customer as existing and locks that choice; the first
                        ' row's PhoneNumber fills ExistingPhoneNumber, with DBNull becoming an
                        ' empty string.
                        If dsExistingcutomerData.Tables("tblConnection").Rows.Count > 0 Then
                            UcCustomerPanel2.IsExistingCustomer = True
                            UcCustomerPanel2.EnableIsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = CStr(IIf(IsDBNull(dsExistingcutomerData.Tables("tblConnection").Rows(0).Item("PhoneNumber")) = True, "", dsExistingcutomerData.Tables("tblConnection").Rows(0).Item("PhoneNumber")))
                        Else
                            ' No rows leaves the existing-customer choice open for the user to
                            ' set.
                            UcCustomerPanel2.IsExistingCustomer = False
                            UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every error ends here and is shown to the user. Clearing the flag makes the next tab change
            ' validate the new customer again instead of skipping it.
            mboolValidatedOnce = False 'try again
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Same flow as OnTabSelectionChangedOld, with three differences. The new-customer gate is
    ''' keyed on the last tab's name. A move from the customer tab to index 2 or later first runs
    ''' ValidateTabsOnChange from index 1. The previous tab is kept both as an enum value and as a
    ''' page name, which SelectTab uses to return to it.
    ''' </summary>
    Private Sub OnTabSelectionChangedNew()
        Try

            Dim iCount As Integer
            Dim sMessage As String
            Dim bValidate, bValidateCurrent As Boolean
            Dim drConnectionDef As DataRow
            Dim oDaysRemain As Object

            Dim dsExistingcutomerData As DataSet

            Dim blnIsAnyButtonClick As Boolean = False
            If Not btnOK.Tag Is Nothing Then blnIsAnyButtonClick = CType(btnOK.Tag, Boolean)

            ' Compares tab names: tpPreviousTabPageNew against the name of the product member of
            ' TabPagesNew.
            If tcConectionWizard.SelectedTab IsNot tpgProofs And tpPreviousTabPageNew <> TabPagesNew.tpgProduct.ToString Then
                If UcCustomerPanel2.IsNewCustomer Then
                    If mboolValidatedOnce Then 'if customer already validated once then just return
                        mboolValidatedOnce = False
                        Exit Sub
                    End If
                    mboolValidatedOnce = True
                    Cursor = Cursors.WaitCursor 'timesheet 278
                    If ValidateCustomerBeforeSaveUsingControl() Then
                        UpdateCustomerUsingControl(True)
                        'condition Added for timesheet 487 
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = False

                    End If
                    Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If
            ' Example: from the customer tab to index 3, the selection moves to 1 and
            ' ValidateTabsOnChange runs; only if it returns True is index 3 selected again,
            ' otherwise the user stays on tab 1.
            If tpPreviousTabPage = TabPages.tpCustomer And tcConectionWizard.SelectedIndex >= 2 Then
                Dim currentIndex = tcConectionWizard.SelectedIndex
                tcConectionWizard.SelectedIndex = 1
                If ValidateTabsOnChange() Then
                    tcConectionWizard.SelectedIndex = currentIndex
                End If
            End If

            If tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired AndAlso Not blnIsAnyButtonClick Then
                sMessage = ""
                If tcConectionWizard.SelectedIndex - tpPreviousTabPage > 1 Then

                    For iCount = tpPreviousTabPage To tcConectionWizard.SelectedIndex - 1
                        bValidate = ValidateTabMandetoryFields(tpPreviousTabPage, sMessage)
                        If Not bValidate Then
                            If sMessage.Length > 1 Then mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                            ' Goes back to the page whose name tpPreviousTabPageNew holds, which
                            ' is the page recorded when the last tab passed.
                            SelectTab()
                            Exit Sub
                        Else
                            tpPreviousTabPage = CType(iCount + 1, TabPages)
                            ' The enum is mapped through GetSelectedTab and the name of the page
                            ' at the mapped index is stored, so the enum value and name stay
                            ' paired; the next iteration checks the mapped tab.
                            tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                            tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CInt(tpPreviousTabPage)).Name
                        End If
                    Next
                Else
                    bValidateCurrent = ValidateTabMandetoryFields(tpPreviousTabPage, sMessage)
                    If Not bValidateCurrent Then
                        If sMessage.Length > 1 Then mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                        bNextButtonTabchange = False
                        tcConectionWizard.SelectedIndex = tpPreviousTabPage
                        ' A one-step failure sets SelectedIndex directly and exits, so none of the
                        ' tab setup below runs.
                        Exit Sub
                    Else
                        tpPreviousTabPage = CType(tcConectionWizard.SelectedIndex, TabPages)
                        tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                        tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CInt(tpPreviousTabPage)).Name
                    End If
                End If
            ElseIf tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                ' Backward and unvalidated moves record the new tab in both the enum and the name.
                tpPreviousTabPage = CType(tcConectionWizard.SelectedIndex, TabPages)
                tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CInt(tpPreviousTabPage)).Name
            End If

            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then 'TIMESHEET 278
                txtNumberOfConnectionsRequired.Enabled = False
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then 'Bundle with handset
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        'coming back to connection then restore old values
                        CheckPreviousCreditCheckResult()
                    Else
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            ' A manual sale forces the manual box ticked and locked; the credit
                            ' controls are then enabled whenever the box is ticked.
                            If bIsManualSale Then
                                btnCreditCheck.Enabled = False
                                chkManualCreditCheckWithoutConnect.Checked = True
                                chkManualCreditCheckWithoutConnect.Enabled = False
                            Else
                                btnCreditCheck.Enabled = False
                            End If
                        End If
                        ' Box enablement follows the sale type here; the upgrade and credit-status
                        ' rules below can still disable it.
                        chkManualCreditCheckWithoutConnect.Enabled = Not bIsManualSale
                        If chkManualCreditCheckWithoutConnect.Checked = False Then
                            EnableDisableCreditControls(False)
                        Else
                            EnableDisableCreditControls(True)
                        End If
                    End If
                    If cmbCreditStatus.SelectedIndex > 0 Then
                        txtNumberOfConnectionsRequired.Enabled = False
                    Else
                        txtNumberOfConnectionsRequired.Enabled = False
                    End If
                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                        btnCreditCheck.Enabled = False
                        chkManualCreditCheckWithoutConnect.Enabled = False
                    End If
                    If bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    End If
                    If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                        btnCreditCheck.Enabled = False
                        If Not chkManualCreditCheckWithoutConnect.Checked Then
                            chkManualCreditCheckWithoutConnect.Enabled = False
                        Else
                            chkManualCreditCheckWithoutConnect.Enabled = True
                        End If
                    End If
                Else
                    chkManualCreditCheckWithoutConnect.Enabled = False
                    ' For network 5 with ConnectionType 4 the manual box is ticked even though it
                    ' is disabled.
                    If iNetworkID = 5 And ConnectionType = 4 Then chkManualCreditCheckWithoutConnect.Checked = True
                End If
            End If


            ' Same phone-number rules as in OnTabSelectionChangedOld, keyed on the definition's
            ' IsNetworkAssignsPhoneNumber flag.
            If tcConectionWizard.SelectedTab Is tpgProduct Then

                If intTariffEbusinessProcessID = 11 Then
                    If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                        If dtConnectionDefinition IsNot Nothing Then
                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                drConnectionDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnectionDef Is Nothing AndAlso drConnectionDef.Table.Rows.Count > 0 Then
                                    If drConnectionDef("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""
                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Same one-time renewal extension as on the credit path: lookup first, then the flag.
            If Me.tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = mCommon.ConnectionTypes.UPGRADE And (bRemainingDaysAdded = False) And (Not iCustomerID = 0) And (Not txtPhoneNo.Text.Trim = "") Then   'manage status start date after customer actions
                oDaysRemain = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, oDaysRemain, dtpConnectionRenewalDate.Value)  'manage status start date after customer actions
                bRemainingDaysAdded = True
            End If

            ' Same once-per-customer existing-connection lookup as in OnTabSelectionChangedOld,
            ' cached through intExistCustomerCheck.
            If Me.tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) Then
                If intEBusinessProcessID = 13 AndAlso iCustomerID > 0 AndAlso intExistCustomerCheck <> iCustomerID Then
                    dsExistingcutomerData = Calritro.View.Common.Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, Calritro.View.Common.cSession.DealerCode)
                    If Not dsExistingcutomerData Is Nothing Then
                        If dsExistingcutomerData.Tables("tblConnection").Rows.Count > 0 Then
                            UcCustomerPanel2.IsExistingCustomer = True
                            UcCustomerPanel2.EnableIsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = CStr(IIf(IsDBNull(dsExistingcutomerData.Tables("tblConnection").Rows(0).Item("PhoneNumber")) = True, "", dsExistingcutomerData.Tables("tblConnection").Rows(0).Item("PhoneNumber")))
                        Else
                            UcCustomerPanel2.IsExistingCustomer = False
                            UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            mboolValidatedOnce = False 'try again
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "Select Tab"
    ''' <summary>
    ''' Selects the page whose name tpPreviousTabPageNew holds, matched against the TabPagesNew
    ''' member names without regard to case; a name matching none of the five leaves the selection
    ''' unchanged.
    ''' </summary>
    Private Sub SelectTab()
        Try
            Select Case tpPreviousTabPageNew
                Case TabPagesNew.tpgProduct.ToString
                    tcConectionWizard.SelectedTab = tpgProduct
                Case TabPagesNew.tpgCustomer.ToString
                    tcConectionWizard.SelectedTab = tpgCustomer
                Case TabPagesNew.tpgBoltons.ToString
                    tcConectionWizard.SelectedTab = tpgBoltons
                Case TabPagesNew.tpgProofs.ToString
                    tcConectionWizard.SelectedTab = tpgProofs
                Case TabPagesNew.tpgCreditCheck.ToString
                    tcConectionWizard.SelectedTab = tpgCreditCheck
            End Select
        Catch ex As Exception
            ' Passes any error up to OnTabSelectionChangedNew, whose catch shows it to the user.
            Throw ex
        End Try
    End Sub

#End Region

End Class
