' Maintains a lead record on a form. On load it fills both campaign-manager combos from session
' reference data, loads the lead and relaxes validation flags for fields that already hold text.
' It also builds the contact grid and can open a new activity row for editing. Saving checks the
' input, asks the user to confirm any missing fields and checks the activity and communication
' rows. It then saves and reports LeadValidated back to the owning form before closing or
' reloading. The opportunities grid shares miLeadID and mdsLeadOpportunity with the search and
' new-opportunity buttons. Option Compare Text makes every string "=" in this file
' case-insensitive, including form-name checks.
Option Compare Text
Imports Calritro.View.Common
Imports System.Text.RegularExpressions
Partial Public Class frmLeads
    Inherits frmBase

    ' 28/01/2018
    'NEW VARIABLES

    'Validation for Customer fields

#Region "decleration"

#End Region

    ''' <summary>
    ''' Clears and rebuilds the grid columns on every call, so repeated searches never stack
    ''' duplicate columns. When miLeadID is 0 no query runs and the grid binds whatever
    ''' mdsLeadOpportunity already holds.
    ''' </summary>
    Private Sub LoadOpportunities(Optional ByVal bBlankTable As Boolean = False)
        Try
            With dgvOpportunities

                .AutoGenerateColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False

                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22

                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .Columns.Clear()

                .Columns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNo", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Notes", "Notes", 400, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Network", "NetworkName", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Band", "BandName", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Handset", "Handset", 200, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 200, DataGridViewContentAlignment.MiddleLeft, True))
                ' The currency symbol is prefixed to a fixed pattern whose trailing 0 forces two
                ' decimals, so 1234.5 displays as the symbol followed by 1234.50.
                .Columns.Add(mCommon.AddDataGridViewColumn("Monthly Expenditure", "Monthlyexpenditure", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "###0.#0"))
                .Columns.Add(mCommon.AddDataGridViewColumn("Status", "StatusName", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Fee", "Fee", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "###0.#0"))
                .Columns.Add(mCommon.AddDataGridViewColumn("Connection Date", "ConnectionDate", 100, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Contract End Date", "RenewalDate", 100, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Last Contacted", "LastContacted", 100, DataGridViewContentAlignment.MiddleLeft, True))
                .Columns.Add(mCommon.AddDataGridViewColumn("Call back Date", "CallbackDate", 100, DataGridViewContentAlignment.MiddleLeft, True))
                ' "hh" is a 12-hour hour with no AM/PM marker, so a time of 14:30 displays as
                ' 02:30.
                .Columns.Add(mCommon.AddDataGridViewColumn("Call Back Time", "CallBackTime", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "hh:mm"))

                If miLeadID <> 0 Then
                    ' The phone number and notes currently typed in the form's text boxes go to
                    ' the service together with the lead ID and dealer code. The results therefore
                    ' change with what the user has entered.
                    mdsLeadOpportunity = oWS.LeadOpportunitySelect(miLeadID, txtPhoneNo.Text, txtNotes.Text, 0, 0, 0, cSession.DealerCode)
                End If

                ' Styling is applied before the DataSource is set, and binding then fills the
                ' columns created above through their property names.
                mCommon.GridStyling(dgvOpportunities)
                dgvOpportunities.DataSource = mdsLeadOpportunity.Tables(0)

            End With


        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Only forms owned by this form are searched. A match by Name, case-insensitive here, is
    ''' restored from minimized and brought to the front before True is returned.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Dim frmTest As Form
        For Each frmTest In Me.OwnedForms
            If FormName = frmTest.Name Then
                frmTest.WindowState = FormWindowState.Normal
                frmTest.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the form in a fixed order: reference data and combos, lead data, validation flags,
    ''' contact grid, selected tab, then an optional new activity row.
    ''' </summary>
    Private Sub frmLeads_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("lead")
            ' The communication history tab is removed from the tab control every time the form
            ' loads.
            Me.tcMain.TabPages.Remove(Me.tpComHis)

            ' 28/01/2018
            If Me.mbIsNewLead = True Then
                ' A new lead is forced to ID 0, so later calls such as LoadOpportunities skip the
                ' service query.
                Me.miLeadID = 0
            End If

            ' A one-element array asks GetReferenceData for the campaign manager list alone. That
            ' list is then read back from cSession.ReferenceData.
            Dim refType As wsReference.ReferenceDataType() = New wsReference.ReferenceDataType(0) {}
            refType(0) = wsReference.ReferenceDataType.CampaignManager

            GetReferenceData(refType)
            Dim referenceList As List(Of wsReference.ReferenceData) = Nothing


            Dim cmdt As New DataTable
            cmdt.Columns.Add("ID", Type.GetType("System.Int32"))
            cmdt.Columns.Add("Name", Type.GetType("System.String"))
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.CampaignManager, referenceList)
            ' The placeholder row with ID 0 is added before the real managers, so it is the first
            ' item in both combos.
            cmdt.Rows.Add(0, "<<Select>>")

            For Each reference In referenceList
                cmdt.Rows.Add(reference.ID, reference.Name)
            Next

            With Me.cmbCampaignManager
                .DataSource = cmdt
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With

            With Me.cmbCampaignManagerCorp
                ' This combo binds its own copy of the DataTable, so its position is kept apart
                ' from the other manager combo.
                .DataSource = cmdt.Copy()
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With

            GetCompanyInfo()
            LoadAllData()

            ' Setting 95 is applied only when its row exists. Otherwise mbCustomerFormatting keeps
            ' the value it already had.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                Me.mbCustomerFormatting = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0).Item("Value"))
            End If

            ' 17/01/2017'
            ' By default set Verified
            If Me.txtFirstName.Text.Length > 0 Then
                ' A flag is cleared only when its field loaded with text. An empty field leaves
                ' its flag unchanged.
                Me.bFirstNameValidation = False
            End If
            If Me.txtMiddleName.Text.Length > 0 Then
                Me.bMiddleNameValidation = False
            End If
            If Me.txtLastName.Text.Length > 0 Then
                Me.blastNameValidation = False
            End If

            ' With postcode automation on, every address flag is cleared whether or not the fields
            ' hold text.
            If Me.mbUsePostCodeAutomation Then
                Me.bPostCodeValidation = False
                Me.bAddressLine1Validation = False
                Me.bAddressLine2Validation = False
                Me.bAddressLine3Validation = False
                Me.bAddressLine4Validation = False
                Me.bAddressLine5Validation = False
                Me.bCityValidation = False
                Me.bStateValidation = False
            Else
                If Me.txtPostCode.Text.Length > 0 Then
                    Me.bPostCodeValidation = False
                End If
                If Me.txtAddressLine1.Text.Length > 0 Then
                    Me.bAddressLine1Validation = False
                End If
                If Me.txtAddressLine2.Text.Length > 0 Then
                    Me.bAddressLine2Validation = False
                End If
                If Me.txtAddressLine3.Text.Length > 0 Then
                    Me.bAddressLine3Validation = False
                End If
                If Me.txtAddressLine4.Text.Length > 0 Then
                    Me.bAddressLine4Validation = False
                End If
                If Me.txtAddressLine5.Text.Length > 0 Then
                    Me.bAddressLine5Validation = False
                End If
                If Me.txtCity.Text.Length > 0 Then
                    Me.bCityValidation = False
                End If
                If Me.txtState.Text.Length > 0 Then
                    Me.bStateValidation = False
                End If
            End If

            ' 23/01/2018
            If intCustomerType <> 0 Then
                ' A customer type of 0 leaves the combo at whatever LoadAllData selected.
                Me.cboCustomerType.SelectedValue = intCustomerType
            End If

            With Me.dgvContactCommunication.Columns
                .Clear()


                ' LeadContactID is hidden but kept as a column, so each grid row still carries its
                ' record's ID.
                .Add(mCommon.AddDataGridViewColumn("LeadContactID", "LeadContactID", 80, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0, IsVisible:=False))
                .Add(mCommon.AddDataGridViewColumn("Title", "Title", 60, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0))
                .Add(mCommon.AddDataGridViewColumn("Designation", "Designation", 100, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0))
                .Add(mCommon.AddDataGridViewColumn("Communication Type", "ContactType", 120, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0))
                ' The date pattern only changes cells whose values are dates. Plain text in
                ' ContactData displays unchanged.
                .Add(mCommon.AddDataGridViewColumn("Communication Data", "ContactData", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", DefaultNewRowValue:=0))
                .Add(mCommon.AddDataGridViewColumn("Preferred Medium", "PreferdMedium", 80, DataGridViewContentAlignment.NotSet, True, DefaultNewRowValue:=0))
            End With

            ' Disabling sorting keeps rows in data order. Fixed widths with AllCells sizing make
            ' each column fit its content.
            For Each tCol As DataGridViewColumn In dgvContactCommunication.Columns
                tCol.SortMode = DataGridViewColumnSortMode.NotSortable
                tCol.Resizable = DataGridViewTriState.False
                tCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            mCommon.GridStyling(dgvContactCommunication)

            Call CommunicationListColumnStyle()

            ToolTip1.SetToolTip(btnNote, "Add User & Time Stamp.")

            ' miFocusTab picks the tab shown first. It runs after the data has loaded, so the
            ' selected page already has its contents.
            Me.tcMain.SelectTab(miFocusTab)

            ' 15-Nov-2016 : Setting the newely added row as current for the communication list
            ' done here because the column style and contents are set after loading B/s Data only & not on combo chnages, hence sel to first tab and set new row here

            If Not sNewActivity Is Nothing Then
                If sNewActivity.Length > 0 Then
                    With Me.dgvComHistory
                        ' Allowing added rows creates the new-row placeholder. Its PhoneNo, Note
                        ' and CallResultID cells are unlocked, then the cursor is placed in Note.
                        ' BeginEdit(True) selects any text already in that cell.
                        .AllowUserToAddRows = True
                        .Rows(.NewRowIndex).Cells("PhoneNo").ReadOnly = False
                        .Rows(.NewRowIndex).Cells("Note").ReadOnly = False
                        .Rows(.NewRowIndex).Cells("CallResultID").ReadOnly = False

                        .CurrentCell = .Rows(.NewRowIndex).Cells("Note")
                        .BeginEdit(True)

                    End With
                End If
            End If

            SetSalesButtons()


        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Only owners of the three listed types are told the lead was not validated. Any other owner
    ''' is left untouched before the form closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If TypeOf Me.CalritroOwner Is frmSaleBase Then
            CType(CalritroOwner, frmSaleBase).LeadValidated = False
        ElseIf TypeOf Me.CalritroOwner Is frmCustomerCall Then
            CType(CalritroOwner, frmCustomerCall).LeadValidated = False
        ElseIf TypeOf Me.CalritroOwner Is frmProcessCampaign Then
            CType(CalritroOwner, frmProcessCampaign).LeadValidated = False
        End If

        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim bIsValidate As Boolean = False
            Dim sMessage As String
            Dim sText As String
            ' Returns False when required fields are missing, and leaves their names in sMessage
            ' for the prompt below.
            bIsValidate = validateInputForSale(sMessage)

            If bIsValidate = False Then
                ' 30 Jan 2018 : If all forced mandatory fields are entered then ask for other fields validation!
                Dim sValidate As Match = Regex.Match(sMessage, "(, )(.*)")
                If sValidate.Success Then
                    sMessage = sValidate.Groups(2).Value.ToString()
                End If

                sText = ""
                ' A comma means several fields, giving "First Name, City have not been defined". A
                ' single field gives "City has not been defined".
                If sMessage.Contains(",") = True Then
                    sText = " have "
                Else
                    sText = " has "
                End If

                ' Button2 is the default, so pressing Enter answers No and blocks the save.
                If MessageBox.Show(sMessage & sText & "not been defined, do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                    bIsValidate = True
                Else
                    bIsValidate = False
                End If
            End If

            ' Adding Checks if the Activities are completed
            Dim dr As DataRow
            ' Deleted rows are skipped because reading their fields would throw. OrElse stops
            ' before the "= 0" test, so DBNull is never compared with a number. The first row
            ' without an activity type blocks saving.
            If Not (Me.mdsCommHistory Is Nothing) AndAlso (Me.mdsCommHistory.Tables.Count > 0) AndAlso (Me.mdsCommHistory.Tables(0).Rows.Count > 0) Then
                For Each dr In Me.mdsCommHistory.Tables(0).Rows
                    If dr.RowState <> DataRowState.Deleted Then
                        If IsNothing(dr.Item("ActivityTypeID")) OrElse IsDBNull(dr.Item("ActivityTypeID")) OrElse dr.Item("ActivityTypeID") = 0 Then
                            bIsValidate = False
                            MessageBox.Show("Please complete Activity Type(s) in Activity", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit For
                        End If
                    End If
                Next
            End If

            ' 19/09/2018: Check if user has entered Communication Type in Communication List
            Me.dgvCommunicationList.CommitEdit(DataGridViewDataErrorContexts.Commit)

            For i As Integer = 0 To Me.dgvCommunicationList.Rows.Count - 1

                ' The empty new-row placeholder is skipped so it never fails the check.
                If Not Me.dgvCommunicationList.Rows(i).IsNewRow Then

                    If IsNothing(Me.dgvCommunicationList.Rows(i).Cells("CommunicationTypeID").Value) OrElse IsDBNull(Me.dgvCommunicationList.Rows(i).Cells("CommunicationTypeID").Value) OrElse (Me.dgvCommunicationList.Rows(i).Cells("CommunicationTypeID").Value = 0) Then
                        bIsValidate = False
                        MessageBox.Show("Please complete Communication Type(s) in Communication List", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit For

                    End If

                End If

            Next

            If bIsValidate Then
                Dim oReturnDataSet As DataSet

                ' SaveData runs only when every check above still left bIsValidate True.
                SaveData(oReturnDataSet)


                ' Set the Leads validated: Customercall or open old sales
                If Me.FromSaleBase Then
                    CType(CalritroOwner, frmSaleBase).LeadValidated = True
                    Me.Close()
                ElseIf Me.FromCustomerCall Then
                    If TypeOf Me.CalritroOwner Is frmCustomerCall Then
                        CType(CalritroOwner, frmCustomerCall).LeadValidated = True
                        Me.Close()
                    ElseIf TypeOf Me.CalritroOwner Is frmProcessCampaign Then
                        CType(CalritroOwner, frmProcessCampaign).LeadValidated = True
                        Me.Close()
                    End If
                Else

                    ' With no validating owner, the form stays open and reloads so it shows the
                    ' saved state.
                    Call LoadAllData()

                End If

                ' This name test is case-insensitive because of Option Compare Text.
                If CalritroOwner.Name = "frmSuspectedDuplicateReview" Then Me.Close()
            End If


        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' With a saved lead, bTabedit is set and the grid is queried. Otherwise bTabedit is cleared
    ''' and the grid is only rebuilt, since LoadOpportunities skips the query when miLeadID is 0.
    ''' </summary>
    Private Sub btnOpportunitySearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpportunitySearch.Click
        Try
            If miLeadID <> 0 Then
                Me.bTabedit = True
                LoadOpportunities()
            Else
                bTabedit = False
                LoadOpportunities(True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The grid is loaded first if it has never been bound. frmLeadOpportunity then receives the
    ''' same mdsLeadOpportunity instance the grid uses.
    ''' </summary>
    Private Sub btnOppNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOppNew.Click
        Try
            Me.bNoteLoaded = False

            If dgvOpportunities.DataSource Is Nothing Then
                LoadOpportunities(True)
            End If
            Dim frm As New frmLeadOpportunity(mdsLeadOpportunity)
            frm.CurrenMode = frmLeadOpportunity.Mode.Add
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent

            frm.ShowDialog()

            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after the dialog returns.
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub
End Class
