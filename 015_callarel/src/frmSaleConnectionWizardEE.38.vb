' Handles the user events of one part of a multi-tab sale connection wizard: checking services,
' product tooltips, phone number validation, tab-change gating, tariff choice, type pickers in the
' proof grid and filtering the services grid. The handlers share form-level state that other parts
' of the class fill, such as the connection type, the previous-tab markers, the credit status
' combo and the product and service tables. A tab change passes its checks in a fixed order: tab
' validation, bank details, capture of the existing phone number, saving the customer when the
' proofs page is left, and then the credit-check gate. Option Compare Text makes the string
' comparisons in this file case-insensitive, so the "True"/"False" and "Y" checks below ignore
' case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Data.SqlClient


Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    '' LOGIC - Grouping of Upgrade and New into one type

    Private Sub chkServices_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkServices.ItemCheck
        ' The process ID is set on every check change, before the supplier lookup and AddProduct
        ' run.
        intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID
        Dim mdMrc, mdRc As Decimal
        Dim miServiceID As Integer
        Dim iPath As Integer
        ' Each list item is a cListItems whose ID is the service. Its ItemData holds the product
        ' added for it, so a checked item carries data and an unchecked one carries Nothing.
        miServiceID = CType(Me.chkServices.Items(e.Index), cListItems).ID
        If e.NewValue = CheckState.Checked Then
            Dim iSupplierID As Integer
            ' While a saved connection is loading, GetSupplier is used. Otherwise
            ' GetRestrictedSupplier is called with a zero argument. Both receive mdMrc and mdRc,
            ' which are then passed on to AddProduct.
            If bIsLoadingConnection Then
                iSupplierID = GetSupplier(miServiceID, mdMrc, mdRc)
            Else
                iSupplierID = GetRestrictedSupplier(miServiceID, mdMrc, 0, mdRc)
            End If
            ' A supplier ID of zero means no supplier fits. Setting e.NewValue to Unchecked
            ' reverts the click before the list applies it, and gross profit is recalculated
            ' before the handler leaves.
            If iSupplierID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "salestar connect")
                e.NewValue = CheckState.Unchecked

                Call CalculateGP()
                Exit Sub


            End If

            ' The record returned by AddProduct is stored on the list item, so unchecking can drop
            ' the product simply by clearing ItemData.
            CType(Me.chkServices.Items(e.Index), cListItems).ItemData = AddProduct(miServiceID, iSupplierID, mdMrc, -1, -1, _
                                               False, mdRc, -1, -1, -1, -1, -1, -1, -1)

            ' CalculateGP runs after ItemData changes, in every branch of this handler.
            Call CalculateGP()
            ' GetToolTip fills sToolTipTitle by reference, so the title is set from the looked-up
            ' product name after the call returns.
            ToolTip1.SetToolTip(chkServices, GetToolTip(miServiceID, sToolTipTitle))
            ToolTip1.ToolTipTitle = sToolTipTitle

        Else

            ' Unchecking drops the product kept for this service before gross profit is
            ' recalculated.
            CType(Me.chkServices.Items(e.Index), cListItems).ItemData = Nothing
            Call CalculateGP()

        End If
    End Sub

    Private Sub chkServices_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkServices.MouseLeave
        ' An empty string removes the tooltip for the list once the mouse leaves it.
        ToolTip1.SetToolTip(chkServices, "")
    End Sub

    ''' Referes to the DataRow in the DataTable dtProducts to get the tooltip for the Originally selected product.
    Private Function GetToolTip(ByVal ProductID As Integer, ByRef sTitile As String) As String
        ' The product is found with a DataTable.Select filter, for example "ProductID=42". The
        ' function sets sTitile to the row's Name and returns its Description, or a single space
        ' when the description is null or empty. When no row matches, nothing is returned; when
        ' the lookup throws, a single space is returned.
        Dim drProductInfo As DataRow()
        Try
            drProductInfo = dtProduct.Select("ProductID=" & ProductID)
            If drProductInfo.Length > 0 Then
                sTitile = drProductInfo(0)("Name")

                Return (IIf(IsDBNull(drProductInfo(0)("Description")) Or drProductInfo(0)("Description") = "", " ", drProductInfo(0)("Description")))
            End If
        Catch ex As Exception
            Return " "
        End Try


    End Function


    Private Sub txtPhoneNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhoneNo.Validating
        Try
            ' Only an editable phone box is validated; a disabled or read-only box never blocks
            ' focus.
            If Not (txtPhoneNo.Enabled AndAlso Not txtPhoneNo.ReadOnly) Then
                Exit Sub
            End If

            ' When another tab is showing, the product tab is brought forward and the focus change
            ' is cancelled, so the user sees the field being validated.
            If Not Me.tcConectionWizard.SelectedTab Is Me.tpgProduct Then
                txtPhoneNo.Focus()
                Me.tcConectionWizard.SelectedTab = Me.tpgProduct
                e.Cancel = True
                Exit Sub
            End If

            ' An empty number is accepted; only a non-empty number goes through
            ' ValidatePhoneNumber. Any exception is swallowed, leaving e.Cancel as it stood.
            If txtPhoneNo.Text.Trim = "" Then

            ElseIf Not ValidatePhoneNumber(txtPhoneNo.Text.Trim, True) Then
                Me.tcConectionWizard.TabPages("tpgProduct").Select()
                e.Cancel = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lnkSrchPrevious_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSrchPrevious.LinkClicked
        Try
            ' Errors from toggling the proof search are shown to the user instead of propagating.
            Call ShowHideProofSearch()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    Private Sub tcConectionWizard_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tcConectionWizard.Selecting

        ' Nothing is checked until bFormLoaded is set, so tab changes made during setup pass
        ' freely.
        If bFormLoaded Then

            ' Moving to any tab past index 3, or leaving the customer page, needs
            ' ValidateTabsOnChange to pass. If leaving the customer page fails, the edit button is
            ' clicked so the customer opens for correction.
            If e.TabPageIndex > 3 Or tpPreviousTabPage = TabPages.tpCustomer Then


                If Not ValidateTabsOnChange() Then

                    e.Cancel = True
                    If tpPreviousTabPage = TabPages.tpCustomer Then
                        Me.btnEditCustomer.PerformClick()
                    End If
                    Exit Sub
                End If
            End If

            ' The bank details must be both validated and valid before any page change: checked again, as
            ' the customer page's validation does, where the customer's reload took the stored flags.
            If Not (Me.UcCustomerPanel2.mbBankValided And Me.UcCustomerPanel2.mbBankValid) Then ValidateBankDetails()
            ' ValidateBankDetails runs only when either flag is false. If the flags still fail
            ' afterwards, the customer tab is selected and the change is cancelled.
            If Not (Me.UcCustomerPanel2.mbBankValided And Me.UcCustomerPanel2.mbBankValid) Then
                Me.tcConectionWizard.TabPages("tpgCustomer").Select()
                e.Cancel = True
                Exit Sub
            End If

            ' The existing phone number is copied into session fields on every tab change that
            ' reaches this point. A blank box clears both fields.
            If Not (Me.UcCustomerPanel2.txtExistingPhone.Text.Trim = "") Then
                ExistingPhoneNoForSession = Me.UcCustomerPanel2.txtExistingPhone.Text.Trim
                bExistingCustomerToNetWork = True
            Else
                ExistingPhoneNoForSession = String.Empty
                bExistingCustomerToNetWork = False
            End If

            ' tpPreviousTabPageNew holds the page being left (under Mono SelectedTab is already the page
            ' being entered); this branch runs when leaving the proofs page, and the customer is saved
            ' only if validation passes.
            If tpPreviousTabPageNew = tpgProofs.Name Then
                If Not ValidateCustomerBeforeSaveUsingControl() Then
                    e.Cancel = True
                    Exit Sub
                Else
                    UpdateCustomerUsingControl(True)
                End If
            End If

            ' Unless the page being left is the customer, proofs or credit-check page, a credit
            ' status other than 1 or 3 blocks the move and sends the user to the credit-check
            ' page. Both handlers are detached while SelectedTab is set in code, so that
            ' assignment does not re-enter this handler, and then they are reattached.
            If Not (tpPreviousTabPageNew = tpgCustomer.Name OrElse tpPreviousTabPageNew = tpgProofs.Name OrElse tpPreviousTabPageNew = tpgCreditCheck.Name) AndAlso cmbCreditStatus.SelectedValue <> 1 AndAlso cmbCreditStatus.SelectedValue <> 3 Then
                MsgBox("Complete credit check to proceed.", MsgBoxStyle.Information, "salestar connect")
                RemoveHandler Me.tcConectionWizard.SelectedIndexChanged, AddressOf Me.tcConectionWizard_SelectedIndexChanged
                RemoveHandler Me.tcConectionWizard.Selecting, AddressOf Me.tcConectionWizard_Selecting
                Me.tcConectionWizard.SelectedTab = tpgCreditCheck
                AddHandler Me.tcConectionWizard.SelectedIndexChanged, AddressOf Me.tcConectionWizard_SelectedIndexChanged
                AddHandler Me.tcConectionWizard.Selecting, AddressOf Me.tcConectionWizard_Selecting
                e.Cancel = True

            ElseIf e.TabPageIndex = 4 Then
                ' For tab index 4, the extra work runs only when the credit status is 1. An
                ' upgrade on the EE network that is not kept as the original loads its available
                ' SOCs first.
                If cmbCreditStatus.SelectedValue = 1 Then

                    '' LOGIC : Loads the proper SOC tab when the EE Tab is selected
                    If Me.tConnectionType = ConnectionTypes.UPGRADE Then
                        If cmbUpgradeType.SelectedValue = EE_NETWORK_ID AndAlso bUpgradeAsOriginal = False Then
                            GetAvailableSocs()
                        End If
                    End If

                    ' Marking the product page as the previous page makes ValidateTabsOnChange
                    ' check it as the page being left.
                    tpPreviousTabPage = TabPages.tpProduct
                    If Not ValidateTabsOnChange() Then
                        e.Cancel = True
                    End If

                End If

            End If

            ' For a new or upgrade connection with a saved customer (ID above zero), the
            ' customer's existing phone numbers are loaded when SelectedTab is the credit-check
            ' page, and their combo takes focus.
            If (Me.tConnectionType = ConnectionTypes.UPGRADE Or Me.tConnectionType = ConnectionTypes.NEW_) AndAlso CType(sender, TabControl).SelectedTab.Name = tpgCreditCheck.Name AndAlso Me.iCustomerID > 0 Then
                LoadCalritroExistingPhoneNo()
                cmbCalritroExistingPhoneNo.Select()
            End If
        End If
    End Sub

    Private Sub cmbTariffSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTariffSearch.SelectedIndexChanged
        Try
            Me.intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID
            ' The threshold check runs only when SelectedValue is an Int32. Nothing or any other
            ' type skips straight to the control updates.
            If Not Me.cmbTariffSearch.SelectedValue Is Nothing AndAlso Me.cmbTariffSearch.SelectedValue.GetType().ToString = "System.Int32" Then

                Dim drSelectedplanRowByUser As DataRow()
                ' The selected tariff's product row comes from the cached product table, and its
                ' VSApplyMRCThreshold flag decides whether the Max MRC check applies.
                drSelectedplanRowByUser = cSession.dsCache.Tables("tblProduct").Select("ProductID= '" & Me.cmbTariffSearch.SelectedValue & "'")
                Dim mdPricePlanForProduct As Object
                Dim bTariffMRCPriceMatchedWithSelectedTariff As Boolean
                If drSelectedplanRowByUser.Length > 0 Then
                    ApplyMRCThreshold = drSelectedplanRowByUser(0)("VSApplyMRCThreshold")

                    '' LOOP THROUGH THE PRICEPLANS TO GET THE MRC OF THE SELECTED PRIVEPLAN
                    If Not pubResultTariff Is Nothing Then

                        ' The rental charge is taken from the price plan whose code equals the
                        ' row's VSTariffCode. It is Nothing when no plan matches; more than one
                        ' match throws, and the Catch shows the error.
                        mdPricePlanForProduct = (From pricePlan In pubResultTariff
                                      Where pricePlan.PricePlanCode = drSelectedplanRowByUser(0)("VSTariffCode")
                                      Select pricePlan.RentalRentalCharge).SingleOrDefault()


                        If ApplyMRCThreshold = "Y" Then

                            ' TryParse only tests the charge; its parsed value is discarded. An
                            ' unparseable charge leaves the handler without the control updates
                            ' and CalCulateMRC below.
                            If mdPricePlanForProduct IsNot Nothing AndAlso Decimal.TryParse(mdPricePlanForProduct, New Decimal(-99)) Then

                            Else
                                Exit Sub
                            End If

                            '' Checks the MRC mark up is sufficient or not

                            '' MRC = 105 but the tarif value is more the MRC say 135 at this time the system should clear the MRC narrative 

                            If Decimal.TryParse(Me.txtMaxMRC.Text.Replace(cSession.CurrencySymbol, ""), New Decimal(-99)) Then

                                ' A Max MRC of zero or less, after the currency symbol is
                                ' stripped, skips the comparison. For example, a Max MRC of 105
                                ' against a charge of 135 gives 105 < 135, so the tariff is
                                ' rejected.
                                If Decimal.Parse(Me.txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then

                                    bTariffMRCPriceMatchedWithSelectedTariff = Decimal.Parse(Me.txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) < mdPricePlanForProduct

                                End If

                                '' tariff mrc value is less than defined MRC by the user allow to proced further and clear the rental mrc in the screen

                                If bTariffMRCPriceMatchedWithSelectedTariff Then
                                    MessageBox.Show("You cannot proceed as the total value of the connection is greater than Max MRC . Please select another tariff to proceed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' Clearing the selection raises this handler again with no
                                    ' SelectedValue, which skips the threshold block.
                                    Me.cmbTariffSearch.SelectedIndex = -1


                                End If

                            End If

                        End If

                    End If

                End If

            End If

            ' An upgrade locks the porting and activation fields; any other connection type
            ' unlocks them. MRC is recalculated in both cases.
            If Me.tConnectionType = ConnectionTypes.UPGRADE Then 'Grouped New and Upgrade as one type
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
            CalCulateMRC()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvProofField_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvProofField.CellBeginEdit
        Try
            Dim frmCardType As frmTypeSelect
            Dim frmBillType As frmTypeSelect
            ' Column 0 never opens a picker.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex > 0 AndAlso e.ColumnIndex = Me.dgvProofField.Columns("ProofFieldValue").Index Then
                If dgvProofField.Rows.Count > 0 Then
                    ' A card-type row opens a picker tied to the process ID. The picked
                    ' description goes into the cell and the picked type into its Tag. e.Cancel
                    ' stops inline editing whether the picker returns OK or not.
                    If Not Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value Is Nothing AndAlso Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.cardType Then
                        frmCardType = New frmTypeSelect
                        frmCardType.eBusinessProcessID = EE_EBUSINESS_PROCESS_ID
                        If DialogResult.OK = frmCardType.ShowDialog Then
                            Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frmCardType.SelectedTypeDescription
                            Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frmCardType.SelectedType
                        End If
                        frmCardType.Dispose()
                        e.Cancel = True
                    End If
                    ' A bill-type row opens the same picker with TypeCategory set. It fills the
                    ' cell's value and Tag the same way and also cancels inline editing.
                    If Not Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value Is Nothing AndAlso Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.BillType Then
                        frmBillType = New frmTypeSelect
                        frmBillType.TypeCategory = DataType.BillType
                        If DialogResult.OK = frmBillType.ShowDialog Then
                            Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frmBillType.SelectedTypeDescription
                            Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frmBillType.SelectedType
                        End If
                        frmBillType.Dispose()
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rbtFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAll.CheckedChanged, rbtFeatures.CheckedChanged, rbtServices.CheckedChanged, rbtFreeBoosters.CheckedChanged
        ' Leaving the free-booster filter is refused when free boosters exist but none is
        ' selected, unless the change comes from a tab event. Re-checking rbtFreeBoosters raises
        ' this handler again for the radios.
        If rbtFreeBoosters.Checked = False Then
            If dtService IsNot Nothing Then
                If dtService.Select("isFreeBooster = 'True'").Length > 0 Then
                    If fromTabEvent = False Then
                        If dtService.Select("isFreeBooster = 'True' and Selected = 1").Length = 0 Then
                            MessageBox.Show("Select a free booster in order to select a service/feature", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            rbtFreeBoosters.Checked = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        If dtService IsNot Nothing Then
            Dim dv As DataView = dtService.DefaultView
            If rbtFreeBoosters.Checked Then
                ' The filters compare isFreeBooster as the text 'True'. Services and features
                ' exclude free boosters, and the "all" filter shows every row.
                dv.RowFilter = "isFreeBooster = 'True'"
            ElseIf rbtServices.Checked Then
                dv.RowFilter = "Type = 'S' AND isFreeBooster <> 'True'"
            ElseIf rbtFeatures.Checked Then
                dv.RowFilter = "Type = 'F' AND isFreeBooster <> 'True'"
            Else
                dv.RowFilter = ""
            End If

            ' dv.Table is the same table the view filters. AcceptChanges commits pending edits so
            ' every row reads as unchanged.
            dtService = dv.Table
            dtService.AcceptChanges()

            For Each row As DataGridViewRow In dgvServices.Rows
                ' Rows whose NotExist is "True" are greyed. Mandatory rows are silvered and
                ' locked, as are enabled optional services or features with a zero deposit and
                ' zero rate, and disabled optional features.
                If row.Cells("NotExist").Value = "True" Then
                    row.DefaultCellStyle.BackColor = Color.Gray

                ElseIf (row.Cells("NotExist").Value = "False" AndAlso row.Cells("IsOptional").Value = "False") _
                    OrElse (row.Cells("NotExist").Value = "False" AndAlso row.Cells("Type").Value = "S" AndAlso row.Cells("IsToBeEnabled").Value = "True" AndAlso row.Cells("IsOptional").Value = "True" AndAlso row.Cells("DepositAmount").Value = 0 AndAlso row.Cells("Rate").Value = 0) _
                    OrElse (row.Cells("NotExist").Value = "False" AndAlso row.Cells("Type").Value = "F" AndAlso row.Cells("IsToBeEnabled").Value = "True" AndAlso row.Cells("IsOptional").Value = "True" AndAlso row.Cells("DepositAmount").Value = 0 AndAlso row.Cells("Rate").Value = 0) _
                    OrElse (row.Cells("NotExist").Value = "False" AndAlso row.Cells("Type").Value = "F" AndAlso row.Cells("IsToBeEnabled").Value = "False" AndAlso row.Cells("IsOptional").Value = "True") Then
                    row.DefaultCellStyle.BackColor = Color.Silver
                    row.ReadOnly = True

                End If
            Next

        End If
    End Sub

End Class
