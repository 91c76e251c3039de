' Loads and checks the marketing campaign form. On load it checks the user's function rights,
' resets channel tabs and state, and enables only the campaign channels the user holds rights for.
' It then fills the category, group, processing sequence and sales channel lists, and shows,
' blanks or copies a campaign according to tMode. Group, category and sales channel lists get a
' "<<Not Set>>" first row with ID 0, which CampaignValidate treats as no choice for group and
' category. ClearScreen resets controls and then ClearVariables drops cached datasets and
' counters, while DisplayCampaign rebuilds the datasets before showing the campaign's first row.
' Under Option Compare Text, string comparisons with = in this file ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.Reports
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region " Events "
    ''' <summary>
    ''' The rights check runs first, so a refused user never reaches the lookups. Lookups are loaded
    ''' before ClearScreen or DisplayCampaign set combo indexes, because ClearScreen only sets an
    ''' index when a combo already has items.
    ''' </summary>
    Private Sub frmMarketingCampaign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsEmployeeFunctions As New DataSet
            Dim dr() As DataRow
            dsEmployeeFunctions = cSession.EmployeeFunction 'functions that user has
            Dim IsPermited As Boolean = True
            ' Access needs exactly one row with FunctionID 240 in the session's function table, so
            ' zero rows and a duplicate row both refuse entry.
            dr = dsEmployeeFunctions.Tables(0).Select("FunctionID=240")
            IsPermited = IIf(dr.Length = 1, True, False)
            If IsPermited = False Then
                mCommon.MsgBox("No proper rights to continue with marketing campaign.", MsgBoxStyle.Information, "calritro connect")
                ' Close is called from inside Load; Exit Sub stops the rest of the handler, and
                ' the Finally block still restores the normal cursor.
                Me.Close()
                Exit Sub
            End If

            Me.Cursor = cSession.BusyMousePointer
            ' Initialize sets SetChannel back to Allocate, so SetMarketingChannel runs after it
            ' to choose a channel the user is allowed to use.
            Initialize()
            SetMarketingChannel()
            LoadLookUPs()

            ' tMode picks one of three paths; any other value goes straight on to
            ' GridInitializeQuery.
            If tMode = Mode.Display Then
                DisplayCampaign(CampaignID)
            ElseIf tMode = Mode.NewBlank Then
                ' -1 goes on to DisplayCampaign, which rebuilds empty datasets and shows a row
                ' only if CampaignList returns one in tblCampaign.
                CampaignID = -1
                ClearScreen()
                DisplayCampaign(CampaignID)
                ' In both creation modes New and New Copy stay disabled while the new campaign is
                ' being made.
                Me.btnNew.Enabled = False
                Me.btnNewCopy.Enabled = False
            ElseIf tMode = Mode.NewCopy Then
                AddNewCopyOfCampaign()
                Me.btnNew.Enabled = False
                Me.btnNewCopy.Enabled = False
            End If
            ' Runs after whichever mode path was taken; an exception earlier in the Try skips it
            ' and only shows the message.
            GridInitializeQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Checks every SMS field entry; on an empty list the loop runs zero times, and Finally resets
    ''' the cursor even if SetItemChecked throws.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Count As Integer

            For Count = 0 To chkSMSListFields.Items.Count - 1
                chkSMSListFields.SetItemChecked(Count, True)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lnkSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Count As Integer

            For Count = 0 To chkSMSListFields.Items.Count - 1
                chkSMSListFields.SetItemChecked(Count, False)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the SMS links, applied to chkMailMergeList; the handler below unchecks
    ''' instead.
    ''' </summary>
    Private Sub lnkMailMergeSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMailMergeSelectAll.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Count As Integer

            For Count = 0 To chkMailMergeList.Items.Count - 1
                chkMailMergeList.SetItemChecked(Count, True)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lnkMailMergeSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMailMergeSelectNone.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Count As Integer

            For Count = 0 To chkMailMergeList.Items.Count - 1
                chkMailMergeList.SetItemChecked(Count, False)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region


#Region " Procedures "
    ''' <summary>
    ''' Errors are shown rather than thrown, so Load carries on to SetMarketingChannel even if this
    ''' fails part way.
    ''' </summary>
    Private Sub Initialize()
        Try
            HideAllChannelTabs()
            SetStatus = CampaignStatus.Pending
            SetChannel = CampaignChannel.Allocate
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Indexes shift after each Remove, so the order decides which pages go. With seven pages
    ''' (0–6), removing 6, 5, 3 and then 2 leaves the pages that started at 0, 1 and 4. The last
    ''' test needs more than four pages, so it does not fire and original page 4 stays. Each Count
    ''' test avoids an index past the end when fewer pages exist.
    ''' </summary>
    Private Sub HideAllChannelTabs()
        If tcMain.TabPages.Count > 6 Then tcMain.TabPages.Remove(tcMain.TabPages.Item(6))
        If tcMain.TabPages.Count > 5 Then tcMain.TabPages.Remove(tcMain.TabPages.Item(5))
        If tcMain.TabPages.Count > 3 Then tcMain.TabPages.Remove(tcMain.TabPages.Item(3))
        If tcMain.TabPages.Count > 2 Then tcMain.TabPages.Remove(tcMain.TabPages.Item(2))
        If tcMain.TabPages.Count > 4 Then tcMain.TabPages.Remove(tcMain.TabPages.Item(4))
    End Sub
    Private Sub HideAdvancedAllAllocationTab()
        ' Removes whatever page sits at index 1 now; a second call would remove the page that has
        ' moved into index 1, as long as two or more remain.
        If tcAllocation.TabPages.Count > 1 Then tcAllocation.TabPages.Remove(tcAllocation.TabPages.Item(1))
    End Sub
    Private Sub LoadLookUPs()
        Try
            ' A fresh DataSet on each call, so a repeat load does not merge into the previous
            ' lookup data.
            dsLookups = New DataSet
            'Employee Look up
            dsLookups.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
            'Call List Allocation Options Lookup
            dsLookups.Merge(Common.oWS.CallListAllocationOptionList(0, cSession.DealerCode))
            'Campaign Category
            Dim dsTemporary As DataSet
            Dim drTemporary As DataRow
            ' A "<<Not Set>>" row with CampaignCategoryID 0 is put at index 0 and selected.
            ' CampaignValidate rejects index 0, so the user must pick a real category. If the
            ' table is missing, nothing is bound.
            dsTemporary = Common.oWS.CampaignCategoryList(0, cSession.DealerCode)
            If Not (dsTemporary Is Nothing) AndAlso Not (dsTemporary.Tables.Item("tblCampaignCategory") Is Nothing) Then
                drTemporary = dsTemporary.Tables.Item("tblCampaignCategory").NewRow
                drTemporary.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
                drTemporary.Item("CampaignCategoryID") = 0
                dsTemporary.Tables.Item("tblCampaignCategory").Rows.InsertAt(drTemporary, 0)
                With cbCompaignCategory
                    .DisplayMember = "Name"
                    .ValueMember = "CampaignCategoryID"
                    .DataSource = dsTemporary.Tables.Item("tblCampaignCategory")
                End With
                If dsTemporary.Tables.Item("tblCampaignCategory").Rows.Count > 0 Then
                    cbCompaignCategory.SelectedIndex = 0
                End If
            End If
            ' The locals are released so they can be reused for the next lookup; the bound table
            ' stays reachable through the combo's DataSource.
            drTemporary = Nothing
            dsTemporary = Nothing

            'Campaign Group
            dsTemporary = Common.oWS.CampaignGroupList(0, cSession.DealerCode)
            ' Same placeholder pattern as the category list, keyed by CampaignGroupID 0.
            If Not (dsTemporary Is Nothing) AndAlso Not (dsTemporary.Tables.Item("tblCampaignGroup") Is Nothing) Then
                drTemporary = dsTemporary.Tables.Item("tblCampaignGroup").NewRow
                drTemporary.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
                drTemporary.Item("CampaignGroupID") = 0
                dsTemporary.Tables.Item("tblCampaignGroup").Rows.InsertAt(drTemporary, 0)
                With cbCampaignGroup
                    .DisplayMember = "Name"
                    .ValueMember = "CampaignGroupID"
                    .DataSource = dsTemporary.Tables.Item("tblCampaignGroup")
                End With
                If dsTemporary.Tables.Item("tblCampaignGroup").Rows.Count > 0 Then
                    cbCampaignGroup.SelectedIndex = 0
                End If
            End If
            drTemporary = Nothing
            dsTemporary = Nothing

            'Campaign Processing Order Type
            dsTemporary = Common.oWS.CampaignProcessingOrderTypeList(cSession.DealerCode)
            ' No placeholder here, so the first processing order type is the default, and
            ' CampaignValidate does not check this combo.
            If Not (dsTemporary Is Nothing) AndAlso Not (dsTemporary.Tables.Item("tblCampaignProcessingOrderType") Is Nothing) Then
                With cmbProcessingSequence
                    .DisplayMember = "Name"
                    .ValueMember = "CampaignProcessingOrderTypeID"
                    .DataSource = dsTemporary.Tables.Item("tblCampaignProcessingOrderType")
                End With
                If dsTemporary.Tables.Item("tblCampaignProcessingOrderType").Rows.Count > 0 Then
                    cmbProcessingSequence.SelectedIndex = 0
                End If
            End If
            drTemporary = Nothing
            dsTemporary = Nothing

            'Sales Channels
            dsTemporary = cSession.ChannelList.Copy
            ' Filtering works on a copy and a cloned table, so the session's own channel list is
            ' not changed by the filter or the placeholder.
            If Not (dsTemporary Is Nothing) AndAlso Not (dsTemporary.Tables.Item("tblChannel") Is Nothing) Then
                Dim dtTemp As New DataTable
                dtTemp = dsTemporary.Tables("tblChannel").Clone
                ' Keeps channels with ID below 5 and drops ID 0; for example, session IDs 0, 1, 2
                ' and 5 give dtTemp rows 1 and 2.
                For Each dr As DataRow In dsTemporary.Tables("tblChannel").Select("ChannelID<5")
                    If Not (dr("ChannelID") = 0) Then
                        Dim drnew As DataRow = dtTemp.NewRow
                        drnew.ItemArray = dr.ItemArray
                        dtTemp.Rows.Add(drnew)
                    End If
                Next
                ' Rows with ID 0 were skipped above, so this finds none and the "<<Not Set>>" row
                ' always goes first; the example list becomes Not Set, 1, 2.
                If dtTemp.Select("ChannelID = 0").Length <= 0 Then
                    drTemporary = dtTemp.NewRow
                    drTemporary.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
                    drTemporary.Item("ChannelID") = 0
                    dtTemp.Rows.InsertAt(drTemporary, 0)
                End If
                With cbSalesChannel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dtTemp
                End With
                ' The count tested is that of the session's channel table, not of dtTemp.
                If dsTemporary.Tables.Item("tblChannel").Rows.Count > 0 Then
                    cbSalesChannel.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Blanks inputs and moves each combo to index 0, which for group, category and sales channel
    ''' is the placeholder row, then calls ClearVariables to drop cached data.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            txtEmailBody.Text = ""
            txtEmailFrom.Text = ""
            txtMailMergePrinterPath.Text = ""
            dvgQuery.DataSource = Nothing
            txtQuery.Text = ""
            txtQueryName.Text = ""
            txtSMSFileName.Text = ""
            txtEmailSubject.Text = ""
            txtEmailHtmlSourceFilePath.Text = ""
            txtEmailByName.Text = ""
            txtAllocateToSpecificByName.Text = ""
            txtCampaignName.Text = ""
            txtCode.Text = ""

            ' Only the label is set here; SetStatus goes back to Pending inside ClearVariables.
            lblStatus.Text = "Pending"

            If Not (cbCampaignGroup.Items Is Nothing) AndAlso cbCampaignGroup.Items.Count > 0 Then
                cbCampaignGroup.SelectedIndex = 0
            End If
            If Not (cbCompaignCategory.Items Is Nothing) AndAlso cbCompaignCategory.Items.Count > 0 Then
                cbCompaignCategory.SelectedIndex = 0
            End If
            If Not (cmbProcessingSequence.Items Is Nothing) AndAlso cmbProcessingSequence.Items.Count > 0 Then
                cmbProcessingSequence.SelectedIndex = 0
            End If
            If Not (cbSalesChannel.Items Is Nothing) AndAlso cbSalesChannel.Items.Count > 0 Then
                cbSalesChannel.SelectedIndex = 0
            End If
            If Not chkSMSListFields Is Nothing AndAlso Not chkSMSListFields.Items Is Nothing AndAlso chkSMSListFields.Items.Count > 0 Then
                ' The SMS field entries are removed, not just unchecked, so the list stays empty
                ' until something refills it.
                chkSMSListFields.Items.Clear()
            End If
            ' Call is checked only when the user holds the Call right; otherwise the radio buttons
            ' are left as they are.
            If rbCall.Enabled Then rbCall.Checked = True
            txtManager.Text = ""
            txtDescription.Text = ""
            txtObjective.Text = ""
            txtEstimateCost.Text = ""
            txtEstimateGP.Text = ""
            txtEstimateRevenue.Text = ""
            txtNotes.Text = ""
            ' Both pickers get the current moment; CampaignValidate compares only the day parts,
            ' so equal days pass.
            dtpEndDate.Value = Date.Now
            dtpStartDate.Value = Date.Now
            chkPopulateProspectsByScheduler.Checked = False
            lnkNumberOfProspects.Text = "0"

            ClearVariables()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counters and ids go back to their start values and every cached DataSet and DataTable is
    ''' released, so data from a previously shown campaign is not reused. The Is Nothing tests only
    ''' skip assigning Nothing to something already Nothing.
    ''' </summary>
    Private Sub ClearVariables()
        iManagerEmployeeID = 0
        iBuiltQueryID = 0
        If Not iBuiltQueryIDList Is Nothing Then iBuiltQueryIDList = Nothing
        If Not dtQuery Is Nothing Then dtQuery = Nothing
        bPopulateProspectsByScheduler = False
        SetStatus = CampaignStatus.Pending
        ' Assigned to the field directly, unlike SetStatus just above, which goes through the
        ' property.
        tCampaignChannel = CampaignChannel.Allocate
        tAllocationOption = AllocationOption.None
        tAllocationTypeOriginal = AllocationType.NoAllocation
        tAllocationOptionOriginal = AllocationOption.None
        tAllocationType = AllocationType.NoAllocation
        tCommunicationMediaType = CommunicationMediaType.None
        iCallListAllocationID = 0
        iUnAllocatedProspectCount = 0
        iSelectedCallListDetailCount = 0
        iSelectedCallListAllocateProspectsCount = 0
        iReassignCallListAllocatePeospectsCount = 0
        iMailMergeTemplateID = 0
        ' These two temp ids start at -1 rather than 0, unlike the other counters here.
        iTempCallListAllocationDetailID = -1
        iTempCampaignAttachmentID = -1
        iAdvancedUnallocatedProspectCount = 0
        iAdvancedAllocatedProspectCount = 0

        If Not dsCampaignChanges Is Nothing Then dsCampaignChanges = Nothing
        If Not dsCampaignCopy Is Nothing Then dsCampaignCopy = Nothing
        If Not dsQueryResultProspectList Is Nothing Then dsQueryResultProspectList = Nothing
        If Not dsBuiltQuery Is Nothing Then dsBuiltQuery = Nothing
        If Not dsCampaignProspectList Is Nothing Then dsCampaignProspectList = Nothing
        If Not dsCallListAllocation Is Nothing Then dsCallListAllocation = Nothing
        If Not dtCallListAllocation Is Nothing Then dtCallListAllocation = Nothing
        If Not dtCallListAllocationDetails Is Nothing Then dtCallListAllocationDetails = Nothing
        If Not dsCampaignAttachment Is Nothing Then dsCampaignAttachment = Nothing
        If Not dsProspectDetailList Is Nothing Then dsProspectDetailList = Nothing
        If Not dsCustomerCommunicationHistory Is Nothing Then dsCustomerCommunicationHistory = Nothing
        If Not dsMailMergeDocumentList Is Nothing Then dsMailMergeDocumentList = Nothing
        If Not dsCampaignProspectListOriginal Is Nothing Then dsCampaignProspectListOriginal = Nothing
        If Not dtCallListAllocationOriginal Is Nothing Then dtCallListAllocationOriginal = Nothing
        If Not dtCallListAllocationDetailsOriginal Is Nothing Then dtCallListAllocationDetailsOriginal = Nothing
        If Not dtAdvancedAllocationDetails Is Nothing Then dtAdvancedAllocationDetails = Nothing

        ' The two allocation grids are unbound as well, so they show nothing until rebound.
        dgvAllocationOptions.DataSource = Nothing
        dgvAdvancedAllocationDetails.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' Leaves the allocation count boxes and both prospect links empty, not "0".
    ''' </summary>
    Private Sub ClearAllocationCounts()
        txtAllocateCount.Text = ""
        txtUnallocateCount.Text = ""
        txtReassignCount.Text = ""
        lnkUnAllocatedProspects.Text = ""
        lnkAutoAllocatedProspectsToAccMgr.Text = ""
    End Sub
    ''' <summary>
    ''' Rights 1090 to 1094 are checked here for Call, Mail Merge, Email, SMS and Other. Each
    ''' granted right enables its radio button and overwrites SetChannel, so the last granted one
    ''' wins, and Call, when allowed, is applied again at the end. Example: with only 1091 and 1093
    ''' granted, SetChannel ends as SMS and rbCall stays disabled.
    ''' </summary>
    Private Sub SetMarketingChannel()
        Try
            If frmUserRightsValidate.VerifyUserRight(1090, 2, cSession.LogedInEmployeeID, True) Then
                Me.rbCall.Enabled = True
                SetChannel = CampaignChannel.Allocate
                bAllAllowCall = True
            Else
                Me.rbCall.Enabled = False
            End If

            If frmUserRightsValidate.VerifyUserRight(1091, 2, cSession.LogedInEmployeeID, True) Then
                Me.rbMailMerge.Enabled = True
                SetChannel = CampaignChannel.MailMerge
                bAllAllowMailMerg = True
            Else
                Me.rbMailMerge.Enabled = False
            End If

            If frmUserRightsValidate.VerifyUserRight(1092, 2, cSession.LogedInEmployeeID, True) Then
                Me.rbEmail.Enabled = True
                SetChannel = CampaignChannel.Email
                bAllAllowEmail = True
            Else
                Me.rbEmail.Enabled = False
                bAllAllowEmail = False
            End If

            If frmUserRightsValidate.VerifyUserRight(1093, 2, cSession.LogedInEmployeeID, True) Then
                Me.rbSMS.Enabled = True
                SetChannel = CampaignChannel.SMS
                bAllAllowSMS = True
            Else
                Me.rbSMS.Enabled = False
                bAllAllowSMS = False
            End If

            If frmUserRightsValidate.VerifyUserRight(1094, 2, cSession.LogedInEmployeeID, True) Then
                Me.rbOther.Enabled = True
                SetChannel = CampaignChannel.Other
                bAllAllowOther = True
            Else
                Me.rbOther.Enabled = False
                bAllAllowOther = False
            End If

            ' When Call was allowed, the channel goes back to Allocate whatever the later checks
            ' chose.
            If bAllAllowCall Then
                SetChannel = CampaignChannel.Allocate
            End If

            ' With no channel rights, Save and Current Status are disabled. If Call is refused but
            ' others are granted, no radio is checked here, and CampaignValidate will ask for a
            ' channel.
            If Not Me.rbCall.Enabled AndAlso Not Me.rbMailMerge.Enabled AndAlso Not Me.rbEmail.Enabled AndAlso Not Me.rbSMS.Enabled AndAlso Not Me.rbOther.Enabled Then
                Me.btnSave.Enabled = False
                Me.btnCurrentStatus.Enabled = False
            ElseIf Me.rbCall.Enabled Then
                Me.rbCall.Checked = True
                Me.rbMailMerge.Checked = False
                Me.rbEmail.Checked = False
                Me.rbSMS.Checked = False
                Me.rbOther.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure with one message and False; True
    ''' comes only when all pass. After an exception the function reaches its end without a Return,
    ''' so it yields False, the Boolean default.
    ''' </summary>
    Private Function CampaignValidate() As Boolean
        Try
            Dim dsReturn As DataSet
            If txtCampaignName.Text.Trim = "" Then
                MessageBox.Show("Please enter campaign name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCampaignName.Focus()
                Return False
            End If
            If txtCode.Text.Trim = "" Then
                MessageBox.Show("Please enter campaign code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCode.Focus()
                Return False
            End If
            ' Code, name, iCampaignID and dealer code go to the server together. Any row in
            ' tblCampaignCode means the code is taken and any row in tblCampaignName means the
            ' name is taken, with the code clash reported first. If dsReturn is Nothing, both
            ' checks are skipped.
            dsReturn = Common.oWS.CampaignCodeAndNameValidation(txtCode.Text.Trim, txtCampaignName.Text.Trim, iCampaignID, cSession.DealerCode)
            If Not dsReturn Is Nothing Then
                If dsReturn.Tables.Item("tblCampaignCode").Rows.Count > 0 Then
                    MessageBox.Show("Campaign code should be unique.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            If Not dsReturn Is Nothing Then
                If dsReturn.Tables.Item("tblCampaignName").Rows.Count > 0 Then
                    MessageBox.Show("Campaign name should be unique.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            ' Time of day is dropped before comparing, so a same-day start in the afternoon with
            ' an end in the morning still passes; only an earlier calendar day fails.
            Dim EndDate As New Date(dtpEndDate.Value.Year, dtpEndDate.Value.Month, dtpEndDate.Value.Day)
            Dim StartDate As New Date(dtpStartDate.Value.Year, dtpStartDate.Value.Month, dtpStartDate.Value.Day)
            If EndDate < StartDate Then
                mCommon.MsgBox("End date cannot be prior to start date.", MsgBoxStyle.Information, "calritro connect")
                dtpEndDate.Focus()
                Return False
            End If
            'Campaign channel
            If rbCall.Checked = False AndAlso rbMailMerge.Checked = False AndAlso rbEmail.Checked = False AndAlso rbSMS.Checked = False AndAlso rbOther.Checked = False Then
                mCommon.MsgBox("Please select a channel.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            ' Index 0 is the "<<Not Set>>" row added by LoadLookUPs, so only index 1 or higher
            ' counts as chosen; -1, meaning nothing selected, also fails.
            If Not (cbCampaignGroup Is Nothing) AndAlso cbCampaignGroup.SelectedIndex >= 1 Then

            Else
                mCommon.MsgBox("Please select campaign group.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            ' Same rule for the category, whose index 0 is also the placeholder.
            If Not (cbCompaignCategory Is Nothing) AndAlso cbCompaignCategory.SelectedIndex >= 1 Then

            Else
                mCommon.MsgBox("Please select campaign category.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The parameter shadows the form's CampaignID, so the value passed in is what gets loaded.
    ''' Every working DataSet and DataTable is replaced first, so nothing from a previous campaign
    ''' remains in them.
    ''' </summary>
    Public Sub DisplayCampaign(ByVal CampaignID As Integer)
        Try
            dsCampaign = New DataSet
            dsBuiltQuery = New DataSet
            dsCampaignProspectList = New DataSet
            dsCallListAllocation = New DataSet
            dsCampaignAttachment = New DataSet
            dtCallListAllocation = New DataTable
            dtCallListAllocationDetails = New DataTable
            dsProspectDetailList = New DataSet
            dsCustomerCommunicationHistory = New DataSet
            dsMailMergeDocumentList = New DataSet

            dsCampaign.Merge(Common.oWS.CampaignList(CampaignID, cSession.DealerCode))
            ' Only the first tblCampaign row is shown; when none comes back, the controls keep
            ' what they had, such as the blanks ClearScreen set for a new campaign.
            If dsCampaign.Tables.Item("tblCampaign").Rows.Count > 0 Then
                Dim dr As DataRow
                dr = dsCampaign.Tables.Item("tblCampaign").Rows(0)
                DisplayCampaignDataRow(dr)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
