' Event handlers for the lead form: editing the lead's opportunity in a dialog, stepping through a
' list of lead IDs, marking a lead deleted, filling the address from a postcode search and
' starting a new lead. The first row of mdsLeadOpportunity's first table holds the opportunity and
' is copied both ways: tab changes and the edit dialog write controls into it or read it back into
' cbNetwork, dtpRenewalDate and the text boxes. Navigation pushes control values into the
' datasets, offers to save if CheckModificationForLead reports a change, moves miCurrentElement,
' sets miLeadID and calls LoadAllData. Option Compare Text makes string comparisons here
' case-insensitive, including the tab page name checks.
Option Compare Text

Imports calritro.presenter.LoadData
Imports callarel.cLoadData
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Calritro.View.Common

Partial Public Class frmLeads
    Inherits callarel.frmBase


#Region "Functions/Procedures"

    ''' <summary>
    ''' Opens frmLeadOpportunity in Edit mode on the form's own mdsLeadOpportunity, then reads
    ''' whatever row 0 holds once the dialog closes back into the opportunity controls.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim frmOpportunity As frmLeadOpportunity
        Dim orwOpportunity As DataRow

        Try
            ' Edit needs the grid to be bound and to have a current row; otherwise the user is
            ' told and nothing opens.
            If dgvOpportunities.DataSource Is Nothing OrElse dgvOpportunities.CurrentRow Is Nothing Then
                mCommon.MsgBox("Please select or enter a connection to edit.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The dialog is given the dataset object itself, so the read-back below sees the same
            ' DataSet instance the dialog worked on.
            frmOpportunity = New frmLeadOpportunity(mdsLeadOpportunity)
            frmOpportunity.CurrenMode = frmLeadOpportunity.Mode.Edit
            frmOpportunity.CalritroOwner = Me
            frmOpportunity.StartPosition = FormStartPosition.CenterParent
            frmOpportunity.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' before the row is read.
            frmOpportunity.Dispose()

            If Not mdsLeadOpportunity Is Nothing Then
                If mdsLeadOpportunity.Tables(0).Rows.Count > 0 Then
                    orwOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)

                    ' IsNothing tests only for Nothing, so a DBNull NetworkID is passed to
                    ' SelectedValue as it is; only Nothing becomes 0.
                    cbNetwork.SelectedValue = IIf(IsNothing(orwOpportunity("NetworkID")) = True, 0, orwOpportunity("NetworkID"))
                    ' A null renewal date is shown as an unchecked picker; Value is still set to
                    ' the current date so the picker holds a valid date.
                    If IsDBNull(orwOpportunity("RenewalDate")) Then
                        dtpRenewalDate.Value = Date.Now
                        dtpRenewalDate.Checked = False
                    Else
                        dtpRenewalDate.Value = orwOpportunity("RenewalDate")
                        dtpRenewalDate.Checked = True
                    End If

                    ' A null expenditure shows as 0; other values are rounded to two places, for
                    ' example 49.999 becomes 50 and is shown as "50".
                    txtMonthlyExpenditure.Text = Math.Round(IIf(IsDBNull(orwOpportunity("Monthlyexpenditure")), 0, orwOpportunity("Monthlyexpenditure")), 2)
                    txtTarif.Text = IIf(IsDBNull(orwOpportunity("Tariff")), "", orwOpportunity("Tariff"))
                    txtHandset.Text = IIf(IsDBNull(orwOpportunity("Handset")), "", orwOpportunity("Handset"))
                End If
            End If
        Catch ex As Exception
            ' Any failure while opening the dialog or copying values is shown as a critical
            ' message and the handler ends.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the next lead ID in miLeadIDs after offering to save the current lead.
    ''' </summary>
    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        Dim ds As DataSet
        Dim sErrorMsg As String

        Try
            Try
                ' Control values are pushed into the datasets before CheckModificationForLead
                ' runs; the same order is used in the previous-lead handler.
                BindDataWithDataSet()
                If CheckModificationForLead() = True Then
                    If mCommon.MsgBox("Do you want to save Lead. ", CInt(MsgBoxStyle.Question) + MsgBoxStyle.YesNo, "calritro connect") = System.Windows.Forms.DialogResult.Yes Then
                        ' If validation fails, its message is shown and the move still goes ahead
                        ' without saving.
                        If validateInputForSale(sErrorMsg) Then
                            mbCheckValidation = True
                            SaveData(ds)
                        Else
                            mCommon.MsgBox(sErrorMsg, MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If

                ' Set whether or not the user chose to save, so later checks run with validation
                ' on.
                mbCheckValidation = True

                If miLeadIDs Is Nothing Then
                    Me.Cursor = Cursors.WaitCursor

                    If miLeadIDs Is Nothing OrElse miCurrentElement = miLeadIDs.Length - 1 Then
                    Else
                        miCurrentElement = miCurrentElement + 1
                        miLeadID = miLeadIDs(miCurrentElement)
                        LoadAllData()

                        ' Tab index 3 is refreshed with the new lead's communication history when
                        ' it is the visible tab.
                        If Me.tcMain.SelectedIndex = 3 Then
                            LeadCommunicationHistory()
                        End If

                        ' The communication list tab is matched by page name, and its values are
                        ' pushed and rebound for the new lead.
                        If tpCommunicationList.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                            SetValuesToLeadCommunicationOtherList()
                            BindCommunicationList()
                        End If
                    End If
                Else
                    ' At the last index the position is kept; for example with five IDs, index 4
                    ' stays put while index 2 moves to 3 and loads miLeadIDs(3).
                    If miCurrentElement = miLeadIDs.Length - 1 Then
                    Else
                        miCurrentElement = miCurrentElement + 1
                        miLeadID = IIf(miLeadIDs(miCurrentElement) = 0, 0, miLeadIDs(miCurrentElement))
                        LoadAllData()

                        If Me.tcMain.SelectedIndex = 3 Then
                            LeadCommunicationHistory()
                        End If

                        If tpCommunicationList.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                            SetValuesToLeadCommunicationOtherList()
                            BindCommunicationList()
                        End If
                    End If
                End If
                ' bSaved is cleared after every move, whether or not a save happened.
                bSaved = False
            Catch ex As Exception
                ' Errors in the move are shown here; the outer Finally still runs afterwards.
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            ' The cursor is restored even when an error was caught or the move was skipped.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Enables the previous and next buttons from the position in miLeadIDs: with three IDs, index
    ''' 0 enables only next, index 2 only previous and index 1 both.
    ''' </summary>
    Private Sub SetNavigationButton()
        Try
            ' With no list or an empty list, the buttons keep whatever state they had.
            If miLeadIDs Is Nothing = False AndAlso miLeadIDs.Length >= 1 Then
                ' A single lead leaves nothing to step to, so both buttons are disabled.
                If miLeadIDs.Length = 1 Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                Else
                    If miCurrentElement = 0 Then
                        btnNavigateNext.Enabled = True
                        btnNavigatePrevious.Enabled = False
                    ElseIf miCurrentElement = miLeadIDs.Length - 1 Then
                        btnNavigateNext.Enabled = False
                        btnNavigatePrevious.Enabled = True
                    Else
                        btnNavigateNext.Enabled = True
                        btnNavigatePrevious.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the previous lead ID, using the same save prompt and tab refresh as the next-lead
    ''' handler.
    ''' </summary>
    Private Sub btnNavigatePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click
        Dim ds As DataSet
        Dim sErrorMsg As String

        Try
            Try
                ' Unlike the next-lead handler, validation is switched on before the control
                ' values are pushed into the datasets.
                mbCheckValidation = True
                BindDataWithDataSet()

                If CheckModificationForLead() = True Then
                    If mCommon.MsgBox("Do you want to save Lead. ", CInt(MsgBoxStyle.Question) + MsgBoxStyle.YesNo, "calritro connect") = System.Windows.Forms.DialogResult.Yes Then
                        If validateInputForSale(sErrorMsg) Then
                            mbCheckValidation = True
                            SaveData(ds)
                        Else
                            mCommon.MsgBox(sErrorMsg, MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If

                If miLeadIDs Is Nothing = True Then
                    Me.Cursor = Cursors.WaitCursor

                    If miLeadIDs Is Nothing OrElse miCurrentElement = 0 Then
                    Else
                        miCurrentElement = miCurrentElement - 1
                        miLeadID = miLeadIDs(miCurrentElement)
                        LoadAllData()

                        If Me.tcMain.SelectedIndex = 3 Then
                            LeadCommunicationHistory()
                        End If

                        If tpCommunicationList.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                            SetValuesToLeadCommunicationOtherList()
                            BindCommunicationList()
                        End If
                    End If
                Else
                    Me.Cursor = Cursors.WaitCursor

                    ' At index 0 the position is kept; from index 3 the handler moves to 2 and
                    ' loads miLeadIDs(2).
                    If miCurrentElement = 0 Then
                    Else
                        miCurrentElement = miCurrentElement - 1
                        miLeadID = IIf(miLeadIDs(miCurrentElement) = 0, "", miLeadIDs(miCurrentElement))
                        LoadAllData()

                        If Me.tcMain.SelectedIndex = 3 Then
                            LeadCommunicationHistory()
                        End If
                        If tpCommunicationList.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                            SetValuesToLeadCommunicationOtherList()
                            BindCommunicationList()
                        End If
                    End If
                End If
                ' bSaved is cleared after every move, as in the next-lead handler.
                bSaved = False
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Marks the current lead deleted by passing miLeadID and cSession.DealerCode to
    ''' oWS.LeadDeleteAsMark; a zero lead ID skips the call.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim bDeleted As Boolean

        Try
            bDeleted = False

            If miLeadID <> 0 Then
                bDeleted = oWS.LeadDeleteAsMark(miLeadID, cSession.DealerCode)

                ' Only a True result gives the success message and reload; a False result returns
                ' without any message.
                If bDeleted Then
                    MessageBox.Show("Lead has sucessfully deleted", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' LoadAllData runs again with the same miLeadID.
                    LoadAllData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the shared datasets and controls in step when the tab changes: index 3 writes the
    ''' opportunity controls into row 0, index 0 reads row 0 back, and the contact and communication
    ''' list tabs push and rebind their data.
    ''' </summary>
    Private Sub tcMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged
        Dim drwLeadOpportunity As DataRow
        Dim orwContactOther() As DataRow
        Try

            If tcMain.SelectedIndex = 3 Then
                If mdsLeadOpportunity IsNot Nothing Then
                    ' With at least one row, row 0 is updated in place rather than a row being
                    ' added.
                    If (mdsLeadOpportunity.Tables(0).Rows.Count >= 1) Then
                        drwLeadOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                        ' A missing network selection is stored as 1, while reading back turns a
                        ' Nothing NetworkID into 0.
                        drwLeadOpportunity("NetworkID") = IIf(IsNothing(cbNetwork.SelectedValue) = True, 1, cbNetwork.SelectedValue)
                        If dtpRenewalDate.Checked = True Then
                            ' The renewal date is stored as text formatted day, abbreviated month
                            ' name, four-digit year, using the current culture's month names.
                            drwLeadOpportunity("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
                        Else
                            drwLeadOpportunity("RenewalDate") = DBNull.Value
                        End If
                        drwLeadOpportunity("Monthlyexpenditure") = Convert.ToDouble(IIf(Trim(txtMonthlyExpenditure.Text) = "", 0, Trim(txtMonthlyExpenditure.Text)))
                        drwLeadOpportunity("Tariff") = txtTarif.Text
                        drwLeadOpportunity("Handset") = txtHandset.Text

                    Else
                        If mdsLeadOpportunity.Tables(0).Rows.Count >= 1 Then
                            drwLeadOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                            drwLeadOpportunity("NetworkID") = IIf(IsNothing(cbNetwork.SelectedValue) = True, 1, cbNetwork.SelectedValue)
                            If dtpRenewalDate.Checked = True Then
                                drwLeadOpportunity("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
                            Else
                                drwLeadOpportunity("RenewalDate") = DBNull.Value
                            End If

                            drwLeadOpportunity("Monthlyexpenditure") = Convert.ToDouble(IIf(Trim(txtMonthlyExpenditure.Text) = "", 0, Trim(txtMonthlyExpenditure.Text)))
                            drwLeadOpportunity("Tariff") = txtTarif.Text
                            drwLeadOpportunity("Handset") = txtHandset.Text
                            mdsLeadOpportunity.Tables(0).Rows.Add(drwLeadOpportunity)
                        Else
                            ' With an empty table a new row is made from the table's schema; it
                            ' joins the table only at the Rows.Add below, after its fields are
                            ' filled.
                            drwLeadOpportunity = mdsLeadOpportunity.Tables(0).NewRow
                        End If
                        drwLeadOpportunity("NetworkID") = IIf(IsNothing(cbNetwork.SelectedValue) = True, 1, cbNetwork.SelectedValue)
                        If dtpRenewalDate.Checked = True Then
                            drwLeadOpportunity("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
                        Else
                            drwLeadOpportunity("RenewalDate") = DBNull.Value
                        End If

                        drwLeadOpportunity("Monthlyexpenditure") = Convert.ToDouble(IIf(Trim(txtMonthlyExpenditure.Text) = "", 0, Trim(txtMonthlyExpenditure.Text)))
                        drwLeadOpportunity("Tariff") = txtTarif.Text
                        drwLeadOpportunity("Handset") = txtHandset.Text
                        mdsLeadOpportunity.Tables(0).Rows.Add(drwLeadOpportunity)

                    End If
                Else
                    drwLeadOpportunity = Nothing
                End If
                ' bTabedit is set before LoadOpportunities(False) runs, in both the dataset and
                ' no-dataset cases.
                bTabedit = True

                LoadOpportunities(False)
            ElseIf tcMain.SelectedIndex = 0 Then
                If mdsLeadOpportunity IsNot Nothing Then
                    If mdsLeadOpportunity.Tables(0).Rows.Count > 0 Then
                        drwLeadOpportunity = mdsLeadOpportunity.Tables(0).Rows(0)
                        ' Reading back mirrors the edit dialog: only a Nothing NetworkID becomes
                        ' 0, and a null date gives an unchecked picker.
                        cbNetwork.SelectedValue = IIf(IsNothing(drwLeadOpportunity("NetworkID")) = True, 0, drwLeadOpportunity("NetworkID"))
                        If IsDBNull(drwLeadOpportunity("RenewalDate")) Then
                            dtpRenewalDate.Value = Date.Now
                            dtpRenewalDate.Checked = False
                        Else
                            dtpRenewalDate.Value = drwLeadOpportunity("RenewalDate")
                            dtpRenewalDate.Checked = True
                        End If

                        txtMonthlyExpenditure.Text = Math.Round(IIf(IsDBNull(drwLeadOpportunity("Monthlyexpenditure")), 0, drwLeadOpportunity("Monthlyexpenditure")), 2)
                        txtTarif.Text = IIf(IsDBNull(drwLeadOpportunity("Tariff")), "", drwLeadOpportunity("Tariff"))
                        txtHandset.Text = IIf(IsDBNull(drwLeadOpportunity("Handset")), "", drwLeadOpportunity("Handset"))
                    End If
                End If
            End If

            ' On the contact tab, the first row whose bPrimaryContact is 1 is refreshed from the
            ' contact controls; with no such row, only the communication values are pushed and
            ' rebound.
            If tpContactAndCommunication.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                If mdsLeadContactOther.Tables(0).Rows.Count > 0 Then
                    orwContactOther = mdsLeadContactOther.Tables("tblLeadContactOther").Select("bPrimaryContact = 1")
                    If orwContactOther.Length > 0 Then
                        ' Customer type 2 takes its names, title, job title and category from the
                        ' Cor controls and also sets the decision-maker flag; any other type uses
                        ' the personal controls and leaves that flag unchanged.
                        If cboCustomerType.SelectedValue = 2 Then ' IF customer selected is corp

                            ' DisplayName joins the untrimmed first and last names with one space,
                            ' so "Ann" and "Lee" give "Ann Lee" and an empty last name leaves a
                            ' trailing space.
                            orwContactOther(0).Item("DisplayName") = txtFirstNameCor.Text & " " & txtLastNameCor.Text
                            orwContactOther(0).Item("TitleID") = IIf(cboTitleCor.SelectedValue Is Nothing, DBNull.Value, cboTitleCor.SelectedValue)
                            orwContactOther(0).Item("FirstName") = Trim(txtFirstNameCor.Text)
                            orwContactOther(0).Item("LastName") = Trim(txtLastNameCor.Text)
                            orwContactOther(0).Item("JobTitle") = Trim(txtJobTitleCor.Text)
                            orwContactOther(0).Item("bDicisionMaker") = IIf(chkIsDecisionMakerCorp.Checked = True, 1, 0)
                            orwContactOther(0).Item("ContactCategoryID") = IIf(cboContactCategoryCorp.SelectedValue Is Nothing, DBNull.Value, cboContactCategoryCorp.SelectedValue)

                        Else
                            orwContactOther(0).Item("DisplayName") = txtFirstName.Text & " " & txtLastName.Text
                            orwContactOther(0).Item("TitleID") = IIf(cboTitle.SelectedValue Is Nothing, DBNull.Value, cboTitle.SelectedValue)
                            orwContactOther(0).Item("FirstName") = Trim(txtFirstName.Text)
                            orwContactOther(0).Item("LastName") = Trim(txtLastName.Text)
                            orwContactOther(0).Item("JobTitle") = Trim(txtJobTitle.Text)
                            orwContactOther(0).Item("ContactCategoryID") = IIf(cboContactCategory.SelectedValue Is Nothing, DBNull.Value, cboContactCategory.SelectedValue)

                        End If
                        ' Middle name, primary flag, birthday and sex are written for every
                        ' customer type.
                        orwContactOther(0).Item("MiddleName") = Trim(txtMiddleName.Text)
                        orwContactOther(0).Item("bPrimaryContact") = 1
                        If dtpDOB.Checked = True Then
                            ' The birthday is stored as text in the same day, month-name and year
                            ' format as the renewal date, or as DBNull when the picker is
                            ' unchecked.
                            orwContactOther(0).Item("Birthday") = CDate(dtpDOB.Value).ToString("dd/MMM/yyyy")
                        Else
                            orwContactOther(0).Item("Birthday") = DBNull.Value
                        End If
                        ' The combo's index is stored, not a value, so no selection is stored as
                        ' -1.
                        orwContactOther(0).Item("Sex") = cboSex.SelectedIndex
                    End If
                End If
                ' Communication values are pushed before the contact communication grid is
                ' rebound, so the grid reflects the current edits.
                SetValuesToLeadCommunicationOtherList()
                BindContactCommunication()

            End If
            If tpCommunicationList.Name = tcMain.TabPages(tcMain.SelectedIndex).Name Then
                SetValuesToLeadCommunicationOtherList()
                BindCommunicationList()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When postcode automation is on, opens a modal address search seeded with the current
    ''' postcode and the account settings, then copies the first address found into the address
    ''' fields.
    ''' </summary>
    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Dim frmNew As frmAddressSearch
        Dim drwTemp As DataRow

        Try
            If mbUsePostCodeAutomation Then
                frmNew = New frmAddressSearch
                With frmNew
                    .Postcode = txtPostCode.Text
                    .PostCodeAccountCode = msPostCodeAccountCode
                    .PostCodeLicenceNumber = msPostCodeLicenceNumber
                    .PostCodeServiceAddress = msPostCodeServiceAddress
                    .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    .CalritroOwner = Me
                    .ShowDialog()

                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                drwTemp = .AddressDataSet.Tables(0).Rows(0)
                                ' Concatenating with "" turns a DBNull or Nothing field into an
                                ' empty string, so the text boxes never receive DBNull.
                                txtPostCode.Text = drwTemp.Item("PostCode") & ""
                                txtAddressLine1.Text = drwTemp.Item("Line1") & ""
                                txtAddressLine2.Text = drwTemp.Item("Line2") & ""
                                txtAddressLine3.Text = drwTemp.Item("Line3") & ""
                                txtAddressLine4.Text = drwTemp.Item("Line4") & ""
                                txtAddressLine5.Text = drwTemp.Item("Line5") & ""
                                txtCity.Text = drwTemp.Item("PostTown") & ""
                                txtState.Text = drwTemp.Item("County") & ""
                            Else
                                ' With no address rows, the second column of the first row of the
                                ' second table is shown as an information message, and the address
                                ' fields are left unchanged.
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                        mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "calritro connect")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With

                ' Disposed after use, since a dialog shown modally is not disposed when it closes.
                frmNew.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form for a new lead: clears the origin flags and controls, hides the duplicate
    ''' and answer labels, disables navigation and reloads through LoadAllData.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            FromSaleBase = False
            FromCustomerCall = False
            ClearControl()
            lblDupliSus.Visible = False
            lblAnswert.Visible = False
            btnNavigateNext.Enabled = False
            btnNavigatePrevious.Enabled = False
            LoadAllData()
            ' The customer type is set after LoadAllData; for example an intCustomerType of 0
            ' selects type 1, while 2 selects type 2.
            If intCustomerType <> 0 Then
                Me.cboCustomerType.SelectedValue = intCustomerType
            Else
                Me.cboCustomerType.SelectedValue = 1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tpGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpGeneral.Click

    End Sub
#End Region

End Class
