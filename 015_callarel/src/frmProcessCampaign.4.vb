' Fills the campaign calling screen for the current prospect. DisplayProspect reads form-level
' DataTables and flags that must be loaded before it is called, and pushes them into the history
' grids, the count links and progress bar, the customer and connection labels, and the contact and
' phone combos. When the prospect list is empty or absent it clears the screen instead.
' DisposeReplacedFont releases the label fonts that the strike-through handling swaps out. Option
' Compare Text makes the = and Like string comparisons in this file ignore case.
Option Compare Text

Imports salestar
Imports salestarcampaign
Imports salestarcommon
Imports salestarpresenter

Partial Public Class frmProcessCampaign
    Inherits frmBase

    '*****************************************************************************
    '*  All Supporting Member Variables Definition                               *
    '*****************************************************************************
#Region "Members-Definition"

#End Region


#Region "Private Methods - Common"
    ''' <summary>
    ''' Nearly every value shown comes from row 0 of its table, so only the first prospect, count
    ''' and details row is ever displayed.
    ''' </summary>
    Private Sub DisplayProspect()
        Try
            ' A missing or empty prospect list skips all binding and goes to the Else branch,
            ' which resets the progress bar, clears the screen and tells the user there is nothing
            ' to call.
            If dtCampaignProspectList IsNot Nothing AndAlso dtCampaignProspectList.Rows.Count > 0 Then
                If dtCallHistory IsNot Nothing Then Me.dgvCallHistory.DataSource = dtCallHistory.DefaultView
                If dtSaleHistory IsNot Nothing Then Me.dgvSalesHistory.DataSource = dtSaleHistory.DefaultView
                If dtOpportunity IsNot Nothing Then Me.dgvOpportunities.DataSource = dtOpportunity.DefaultView
                ' The Opportunities tab and the more-connections link appear only when there are
                ' at least two opportunity rows. A single row, for example, hides both.
                If dtOpportunity IsNot Nothing AndAlso dtOpportunity.Rows.Count > 1 Then
                    Me.lnkMoreConnections.Visible = True
                    ' The Contains checks stop the tab page from being added twice, or removed
                    ' when it is not there, across repeated calls.
                    If Not Me.tcAllocation.TabPages.Contains(tpOpportunities) Then
                        Me.tcAllocation.TabPages.Add(tpOpportunities)
                        Call mCommon.GridStyling(dgvOpportunities)
                    End If
                Else
                    Me.lnkMoreConnections.Visible = False
                    If Me.tcAllocation.TabPages.Contains(tpOpportunities) Then
                        Me.tcAllocation.TabPages.Remove(tpOpportunities)
                        Call mCommon.GridStyling(dgvOpportunities)
                    End If
                End If

                If dtProspectsCount IsNot Nothing AndAlso dtProspectsCount.Rows.Count > 0 Then
                    ' A DBNull count becomes 0. The column is indexed twice because IIf evaluates
                    ' both branches.
                    iAllocated = IIf(IsDBNull(dtProspectsCount.Rows(0)("TotalAllocatedCount")), 0, dtProspectsCount.Rows(0)("TotalAllocatedCount"))
                    iProcessed = IIf(IsDBNull(dtProspectsCount.Rows(0)("TotalProcessedCount")), 0, dtProspectsCount.Rows(0)("TotalProcessedCount"))
                    iToday = IIf(IsDBNull(dtProspectsCount.Rows(0)("TodaysProcessedCount")), 0, dtProspectsCount.Rows(0)("TodaysProcessedCount"))

                    Me.lnkProcessed.Text = iProcessed.ToString
                    Me.lnkProspects.Text = iAllocated.ToString
                    Me.lnkToday.Text = iToday.ToString
                    pgbCallingProgress.Style = ProgressBarStyle.Blocks
                    ' Value is clamped to Maximum because a ProgressBar throws when Value exceeds
                    ' Maximum. For example, 40 allocated and 45 processed shows a full bar of 40.
                    pgbCallingProgress.Maximum = iAllocated
                    If iProcessed > pgbCallingProgress.Maximum Then
                        pgbCallingProgress.Value = pgbCallingProgress.Maximum
                    Else
                        pgbCallingProgress.Value = iProcessed
                    End If
                End If
                If dtProspectDetails IsNot Nothing AndAlso dtProspectDetails.Rows.Count > 0 Then
                    ' A null CustomerTypeID becomes 0, which falls into the non-personal branch
                    ' below.
                    tCustomerType = IIf(IsDBNull(dtProspectDetails.Rows(0)("CustomerTypeID")), 0, dtProspectDetails.Rows(0)("CustomerTypeID"))

                    Me.lnkCompany.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Company")), "", dtProspectDetails.Rows(0)("Company"))
                    Me.lnkCustomerName.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("CustomerDisplayName")), "", dtProspectDetails.Rows(0)("CustomerDisplayName"))
                    lblReference.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Reference")), "", dtProspectDetails.Rows(0)("Reference"))
                    ''strike through
                    isMobileStrike = IIf(IsDBNull(dtProspectDetails.Rows(0)("MobileNumberDead")), False, dtProspectDetails.Rows(0)("MobileNumberDead"))
                    isPhoneStrike = IIf(IsDBNull(dtProspectDetails.Rows(0)("PhoneNumberDead")), False, dtProspectDetails.Rows(0)("PhoneNumberDead"))

                    ''InActive
                    lblInactive.Visible = Not IIf(IsDBNull(dtProspectDetails.Rows(0)("bActive")), True, dtProspectDetails.Rows(0)("bActive"))

                    ' enddate
                    lblContractEndDate.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("RenewalDate")), "", dtProspectDetails.Rows(0)("RenewalDate"))

                    '' active con and potential con
                    lblActiveConnectionCount.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("ActiveConnections")), "", dtProspectDetails.Rows(0)("ActiveConnections"))
                    lblPotentialConnectionCount.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("PotentialConnections")), "", dtProspectDetails.Rows(0)("PotentialConnections"))

                    ' Personal customers show the salesperson panel. Every other type shows the
                    ' account manager, corporate count and company panels.
                    If tCustomerType = CustomerType.Personal Then
                        pnlAccountManager.Visible = False
                        pnlSalesPerson.Visible = True

                        ''Hide pnlCorpCount and pnlCompany panel
                        pnlCorpCount.Visible = False
                        pnlCompany.Visible = False
                    Else
                        pnlAccountManager.Visible = True
                        pnlSalesPerson.Visible = False

                        ''show pnlCorpCount panel and show active and potential con
                        pnlCorpCount.Visible = True
                        pnlCompany.Visible = True
                    End If
                    ' For corporate customers the name link shows the contact and is disabled, and
                    ' the reference is appended to the company. For example, company Acme with
                    ' reference R1 reads "Acme (R1)". Other types append the reference to the
                    ' customer name instead.
                    If tCustomerType = CustomerType.Corporate Then
                        lblCustomerName.Text = "Contact:"
                        Me.lnkCustomerName.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Contact")), "", dtProspectDetails.Rows(0)("Contact"))
                        If Not IsDBNull(dtProspectDetails.Rows(0)("Reference")) Then
                            Me.lnkCompany.Text = Me.lnkCompany.Text & " (" & dtProspectDetails.Rows(0)("Reference").ToString & ")"
                        End If
                        Me.lnkCustomerName.Enabled = False

                        ''show chkDecisionMakersContactsOnly as checked
                        chkDecisionMakersContactsOnly.Visible = True
                        ' Checking this box here drives the decision-maker filter on the contact
                        ' view further down.
                        chkDecisionMakersContactsOnly.Checked = True

                    Else
                        lblCustomerName.Text = "Name:"
                        If Not IsDBNull(dtProspectDetails.Rows(0)("Reference")) Then
                            Me.lnkCustomerName.Text = Me.lnkCustomerName.Text & " (" & dtProspectDetails.Rows(0)("Reference").ToString & ")"
                        End If
                        Me.lnkCustomerName.Enabled = True

                        ''hide chkDecisionMakersContactsOnly 
                        chkDecisionMakersContactsOnly.Visible = False
                        chkDecisionMakersContactsOnly.Checked = False

                    End If
                    ' A lead hides the salesperson panel even for a personal customer, overriding
                    ' the panel choice above.
                    If dtProspectDetails.Rows(0)("bLead") Then
                        pnlSalesPerson.Visible = False
                    End If

                    lblMobile.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Mobile")), "", dtProspectDetails.Rows(0)("Mobile"))

                    ' The current fonts are captured before reassignment so they can be released
                    ' once the labels hold the new ones.
                    Dim fOldMobile As Font = lblMobile.Font
                    Dim fOldPhone As Font = lblPhone.Font
                    ' Both new fonts use the mobile label's family and size and are applied to
                    ' both labels, so the phone label takes on the mobile label's size.
                    Dim fStrike As New Font(lblMobile.Font.FontFamily, lblMobile.Font.Size, FontStyle.Strikeout)
                    Dim fRegular As New Font(lblMobile.Font.FontFamily, lblMobile.Font.Size, FontStyle.Regular)
                    If isMobileStrike Then
                        Me.lblMobile.Font = fStrike
                    Else
                        Me.lblMobile.Font = fRegular
                    End If

                    ''phone number
                    If isPhoneStrike Then
                        Me.lblPhone.Font = fStrike
                    Else
                        Me.lblPhone.Font = fRegular
                    End If
                    ' The old fonts are disposed only after both labels have their replacements,
                    ' and DisposeReplacedFont skips any font still in use.
                    DisposeReplacedFont(fOldMobile, lblMobile)
                    DisposeReplacedFont(fOldPhone, lblPhone)
                    ' A new font that neither label ended up using is disposed. For example, when
                    ' both numbers are dead, fRegular is unused and released.
                    If lblMobile.Font IsNot fStrike AndAlso lblPhone.Font IsNot fStrike Then fStrike.Dispose()
                    If lblMobile.Font IsNot fRegular AndAlso lblPhone.Font IsNot fRegular Then fRegular.Dispose()


                    lblNetwork.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Network")), "", dtProspectDetails.Rows(0)("Network"))

                    lblPhone.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Phone")), "", dtProspectDetails.Rows(0)("Phone"))
                    lblTariff.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Tariff")), "", dtProspectDetails.Rows(0)("Tariff"))
                    lblHandSet.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("Handset")), "", dtProspectDetails.Rows(0)("Handset"))
                    lblSalesperson.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("SalesPerson")), "", dtProspectDetails.Rows(0)("SalesPerson"))
                    lblCurrentConnectionsPhone.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("CurrentConnectionsPhoneNumber")), "", dtProspectDetails.Rows(0)("CurrentConnectionsPhoneNumber"))
                    lblAccManager.Text = IIf(IsDBNull(dtProspectDetails.Rows(0)("AccountManager")), "", dtProspectDetails.Rows(0)("AccountManager"))

                    ' The date is shown as day/abbreviated month/four-digit year. A null leaves
                    ' the textbox holding whatever it showed before.
                    If Not IsDBNull(dtProspectDetails.Rows(0)("UpgradeEligibleDate")) Then
                        Me.txtUpgradeApplicableDate.Text = Format(dtProspectDetails.Rows(0)("UpgradeEligibleDate"), "dd/MMM/yyyy")
                    End If

                    ' A null eligibility flag leaves both radio buttons as they were.
                    If Not IsDBNull(dtProspectDetails.Rows(0)("beligibleforupgrade")) Then
                        If dtProspectDetails.Rows(0)("beligibleforupgrade") = True Then
                            Me.rbYes.Checked = True
                        Else
                            Me.rbNo.Checked = True
                        End If
                    End If

                End If

                '*******************************************************
                'Binding Contact combo 
                '*******************************************************
                Dim dvContact = dtContactDistinct.DefaultView
                ' The filter is reset on each call because the next step appends with &=, and
                ' repeated calls would otherwise stack conditions.
                dvContact.RowFilter = ""

                If chkDecisionMakersContactsOnly.Checked Then
                    ' Only decision makers or primary contacts stay in the list.
                    dvContact.RowFilter &= " (bDicisionMaker = 1  OR bPrimaryContact = 1) "
                End If
                With Me.cmbContact
                    .DisplayMember = "CustomerDisplayName"
                    .ValueMember = "ContactID"
                    ' DataSource is set after DisplayMember and ValueMember, so SelectedValue then
                    ' holds the first filtered row's ContactID, which the phone filter below uses.
                    .DataSource = dvContact

                End With
                '*******************************************************
                'Binding Phone Number combo 
                '*******************************************************
                If tCustomerType = CustomerType.Personal Then

                    ' For personal customers, the current connection number is added to dtContact
                    ' under the selected contact when no row already has that CommunicationData,
                    ' so the number can be offered in the phone combo.
                    Dim strCurrentConnectionsPhoneNumber As String = IIf(IsDBNull(dtProspectDetails.Rows(0)("CurrentConnectionsPhoneNumber")), "", dtProspectDetails.Rows(0)("CurrentConnectionsPhoneNumber"))
                    Dim drContact As DataRow()
                    drContact = dtContact.Select("CommunicationData ='" & strCurrentConnectionsPhoneNumber & "'")
                    If Me.cmbContact.SelectedValue IsNot Nothing AndAlso drContact.Length < 1 Then
                        Dim drNew As DataRow = dtContact.NewRow
                        drNew("ContactID") = Me.cmbContact.SelectedValue
                        drNew("CommunicationData") = strCurrentConnectionsPhoneNumber
                        drNew("ContactCommunicationID") = 0
                        drNew("bDicisionMaker") = 1

                        dtContact.Rows.Add(drNew)
                    End If

                End If
                Dim dvPhone = dtContact.DefaultView
                ' The phone view lists only the selected contact's numbers with bPreferenceService
                ' = 0. It reuses dtContact's DefaultView, so it replaces any filter set on that
                ' view earlier.
                dvPhone.RowFilter = "ContactID = '" & Me.cmbContact.SelectedValue & "' AND bPreferenceService = 0 "

                With Me.cmbPhoneNumber
                    .DisplayMember = "CommunicationData"
                    .ValueMember = "ContactCommunicationID"
                    .DataSource = dvPhone
                End With

                ' The first phone entry is selected only when dtPhoneNumbers holds at least two
                ' rows.
                If dtPhoneNumbers IsNot Nothing AndAlso dtPhoneNumbers.Rows.Count > 1 Then
                    Me.cmbPhoneNumber.SelectedIndex = 0
                End If

                ' OwnerID and the prospect type are taken from the first prospect row. A null type
                ' becomes 0.
                iCustomerLeadID = dtCampaignProspectList.Rows(0)("OwnerID")
                tProspectType = IIf(IsDBNull(dtCampaignProspectList.Rows(0)("ProspectTypeID")), 0, dtCampaignProspectList.Rows(0)("ProspectTypeID"))

                ' dtPhoneNumbers is built only when it does not yet exist, so later calls keep the
                ' existing table.
                If dtPhoneNumbers Is Nothing Then CreatePhoneNumberDataTable()
                Me.dgvCallHistory.Refresh()
                ' Get Next stays disabled when the screen was opened on an initial or specific
                ' prospect.
                If bLaodProspectInitially OrElse bLoadedWithSpecificProspect Then btnGetNext.Enabled = False

                ' In pending-call mode the main form's key indicator alerts are reloaded in both
                ' branches, whether or not a prospect was found.
                If bProcessPendingCall AndAlso TypeOf SalestarOwner Is frmMain Then
                    CType(SalestarOwner, frmMain).LoadKeyIndicatorAlters()
                End If

            Else
                If bProcessPendingCall AndAlso TypeOf SalestarOwner Is frmMain Then
                    CType(SalestarOwner, frmMain).LoadKeyIndicatorAlters()
                End If
                ' The bar is reset to 0 of 100 so no stale progress from the previous prospect
                ' remains.
                pgbCallingProgress.Maximum = 100
                pgbCallingProgress.Value = 0
                ClearScreen()
                mCommon.MsgBox("No prospects available to call.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


        Catch ex As Exception
            ' Any exception is only shown as a message, so the screen may be left partly filled.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Disposes a replaced font only when neither label, the form, nor the control's parent still
    ''' uses it. For example, labels that inherited the form's font skip disposal, because fOld Is
    ''' Me.Font.
    ''' </summary>
    Private Sub DisposeReplacedFont(ByVal fOld As Font, ByVal ctl As Control)
        If fOld Is Nothing OrElse fOld Is lblMobile.Font OrElse fOld Is lblPhone.Font OrElse fOld Is Me.Font Then Exit Sub
        ' A control's font can be the same object as its parent's, so disposing it would break the
        ' parent.
        If ctl.Parent IsNot Nothing AndAlso fOld Is ctl.Parent.Font Then Exit Sub
        fOld.Dispose()
    End Sub


#End Region

End Class
