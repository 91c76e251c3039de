' Keeps the campaign form's mode, status, channel, allocation settings and data sets in private
' fields, and each setter reshapes the form's controls to match as soon as it is assigned. The
' setters chain into one another: SetMode forces a status, SetAlloctionType sets the allocation
' category and then refreshes the allocation grid and buttons, and SetAlloctionOption refreshes
' the grid too. The allocation type setter reads tCampaignStatus and rbEmail, so status and
' channel need to be set before the allocation type for the Finished lockdown and the email branch
' to apply. The DataSet and DataTable setters ignore Nothing and keep the previous value. On
' closing, pending edits to prospects, allocation details or attachments lead to a Yes/No save
' prompt, and failed validation cancels the close.
Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Properties"

    Public Property CampaignID() As Integer
        Get
            Return iCampaignID
        End Get
        Set(ByVal Value As Integer)
            iCampaignID = Value
        End Set
    End Property

    Public Property ManagerEmployeeID() As Integer
        Get
            Return iManagerEmployeeID
        End Get
        Set(ByVal Value As Integer)
            iManagerEmployeeID = Value
            ' Each assignment also runs GetManagerName on the new ID and shows the result in
            ' txtManager, so the stored ID and the text box stay in step.
            txtManager.Text = GetManagerName(Value)
        End Set
    End Property

    Public Property BuiltQueryID() As Integer
        Get
            Return iBuiltQueryID
        End Get
        Set(ByVal Value As Integer)
            iBuiltQueryID = Value
        End Set
    End Property

    Public Property BuiltQueryIDList() As List(Of Integer)
        Get
            Return iBuiltQueryIDList
        End Get
        Set(ByVal Value As List(Of Integer))
            iBuiltQueryIDList = Value
        End Set
    End Property

    Public WriteOnly Property SetMode() As Mode
        Set(ByVal value As Mode)
            tMode = value
            ' AddNew leaves the status untouched. Copy and Edit both reset it to Pending through
            ' SetStatus, which re-enables channel selection and sets the button caption to Start
            ' Campaign.
            Select Case value
                Case Mode.AddNew
                Case Mode.Copy
                    SetStatus = CampaignStatus.Pending
                Case Mode.Edit
                    SetStatus = CampaignStatus.Pending
            End Select
        End Set
    End Property

    Public WriteOnly Property SetStatus() As CampaignStatus
        Set(ByVal value As CampaignStatus)
            tCampaignStatus = value

            ' Each status sets the same group of controls: the label, the channel group, the
            ' start/stop button, the finish button and SetStatusControls. Only Pending enables
            ' grpChannel, so the channel can be changed only while pending. Only Stopped enables
            ' the finish button.
            Select Case value
                Case CampaignStatus.Active
                    lblStatus.Text = "Active"
                    grpChannel.Enabled = False
                    btnCurrentStatus.Text = "Stop Campaign"
                    btnCurrentStatus.Enabled = True
                    btnFinishCampaign.Enabled = False
                    SetStatusControls(True)

                ' Finished disables btnCurrentStatus but does not change its caption, so the
                ' button keeps whatever text the previous status gave it.
                Case CampaignStatus.Finished
                    lblStatus.Text = "Finished"
                    grpChannel.Enabled = False
                    btnCurrentStatus.Enabled = False
                    btnFinishCampaign.Enabled = False
                    SetStatusControls(False)

                Case CampaignStatus.Pending
                    lblStatus.Text = "Pending"
                    grpChannel.Enabled = True
                    btnCurrentStatus.Text = "Start Campaign"
                    btnCurrentStatus.Enabled = True
                    btnFinishCampaign.Enabled = False
                    SetStatusControls(True)

                Case CampaignStatus.Stopped
                    lblStatus.Text = "Stopped"
                    grpChannel.Enabled = False
                    btnCurrentStatus.Text = "Start Campaign"
                    btnCurrentStatus.Enabled = True
                    btnFinishCampaign.Enabled = True
                    SetStatusControls(True)

            End Select
        End Set
    End Property

    Public WriteOnly Property SetChannel() As CampaignChannel
        Set(ByVal value As CampaignChannel)
            tCampaignChannel = value
            ' Every case calls HideAllChannelTabs before adding that channel's pages, so switching
            ' channels replaces the tabs instead of piling them up. Other adds no page, and Email
            ' adds two, allocation first. A value outside these five cases changes nothing but the
            ' field.
            Select Case value
                Case CampaignChannel.Call_Direct

                    'call
                    HideAllChannelTabs()
                    tcMain.TabPages.Add(tpAllocation)

                    rbCall.Checked = True

                Case CampaignChannel.Email
                    'email
                    HideAllChannelTabs()
                    tcMain.TabPages.Add(tpAllocationEmail)
                    tcMain.TabPages.Add(tpEmail)
                    rbEmail.Checked = True

                Case CampaignChannel.Mailmerge
                    'mailmerge
                    HideAllChannelTabs()
                    tcMain.TabPages.Add(tpMailMerge)
                    rbMailMerge.Checked = True

                Case CampaignChannel.Other
                    'admin
                    HideAllChannelTabs()
                    rbOther.Checked = True

                Case CampaignChannel.SMS
                    'SMS
                    HideAllChannelTabs()
                    tcMain.TabPages.Add(tpSMS)
                    rbSMS.Checked = True

            End Select
        End Set
    End Property

    Public Property SetCampaignProspectList() As DataSet
        Get
            Return dsQueryResultProspectList
        End Get
        Set(ByVal Value As DataSet)
            ' Nothing is ignored, which keeps the earlier data set and skips the prospect list
            ' refresh. A real data set is stored first and then passed to UpdateProspectList.
            If Not Value Is Nothing Then
                dsQueryResultProspectList = Value
                UpdateProspectList(Value)
            End If
        End Set
    End Property

    Public Property ProspectListByScheduler() As Boolean
        Get
            Return bPopulateProspectsByScheduler
        End Get
        Set(ByVal Value As Boolean)
            bPopulateProspectsByScheduler = Value
            ' Writing the field also sets the check box, so code that reads the property and the
            ' user both see the same value.
            chkPopulateProspectsByScheduler.Checked = Value
        End Set
    End Property

    Public WriteOnly Property SetAlloctionType() As AllocationType
        Set(ByVal value As AllocationType)
            tAllocationType = value

            ' Each branch enables or disables pnlAllocationTypes, pnlAllocationTypeButtons and
            ' pnlSpecificAllocation depending on whether tCampaignStatus is Finished. For example,
            ' AdvancedAllocation on a Finished campaign disables all three panels, while on a
            ' Pending one it enables the buttons and specific panels and leaves pnlAllocationTypes
            ' as it was.
            Select Case value
                Case AllocationType.BasicAllocationToPool
                    If tCampaignStatus = CampaignStatus.Finished Then
                        pnlAllocationTypeButtons.Enabled = False
                        pnlAllocationTypes.Enabled = False
                    Else
                        pnlAllocationTypeButtons.Enabled = True
                    End If

                    pnlSpecificAllocation.Enabled = False
                    SetAllocationOptionCombo(False)
                    rbAllocateToPool.Checked = True
                    FillReassignCombos(False, True)
                    lnkViewUnAllocatedProspects.Visible = False
                    lblUnAllocatedProspectsReason.Text = ""
                    lblUnAllocatedProspectsReason.Visible = False
                    ClearAllocationCounts()
                    ' Going through SetAllocationCategory instead of the field puts the advanced
                    ' allocation tab back when it is missing and reinitialises its grid.
                    SetAllocationCategory = AllocationCategory.BasicAllocation
                    tcAllocation.Visible = False
                    SetAllocateToAccountManager(False)

                Case AllocationType.BasicAllocationToOriginalSite
                    If tCampaignStatus = CampaignStatus.Finished Then
                        pnlAllocationTypes.Enabled = False
                    End If
                    ' Allocation to the original site disables the type buttons whatever the
                    ' status. Only pnlAllocationTypes depends on Finished here.
                    pnlAllocationTypeButtons.Enabled = False
                    pnlSpecificAllocation.Enabled = False
                    SetAllocationOptionCombo(True)
                    rbAllocateToOriginalSite.Checked = True
                    FillReassignCombos(False, True)
                    SetAllocationOptionsDetailsForSiteAndManager()
                    ClearAllocationCounts()
                    SetAllocationCategory = AllocationCategory.BasicAllocation
                    tcAllocation.Visible = False
                    SetAllocateToAccountManager(False)

                Case AllocationType.AdvancedAllocation
                    If tCampaignStatus = CampaignStatus.Finished Then
                        pnlAllocationTypeButtons.Enabled = False
                        pnlSpecificAllocation.Enabled = False
                        pnlAllocationTypes.Enabled = False
                    Else
                        pnlAllocationTypeButtons.Enabled = True
                        pnlSpecificAllocation.Enabled = True
                    End If
                    ' The email channel takes a separate path with the Email variants of the
                    ' helpers. It writes tAllocationCategory directly, so the tab and grid
                    ' handling in SetAllocationCategory does not run, and tcAllocation visibility
                    ' and the account manager setting stay as they were.
                    If rbEmail.Checked Then
                        SetAllocationOptionComboEmail(False)
                        FillReassignCombosEmail(False, False)
                        lnkViewUnAllocatedProspectsEmail.Visible = False
                        lblUnAllocatedProspectsReasonEmail.Text = ""
                        lblUnAllocatedProspectsReasonEmail.Visible = False
                        CalculateUnallocatedProspectsEmail()
                        tAllocationCategory = AllocationCategory.AdvancedAllocation
                        SetButtonEnableEmail()
                    Else
                        SetAllocationOptionCombo(False)
                        rbAllocateToSpecific.Checked = True
                        FillReassignCombos(False, False)
                        lnkViewUnAllocatedProspects.Visible = False
                        lblUnAllocatedProspectsReason.Text = ""
                        lblUnAllocatedProspectsReason.Visible = False
                        CalculateUnallocatedProspects()
                        SetAllocationCategory = AllocationCategory.AdvancedAllocation
                        tcAllocation.Visible = True
                        SetAllocateToAccountManager(False)
                    End If

                Case AllocationType.BasicAllocationToAccountManager
                    If tCampaignStatus = CampaignStatus.Finished Then
                        pnlAllocationTypes.Enabled = False
                        pnlAllocationTypeButtons.Enabled = False
                    Else
                        pnlAllocationTypeButtons.Enabled = True
                        pnlAllocationTypeButtons.Enabled = True
                    End If
                    SetAllocationOptionCombo(True)
                    rbAllocateToAccountMamager.Checked = True
                    FillReassignCombos(False, False)
                    lnkViewUnAllocatedProspects.Visible = False
                    lblUnAllocatedProspectsReason.Text = ""
                    lblUnAllocatedProspectsReason.Visible = False
                    ' These lines recompute both panels from the status after the combos are
                    ' filled, so a Finished campaign leaves them disabled and any other status
                    ' enables pnlSpecificAllocation as well.
                    pnlAllocationTypeButtons.Enabled = (tCampaignStatus <> CampaignStatus.Finished)
                    pnlSpecificAllocation.Enabled = (tCampaignStatus <> CampaignStatus.Finished)
                    SetAllocationOptionsDetailsForSiteAndManager()
                    CalculateUnallocatedProspects()
                    SetAllocationCategory = AllocationCategory.BasicAllocation
                    tcAllocation.Visible = True
                    ' Only this case passes True to SetAllocateToAccountManager. Every other
                    ' branch except the email one passes False.
                    SetAllocateToAccountManager(True)

                Case Else
                    ' An unrecognised or unset type clears all four allocation radio buttons, so
                    ' no type appears selected. Only pnlAllocationTypes stays usable, and only
                    ' when the campaign is not Finished.
                    If tCampaignStatus = CampaignStatus.Finished Then
                        pnlAllocationTypes.Enabled = False
                    Else
                        pnlAllocationTypes.Enabled = True
                    End If
                    tcAllocation.Visible = False
                    pnlAllocationTypeButtons.Enabled = False
                    pnlSpecificAllocation.Enabled = False
                    SetAllocationOptionCombo(True)
                    FillReassignCombos(False, True)
                    rbAllocateToAccountMamager.Checked = False
                    rbAllocateToSpecific.Checked = False
                    rbAllocateToOriginalSite.Checked = False
                    rbAllocateToPool.Checked = False
                    lnkViewUnAllocatedProspects.Visible = False
                    lblUnAllocatedProspectsReason.Text = ""
                    lblUnAllocatedProspectsReason.Visible = False
                    ClearAllocationCounts()
                    SetAllocationCategory = AllocationCategory.BasicAllocation
                    SetAllocateToAccountManager(False)
            End Select
            ' These calls run after every branch so the grid and the buttons reflect the type just
            ' applied.
            SetAllocationGridWithMakeAccountManager()
            SetButtonEnable()
        End Set
    End Property

    Public WriteOnly Property SetAlloctionOption() As AllocationOption
        Set(ByVal value As AllocationOption)
            tAllocationOption = value
            ' The combo's selection is synced only when it holds enough items for the option: User
            ' needs more than 0, Group more than 1, Site more than 2. With two items, for example,
            ' User and Group get synced but Site does not. AllocateToNone disables the add button
            ' and leaves the combo alone.
            Select Case value
                Case AllocationOption.AllocateToNone

                    btnAllocationOptions.Enabled = False
                    btnAllocationOptions.Text = "Add User(s)"
                Case AllocationOption.AllocateToGroup
                    btnAllocationOptions.Enabled = True
                    btnAllocationOptions.Text = "Add Group(s)"
                    If Not cmbAllocationOption.Items Is Nothing AndAlso cmbAllocationOption.Items.Count > 1 Then
                        cmbAllocationOption.SelectedValue = tAllocationOption
                    End If
                Case AllocationOption.AllocateToSite
                    btnAllocationOptions.Enabled = True
                    btnAllocationOptions.Text = "Add Site(s)"
                    If Not cmbAllocationOption.Items Is Nothing AndAlso cmbAllocationOption.Items.Count > 2 Then
                        cmbAllocationOption.SelectedValue = tAllocationOption
                    End If
                Case Else
                    'AllocationOption.AllocateToUser
                    btnAllocationOptions.Enabled = True
                    btnAllocationOptions.Text = "Add User(s)"
                    If Not cmbAllocationOption.Items Is Nothing AndAlso cmbAllocationOption.Items.Count > 0 Then
                        cmbAllocationOption.SelectedValue = tAllocationOption

                    End If
            End Select
            SetAllocationGridWithMakeAccountManager()
        End Set
    End Property

    Public Property SetAllocationOptionTable() As DataTable
        Get
            Return dtAllocationOptions
        End Get
        Set(ByVal Value As DataTable)
            ' As with the prospect list, Nothing is ignored. A real table is stored and then
            ' loaded through UpdateCallListAllocationDetails.
            If Not Value Is Nothing Then
                dtAllocationOptions = Value
                UpdateCallListAllocationDetails(Value)
            End If
        End Set
    End Property

    Public Property IsUserSearchForAllocation() As Boolean
        Get
            Return bUserSearchForAllocation
        End Get
        Set(ByVal Value As Boolean)
            bUserSearchForAllocation = Value
        End Set
    End Property

    Public Property SetProspectsForAllocation() As DataTable
        Get
            Return dtProspectsForAllocation
        End Get
        Set(ByVal Value As DataTable)
            ' The table is only stored here, and no controls are refreshed; code that reads the
            ' property later picks it up.
            If Not Value Is Nothing Then
                dtProspectsForAllocation = Value
            End If
        End Set
    End Property

    Public WriteOnly Property SetCommunicationMediaType() As CommunicationMediaType
        Set(ByVal Value As CommunicationMediaType)
            tCommunicationMediaType = Value
            ' Text hides the HTML source panel without touching the radio buttons. HTML shows the
            ' panel and checks rbHTML. Any other value hides the panel and checks rbEmailText.
            Select Case Value
                Case CommunicationMediaType.Text
                    pnlEmailHTMLSourceFile.Visible = False
                Case CommunicationMediaType.HTML
                    pnlEmailHTMLSourceFile.Visible = True
                    rbHTML.Checked = True
                Case Else
                    pnlEmailHTMLSourceFile.Visible = False
                    rbEmailText.Checked = True
            End Select
        End Set
    End Property

    Public WriteOnly Property SetAllocationCategory() As AllocationCategory
        Set(ByVal Value As AllocationCategory)
            tAllocationCategory = Value
            ' Both advanced categories hide the advanced-all allocation tab. Basic adds
            ' tpAdvancedAllocation back only when exactly one page is present, which avoids adding
            ' it twice. It then rebuilds the grid and its column styles every time.
            Select Case Value
                Case AllocationCategory.AdvancedAllAllocation
                    HideAdvancedAllAllocationTab()

                Case AllocationCategory.AdvancedAllocation
                    HideAdvancedAllAllocationTab()

                Case Else 'AllocationCategory.BasicAllocation
                    If tcAllocation.TabPages.Count = 1 Then
                        tcAllocation.TabPages.Add(tpAdvancedAllocation)
                    End If
                    GridInitializeAdvancedAllocation()
                    CreateGridColumnStyleForAdvancedAllocation()
            End Select
        End Set
    End Property

#End Region
    Private Sub frmMarketingCampaign_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Dim dmessage As DialogResult
            Dim bExtend As Boolean
            Dim bCheck As Boolean

            ' If none of the five channel permission flags is set, the form closes with no change
            ' check or prompt. The Finally block still resets the cursor.
            If (bAllAllowCall = False And bAllAllowMailMerg = False And bAllAllowEmail = False And bAllAllowSMS = False And bAllAllowOther = False) Then
                Exit Sub
            End If

            ' The prospect list counts as changed only if the named table exists and the data set
            ' reports pending changes. Changes to any of its tables count, not just this one.
            If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then

                If dsCampaignProspectList.GetChanges IsNot Nothing Then
                    bExtend = True
                End If
            End If

            If Not dtCallListAllocationDetails Is Nothing Then
                ' The empty filter selects every row in the given state. Only added or deleted
                ' allocation rows count, so rows that were only modified do not trigger the
                ' prompt.
                If Not dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.Deleted).Length = 0 OrElse Not dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.Added).Length = 0 Then
                    bExtend = True
                End If
            End If

            If Not dsCampaignAttachment Is Nothing AndAlso Not dsCampaignAttachment.GetChanges Is Nothing Then
                bExtend = True
            End If

            ' Any one of the three sources is enough to prompt. Without bExtend the form closes
            ' silently.
            If bExtend = True Then
                ' DefaultButton2 makes No the default answer. Choosing No leaves e.Cancel
                ' unchanged, so the form closes and the unsaved edits are dropped.
                dmessage = mCommon.MsgBox("Do you want to save the changes?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "calritro connect")
                If dmessage = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Saving happens only after validation passes. If it fails, e.Cancel keeps the
                    ' form open so the user can correct the input. If it passes, e.Cancel is set
                    ' to False after the save and the form closes.
                    bCheck = CampaignValidate()
                    If bCheck = True Then
                        Save(False)
                        btnNew.Enabled = True
                        btnNewCopy.Enabled = True
                        e.Cancel = False
                    Else
                        e.Cancel = True
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception, including one from Save, is shown in a message box. e.Cancel keeps
            ' the value it had when the exception was raised, so closing goes on unless it was
            ' already cancelled.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every path, including the early Exit Sub, so the wait cursor never
            ' stays after the handler ends.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
