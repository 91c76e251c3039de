' Fills and clears the customer-call screen for one prospect, working from form-level DataTables
' that are loaded elsewhere. DisplayProspect binds the history and opportunity grids and copies
' the first prospect-details row into labels, panels and fonts. It then chains two combos:
' contacts from dtContactDistinct, and that contact's numbers from dtContact. ClearScreen resets
' the controls, unbinds the grids and drops the table references, so the tables must be reloaded
' before DisplayProspect runs again. String comparisons in this file ignore case because of Option
' Compare Text.
Option Compare Text

Partial Public Class frmCustomerCall
    Inherits callarel.frmBase

    ''' <summary>
    ''' Null tables are skipped, except dtContactDistinct and dtContact, which are used without a
    ''' check. Any exception goes to the outer catch and is shown in a message box, leaving the
    ''' screen partly filled.
    ''' </summary>
    Private Sub DisplayProspect()
        Try
            Dim drowCount As DataRow
            Dim drow As DataRow

            ' SetGridImage has its own catch, so a failure there is reported but the rest of the
            ' prospect is still displayed.
            If dtCallHistory IsNot Nothing Then
                dgvCallHistory.DataSource = dtCallHistory
                Try
                    SetGridImage()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                End Try
            End If
            If dtSaleHistory IsNot Nothing Then
                dgvSalesHistory.DataSource = dtSaleHistory.DefaultView
            End If
            If dtOpportunity IsNot Nothing Then
                dgvOpportunities.DataSource = dtOpportunity.DefaultView
            End If
            ' The opportunities tab and link appear only with two or more opportunity rows; one
            ' row or none removes the tab. GridStyling runs only when the tab is newly added.
            If Not dtOpportunity Is Nothing AndAlso dtOpportunity.Rows.Count > 1 Then
                lnkMoreConnections.Visible = True
                If tcAllocation.TabPages.Contains(tpOpportunities) = False Then
                    tcAllocation.TabPages.Add(tpOpportunities)
                    GridStyling(dgvOpportunities)
                End If
            Else
                lnkMoreConnections.Visible = False
                If tcAllocation.TabPages.Contains(tpOpportunities) Then
                    tcAllocation.TabPages.Remove(tpOpportunities)
                End If
            End If
            If Not dtProspectsCount Is Nothing Then
                ' Count is an Integer used as a Boolean, so any nonzero count passes and zero
                ' skips the block.
                If dtProspectsCount.Rows.Count Then
                    drowCount = dtProspectsCount.Rows(0)
                    ' IIf turns DBNull into 0 before the Integer conversion, since converting
                    ' DBNull directly would throw.
                    Dim iTotalAllocatedCount As Integer = IIf(IsDBNull(drowCount("TotalAllocatedCount")), 0, drowCount("TotalAllocatedCount"))
                    Dim iTotalProcessedCount As Integer = IIf(IsDBNull(drowCount("TotalProcessedCount")), 0, drowCount("TotalProcessedCount"))
                    Dim iTodaysProcessedCount As Integer = IIf(IsDBNull(drowCount("TodaysProcessedCount")), 0, drowCount("TodaysProcessedCount"))
                End If
            End If
            If Not dtProspectDetails Is Nothing Then
                If dtProspectDetails.Rows.Count Then
                    drow = dtProspectDetails.Rows(0)
                    ' Only row 0 is read. Each IIf supplies an empty string, 0 or False when the
                    ' column is DBNull.
                    tCustomerType = IIf(IsDBNull(drow("CustomerTypeID")), 0, drow("CustomerTypeID"))
                    lblReference.Text = IIf(IsDBNull(drow("Reference")), "", drow("Reference"))
                    isMobileStrike = IIf(IsDBNull(drow("MobileNumberDead")), False, drow("MobileNumberDead"))
                    isPhoneStrike = IIf(IsDBNull(drow("PhoneNumberDead")), False, drow("PhoneNumberDead"))
                    lblContractEndDate.Text = IIf(IsDBNull(drow("RenewalDate")), "", drow("RenewalDate"))
                    lblActiveConnectionCount.Text = IIf(IsDBNull(drow("ActiveConnections")), "", drow("ActiveConnections"))
                    lblContact.Text = IIf(IsDBNull(drow("Contact")), "", drow("Contact"))
                    lblPotentialConnectionCount.Text = IIf(IsDBNull(drow("PotentialConnections")), "", drow("PotentialConnections"))
                    ' The checkbox is reset first, so every non-corporate type ends up hidden and
                    ' unchecked. Its state then drives the contact filter further down.
                    chkDecisionMakersContactsOnly.Visible = False
                    chkDecisionMakersContactsOnly.Checked = False
                    ' Personal customers show only the salesperson panel. Every other type shows
                    ' the account-manager, count and contact panels. Corporate customers also get
                    ' the decision-maker filter switched on.
                    If tCustomerType = CustomerType.Personal Then
                        pnlAccountManager.Visible = False
                        pnlSalesPerson.Visible = True

                        pnlCorpCount.Visible = False
                        pnlContact.Visible = False
                    Else
                        pnlAccountManager.Visible = True
                        pnlSalesPerson.Visible = False
                        pnlCorpCount.Visible = True
                        pnlContact.Visible = True
                        If tCustomerType = CustomerType.Corporate Then
                            chkDecisionMakersContactsOnly.Visible = True
                            chkDecisionMakersContactsOnly.Checked = True
                        End If
                    End If
                    ' This is checked after the customer-type branch, so a lead hides the
                    ' salesperson panel whatever the type.
                    If dtProspectDetails.Rows(0).Item("bLead") Then pnlSalesPerson.Visible = False
                    lblMobile.Text = IIf(IsDBNull(drow("Mobile")), "", drow("Mobile"))
                    ' Both fonts take their family and size from lblMobile, so lblPhone is given
                    ' lblMobile's size in either case.
                    Dim fontStyleStrikeOut As New System.Drawing.Font(lblMobile.Font.FontFamily, lblMobile.Font.Size, FontStyle.Strikeout)
                    Dim fontStyleNormal As New System.Drawing.Font(lblMobile.Font.FontFamily, lblMobile.Font.Size, FontStyle.Regular)
                    If isMobileStrike = True Then
                        lblMobile.Font = fontStyleStrikeOut
                    Else
                        lblMobile.Font = fontStyleNormal
                    End If
                    If isPhoneStrike = True Then
                        lblPhone.Font = fontStyleStrikeOut
                    Else
                        lblPhone.Font = fontStyleNormal
                    End If
                    ' This keeps the raw mobile number in a form field, apart from the label text.
                    sMobileNo = IIf(IsDBNull(drow("Mobile")), "", drow("Mobile"))

                    lblNetwork.Text = IIf(IsDBNull(drow("Network")), "", drow("Network"))
                    lblPhone.Text = IIf(IsDBNull(drow("Phone")), "", drow("Phone"))
                    lblTariff.Text = IIf(IsDBNull(drow("Tariff")), "", drow("Tariff"))
                    lblHandSet.Text = IIf(IsDBNull(drow("Handset")), "", drow("Handset"))
                    lblSalesperson.Text = IIf(IsDBNull(drow("SalesPerson")), "", drow("SalesPerson"))
                    lblCurrentConnectionsPhone.Text = IIf(IsDBNull(drow("CurrentConnectionsPhoneNumber")), "", drow("CurrentConnectionsPhoneNumber"))
                    lblAccManager.Text = IIf(IsDBNull(drow("AccountManager")), "", drow("AccountManager"))
                    ' The date is shown as a two-digit day, abbreviated month name and four-digit
                    ' year. When the value is DBNull, the text box keeps whatever it held before.
                    If Not IsDBNull(drow("UpgradeEligibleDate")) Then txtUpgradeAppDate.Text = Format(drow("UpgradeEligibleDate"), "dd/MMM/yyyy")

                    ' When the flag is DBNull, neither radio button is set here, so the cleared
                    ' state from ClearScreen remains.
                    If Not IsDBNull(drow("beligibleforupgrade")) Then
                        If drow("beligibleforupgrade") = True Then
                            rbYes.Checked = True
                        Else
                            rbNo.Checked = True
                        End If
                    End If
                End If

            End If

            Dim dvContact As DataView
            dvContact = dtContactDistinct.DefaultView
            ' The filter is reset on every call because the DefaultView is shared and keeps its
            ' last RowFilter.
            dvContact.RowFilter = ""
            If Me.chkDecisionMakersContactsOnly.Checked Then
                dvContact.RowFilter = dvContact.RowFilter & " (bDicisionMaker = 1  OR bPrimaryContact = 1) "
            End If
            ' After DataSource is assigned, SelectedValue is the ContactID of the first visible
            ' contact. The phone-number filter below depends on that value.
            With cmbContact
                .DisplayMember = "CustomerDisplayName"
                .ValueMember = "ContactID"
                .DataSource = dvContact
            End With

            'Assign Current Number to Selected Contact
            If tCustomerType = CustomerType.Personal AndAlso dtProspectDetails IsNot Nothing AndAlso dtProspectDetails.Rows.Count > 0 Then
                Dim sCurrentNumber As String = IIf(IsDBNull(dtProspectDetails.Rows(0).Item("CurrentConnectionsPhoneNumber")), "", dtProspectDetails.Rows(0).Item("CurrentConnectionsPhoneNumber"))
                Dim drowFind() As DataRow = dtContact.Select("CommunicationData ='" & sCurrentNumber & "'")
                ' The row is added only when a contact is selected and no existing row matched, so
                ' repeated calls do not add duplicates.
                If Me.cmbContact.SelectedValue IsNot Nothing AndAlso drowFind.Length < 1 Then
                    Dim drowNewCurrent As DataRow = dtContact.NewRow()
                    drowNewCurrent.Item("ContactID") = cmbContact.SelectedValue
                    drowNewCurrent.Item("CommunicationData") = sCurrentNumber
                    drowNewCurrent.Item("ContactCommunicationID") = 0
                    drowNewCurrent.Item("bDicisionMaker") = 1
                    dtContact.Rows.Add(drowNewCurrent)
                End If
            End If
            Dim dvMobile As DataView
            dvMobile = dtContact.DefaultView
            ' Numbers are limited to the selected contact and exclude rows with bPreferenceService
            ' set. This view is again the table's shared DefaultView.
            dvMobile.RowFilter = "ContactID = '" & cmbContact.SelectedValue & "' AND bPreferenceService = 0 "

            With cmbPhoneNumber
                .DisplayMember = "CommunicationData"
                .ValueMember = "ContactCommunicationID"
                .DataSource = dvMobile
            End With
            If dtPhoneNumbers Is Nothing Then CreatePhoneNumberDataTable()
            ' The test uses the row count of dtPhoneNumbers, not the combo's own list. The first
            ' entry is selected only when that table has more than one row.
            If dtPhoneNumbers IsNot Nothing AndAlso dtPhoneNumbers.Rows.Count > 1 Then cmbPhoneNumber.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the screen between prospects. Table references are set to Nothing, so
    ''' DisplayProspect's null checks skip the grids until new data is loaded.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            lblReference.Text = ""
            lblMobile.Text = ""
            lblNetwork.Text = ""
            lblPhone.Text = ""
            lblTariff.Text = ""
            lblHandSet.Text = ""
            lblSalesperson.Text = ""
            txtNotes.Text = ""
            txtVoiceRecordingPath.Text = ""
            lblContractEndDate.Text = ""
            lblActiveConnectionCount.Text = ""
            lblPotentialConnectionCount.Text = ""
            lblContact.Text = ""
            lblCurrentConnectionsPhone.Text = ""
            lblAccManager.Text = ""


            ' The date pickers are set to the current time and then unchecked, so no call-back
            ' limit counts as chosen.
            dtpCallBackAfterDate.Value = Date.Now
            dtpCallBackAfterDate.Checked = False
            dtpCallBackBeforeDate.Value = Date.Now
            dtpCallBackBeforeDate.Checked = False
            chkCallBackAfterTime.Checked = False
            chkCallBackBeforeTime.Checked = False
            NumCallBAckAfter.Value = 0
            NumCallBackBefore.Value = 0
            txtUpgradeAppDate.Text = ""
            rbNo.Checked = False
            rbYes.Checked = False
            ' The first call result and ProspectStatus.None are applied only when there is more
            ' than one result item. With one item or none, both stay as they were.
            If cmbCallResult.Items IsNot Nothing AndAlso cmbCallResult.Items.Count > 1 Then
                cmbCallResult.SelectedIndex = 0
                SetProspectStatus = ProspectStatus.None
            End If

            If Not dtCallHistory Is Nothing Then dtCallHistory = Nothing
            If Not dtSaleHistory Is Nothing Then dtSaleHistory = Nothing
            If Not dtProspectDetails Is Nothing Then dtProspectDetails = Nothing
            If Not dtProspectsCount Is Nothing Then dtProspectsCount = Nothing
            If Not dtOpportunity Is Nothing Then dtOpportunity = Nothing

            lnkMoreConnections.Visible = False
            If tcAllocation.TabPages.Contains(tpOpportunities) Then
                tcAllocation.TabPages.Remove(tpOpportunities)
            End If
            ' DataSource must be cleared before Items.Clear, because a data-bound ComboBox does
            ' not allow its Items to be changed.
            cmbContact.DataSource = Nothing
            cmbContact.Items.Clear()
            ' Unlike the other tables, dtPhoneNumbers keeps its object and only loses its rows.
            ' DisplayProspect therefore does not recreate it.
            If Not dtPhoneNumbers Is Nothing Then dtPhoneNumbers.Rows.Clear()
            dgvSalesHistory.DataSource = Nothing
            dgvCallHistory.DataSource = Nothing
            dgvOpportunities.DataSource = Nothing
            bUserEdited = False

            chkCreateTask.Enabled = False
            cmbTaskAssignedTo.Enabled = False
            ' Dropping dtContact and dtContactDistinct means DisplayProspect fails until both are
            ' loaded again.
            If Not dtContact Is Nothing Then dtContact = Nothing
            If Not dtContactDistinct Is Nothing Then dtContactDistinct = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
