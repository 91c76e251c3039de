''' <summary>
''' Lets the user choose which commission elements apply to one configuration detail, either
''' directly through a checked list or through rules shown in a grid. All edits go to
''' mdsConfigurationCopy, a copy of the owner's configuration dataset taken at load. The checked
''' list, rule deletions and child dialogs opened with this form as owner all work on that copy.
''' SaveChanges writes the checked list into the copy, merges added and modified rows into the
''' owner's dataset, and repeats each deletion there by key. LoadRulesAndElements rebuilds the grid
''' and the list from the copy after every change, and the radio buttons switch modes, offering to
''' clear the other mode's data. The bIsSaved flag links the OK, Cancel and closing paths so a close
''' started by a button does not ask twice.
''' </summary>
Public Class frmAutomatedReconciliationViewComElement
    ''' <summary>
    ''' Owning reconciliation form that the three dataset properties below read and write through.
    ''' It must be set before any of them is used, or they raise a null reference.
    ''' </summary>
    Public ofrmOwner As frmAutomatedReconciliation
    ''' <summary>
    ''' Working copy that holds every edit made in this form until SaveChanges carries the changes
    ''' to mdsConfiguration.
    ''' </summary>
    Public mdsConfigurationCopy As DataSet
    ''' <summary>
    ''' Configuration detail being edited; every Select on the copy and on the owner's dataset
    ''' filters on this ID.
    ''' </summary>
    Private miConfigDetailID As Integer
    ''' <summary>
    ''' True while Load runs, so the two confirming radio handlers ignore the Checked changes made
    ''' during setup.
    ''' </summary>
    Private bLoading As Boolean
    ''' <summary>
    ''' A successful save or choosing No at the Cancel prompt sets this to True, and every
    ''' LoadRulesAndElements call resets it to False. The closing handler reads it to decide whether
    ''' to ask about saving.
    ''' </summary>
    Private bIsSaved As Boolean = False
    ''' <summary>
    ''' Pass-through to the owner's main dataset; this form stores no dataset of its own.
    ''' </summary>
    Public Property mdsMain() As DataSet
        Get
            Return ofrmOwner.mdsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsMain = value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through to the owner's lookup dataset, which supplies tblCommissionElements for the
    ''' list and tblAllCommissionElements for name and ID lookups.
    ''' </summary>
    Public Property mdsLookup() As DataSet
        Get
            Return ofrmOwner.mdsLookUp
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsLookUp = value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through to the owner's configuration dataset; besides the copy taken in Load, only
    ''' SaveChanges touches it.
    ''' </summary>
    Public Property mdsConfiguration() As DataSet
        Get
            Return ofrmOwner.mdsConfiguration
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsConfiguration = value
        End Set
    End Property
    Private Sub frmMapFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If any setup step throws, the Catch shows the message and bLoading stays True, so the
        ' radio prompts stay silent afterwards.
        Try
            bLoading = True
            ' ofrmOwner is taken from CalritroOwner here, and this must happen before
            ' mdsConfiguration and mdsLookup are read on the next line.
            ofrmOwner = CalritroOwner
            ' AcceptChanges marks every copied row Unchanged, so later GetChanges calls see only
            ' edits made in this form. It also means a row that existed at load is left in the
            ' Deleted state when removed, which is the state SaveChanges looks for.
            mdsConfigurationCopy = mdsConfiguration.Copy
            mdsConfigurationCopy.AcceptChanges()
            ' List mode is the default; LoadRulesAndElements moves to rule mode when the copy
            ' holds rules for the detail.
            rbWithoutRule.Checked = True
            SetRadioButtonText()
            ' Order matters: the list must be bound before ClearControls and LoadRulesAndElements
            ' loop over its items, and the grid columns must exist before the rule table is bound.
            BindLookup()
            ClearControls()
            GridInitialize()
            GridDraw()
            LoadRulesAndElements()
            bLoading = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmAutomatedReconciliationViewComElement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Skipped after a successful save or after No at the Cancel prompt, so the user is not
            ' asked a second time.
            If bIsSaved = False Then
                Select Case MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        ' A failed save cancels the close; SaveChanges returns False after showing
                        ' its own error.
                        If (SaveChanges() = True) Then
                        Else
                            bIsSaved = False
                            e.Cancel = True
                        End If
                    ' No lets the form close without touching mdsConfiguration, so the copy's
                    ' edits are dropped.
                    Case DialogResult.No
                    Case DialogResult.Cancel
                        bIsSaved = False
                        e.Cancel = True
                End Select
            Else
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Yes closes only when the save succeeds. No sets bIsSaved first so FormClosing does
            ' not repeat the question. Cancel leaves the form open.
            If (bIsSaved = False) Then
                Select Case MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        If (SaveChanges() = True) Then
                            Me.Close()
                        Else
                        End If
                    Case DialogResult.No
                        bIsSaved = True
                        Me.Close()
                    Case DialogResult.Cancel
                End Select
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' SaveChanges sets bIsSaved on success, so the FormClosing handler raised by Close
            ' does not prompt; on failure the form stays open.
            If SaveChanges() Then
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' Passes the detail ID and -1 where btnEdit passes the selected row's RuleID.
            Dim ofrmAddComElement As New frmAutomatedReconciliationAddComElement(miConfigDetailID, -1)
            ' The child dialog gets this form as owner, which gives it a reference to the public
            ' members, including mdsConfigurationCopy.
            ofrmAddComElement.CalritroOwner = Me
            ofrmAddComElement.StartPosition = FormStartPosition.CenterParent
            ' ShowDialog blocks until the child closes. The grid is then unbound and rebuilt from
            ' the copy, so any change to the copy becomes visible.
            ofrmAddComElement.ShowDialog()
            ofrmAddComElement.Dispose()
            Me.dgvRules.DataSource = Nothing
            LoadRulesAndElements()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' An empty grid has no current row, so there is nothing to edit.
            If IsNothing(Me.dgvRules.CurrentRow) Then
                Exit Sub
            End If
            If Me.dgvRules.CurrentRow.Index >= 0 Then
                ' The CurrencyManager for the grid's data source yields the DataRowView at the
                ' current position, and the rule fields are read from it.
                Dim cmr As CurrencyManager = CType(Me.BindingContext(dgvRules.DataSource), CurrencyManager)
                Dim dv As DataRowView = CType(cmr.Current, DataRowView)
                ' Edit hands the RuleID field to the dialog, while btnDelete keys on
                ' CommissionStatementConfigurationRuleID.
                Dim iRuleID As Integer = CInt(dv("RuleID"))
                Dim ofrmAddComElement As New frmAutomatedReconciliationAddComElement(miConfigDetailID, iRuleID)
                ofrmAddComElement.CalritroOwner = Me
                ofrmAddComElement.StartPosition = FormStartPosition.CenterParent
                ofrmAddComElement.ShowDialog()
                ofrmAddComElement.Dispose()
                LoadRulesAndElements()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If IsNothing(Me.dgvRules.CurrentRow) Then
                Exit Sub
            End If
            ' The row is read only after the user confirms; No leaves the copy unchanged.
            If MessageBox.Show("Do you want to delete selected rule?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                If Me.dgvRules.CurrentRow.Index >= 0 Then
                    Dim cmr As CurrencyManager = CType(Me.BindingContext(dgvRules.DataSource), CurrencyManager)
                    Dim dv As DataRowView = CType(cmr.Current, DataRowView)
                    Dim iRuleId As Integer = CInt(dv("CommissionStatementConfigurationRuleID"))
                    ' The rule's element rows are deleted, then the rule row. Rows present since
                    ' load become Deleted and are replayed by SaveChanges, while rows added since
                    ' load leave the table directly.
                    Dim drConfigurations As DataRow() = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID =" & iRuleId)
                    For i As Integer = 0 To drConfigurations.Length - 1
                        drConfigurations(i).Delete()
                    Next
                    Dim drConfigRule As DataRow() = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID =" & iRuleId)
                    For i As Integer = 0 To drConfigRule.Length - 1
                        drConfigRule(i).Delete()
                    Next
                    LoadRulesAndElements()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub rbWithoutRule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWithoutRule.CheckedChanged
        Try
            ' Ignored during Load, where LoadRulesAndElements sets the buttons in code.
            If bLoading Then
                Exit Sub
            End If
            If rbWithoutRule.Checked Then
                ' Asks only when the copy holds rule rows for this detail; otherwise the switch
                ' needs no confirmation.
                If mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID).Length > 0 Then
                    Dim iRes As MsgBoxResult = mCommon.MsgBox("Do you want to clear entered rules?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                    If iRes = MsgBoxResult.Yes Then
                        ' Deletes the detail's rule rows in the copy. Select returns only current
                        ' rows, so the reload that follows finds no rules.
                        Dim drConfigurations As DataRow() = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID)
                        For i As Integer = 0 To drConfigurations.Length - 1
                            drConfigurations(i).Delete()
                        Next
                        LoadRulesAndElements()
                        ' After the reload the rule table is empty for the detail, so this keeps
                        ' list mode selected even when no element row exists to select it.
                        rbWithoutRule.Checked = True
                    Else
                        ' Answering No puts the selection back on rule mode, which raises the
                        ' CheckedChanged handlers again.
                        rbWithRule.Checked = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub rbWithRule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWithRule.CheckedChanged
        Try
            If bLoading Then
                Exit Sub
            End If
            If rbWithRule.Checked Then
                Dim iCnt As Integer
                ' Counts checked list items, which may not be in the copy yet, alongside the saved
                ' element rows that have no rule.
                For i As Integer = 0 To clstRule1ComElements.Items.Count - 1
                    If clstRule1ComElements.GetItemChecked(i) Then
                        iCnt = iCnt + 1
                    End If
                Next
                ' For example, with no box checked but one element row for this detail with a null
                ' rule ID, the second test is true and the prompt appears.
                If (iCnt > 0) Or (mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID IS NULL").Length > 0) Then
                    Dim iRes As MsgBoxResult = mCommon.MsgBox("Do you want to clear entered commission elements?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                    If iRes = MsgBoxResult.Yes Then
                        ' Only element rows with a null rule ID are removed; the reload then
                        ' unchecks every list item through ClearControls.
                        Dim drConfigurations As DataRow() = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID IS NULL")
                        For i As Integer = 0 To drConfigurations.Length - 1
                            drConfigurations(i).Delete()
                        Next
                        LoadRulesAndElements()
                        rbWithRule.Checked = True
                    Else
                        ' Answering No returns to list mode and leaves the rows and checks as they
                        ' were.
                        rbWithoutRule.Checked = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both buttons alongside the two handlers above and has no bLoading guard, so the
    ''' control states follow the mode during Load too. In rule mode the grid is read only and rules
    ''' are changed through New, Edit and Delete. In list mode those buttons are off and the checked
    ''' list is enabled.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWithoutRule.CheckedChanged, rbWithRule.CheckedChanged
        Try
            If rbWithRule.Checked Then
                dgvRules.ReadOnly = True
                btnDelete.Enabled = True
                btnNew.Enabled = True
                btnEdit.Enabled = True
                clstRule1ComElements.Enabled = False
            ElseIf rbWithoutRule.Checked Then
                dgvRules.ReadOnly = False
                btnDelete.Enabled = False
                btnNew.Enabled = False
                btnEdit.Enabled = False
                clstRule1ComElements.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The detail ID is stored here because Load and every filter rely on it before any other
    ''' setup.
    ''' </summary>
    Public Sub New(ByVal iConfigDetailID As Integer)
        InitializeComponent()
        miConfigDetailID = iConfigDetailID
    End Sub
    Private Sub BindLookup()
        Try
            ' Bound to the default view of a copy of the lookup table, so list items are
            ' DataRowView objects, which LoadRulesAndElements and SaveChanges cast them to. Name
            ' is shown and the element ID is the value.
            With Me.clstRule1ComElements
                'Rule1 commission elements
                .DataSource = mdsLookup.Tables("tblCommissionElements").Copy.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryCommissionElementID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadRulesAndElements()
        Try
            ' Every reload counts as unsaved, including the first one in Load, so closing right
            ' after opening still prompts.
            bIsSaved = False
            ' Refreshes the CommissionElements text on the copy's rule rows before they are copied
            ' into the snapshot below.
            CreateCommaSeperatedComElements(miConfigDetailID)
            ClearControls()
            ' Both tables are added by name first so they exist even when Select finds nothing.
            ' Merging a row array fills the table of the same name and brings the columns along.
            Dim dsTemp As New DataSet
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            dsTemp.Tables.Add("tblCommissionStatementConfigurationElement")
            dgvRules.DataSource = Nothing
            ' Rules are ordered by RuleID ascending. The grid is bound to this snapshot, not to
            ' the copy, so New, Edit and Delete change the copy and then call this method again.
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID, "RuleID ASC"))
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID))
            ' Any rule row for the detail selects rule mode, and the list is left cleared.
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count > 0 Then
                rbWithRule.Checked = True
                dgvRules.DataSource = dsTemp.Tables("tblCommissionStatementConfigurationRule")
            Else
                ' Without rules, any element row for the detail selects list mode, and list items
                ' are then checked from the element rows.
                If dsTemp.Tables("tblCommissionStatementConfigurationElement").Rows.Count > 0 Then
                    rbWithoutRule.Checked = True
                    Dim dsComElements As New DataSet
                    dsComElements.Tables.Add("tblCommissionStatementConfigurationElement")
                    ' Only element rows with a null rule ID decide whether the list is checked at
                    ' all.
                    dsComElements.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID IS NULL"))
                    If dsComElements.Tables("tblCommissionStatementConfigurationElement").Rows.Count > 0 Then
                        For i As Integer = 0 To clstRule1ComElements.Items.Count - 1
                            ' Each item is matched by name. GetCSVForProductCategoryComElementIds
                            ' returns every element ID sharing that name: a name held by IDs 3 and
                            ' 8 gives 3,8 and the filter ProductCategoryCommissionElementID IN
                            ' (3,8). The item is checked when any element row of the detail uses
                            ' one of them.
                            Dim sElementName As String = CType(clstRule1ComElements.Items(i), DataRowView).Item("Name")
                            Dim sProductCategoryCommissionElementIDsCsv As String = GetCSVForProductCategoryComElementIds(sElementName)
                            If dsTemp.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID IN (" & sProductCategoryCommissionElementIDsCsv & ")").Length > 0 Then
                                clstRule1ComElements.SetItemChecked(i, True)
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unchecks every list item and leaves the grid and the copy untouched.
    ''' </summary>
    Private Sub ClearControls()
        Try
            'rule1
            For i As Integer = 0 To clstRule1ComElements.Items.Count - 1
                clstRule1ComElements.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fixed grid layout: single full-row selection, no user adds or deletes, and row headers
    ''' visible at width 22 because the later assignment wins.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            mCommon.GridStyling(dgvRules)
            ' Only the columns added in GridDraw are shown; other fields of the bound rule table
            ' get no column.
            dgvRules.AutoGenerateColumns = False
            dgvRules.AllowUserToAddRows = False
            dgvRules.AllowUserToDeleteRows = False
            dgvRules.AllowUserToOrderColumns = False
            dgvRules.AllowUserToResizeColumns = True
            dgvRules.AllowUserToResizeRows = False
            dgvRules.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvRules.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvRules.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvRules.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvRules.RowHeadersWidth = 22
            dgvRules.MultiSelect = False
            dgvRules.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvRules.RowHeadersVisible = False
            dgvRules.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            dgvRules.RowHeadersVisible = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub GridDraw()
        Try
            ' Columns are cleared first so repeated calls do not add duplicates. The data field
            ' names match the rule table, and CommissionElements shows the text built by
            ' CreateCommaSeperatedComElements.
            With dgvRules.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("CommissionStatementConfigurationRuleID", "CommissionStatementConfigurationRuleID", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("RuleID", "RuleID", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Rule Name", "RuleName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Source Field", "SourceField", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Value", "Value", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Commission Elements", "CommissionElements", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SetRadioButtonText()
        Try
            Dim sFileFieldName As String = ""
            ' When the detail row is missing, the field name stays empty and each button shows
            ' only its translated prefix.
            If mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationDetail").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID).Length > 0 Then
                sFileFieldName = CType(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationDetail").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID)(0)("FileField"), String)
            End If
            rbWithoutRule.Text = Calritro.View.Common.mCommon.TranslateText("Select commission element(s) for ", "") & sFileFieldName
            rbWithRule.Text = Calritro.View.Common.mCommon.TranslateText("Use rules to select commission element(s) for ", "") & sFileFieldName
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' For each rule of the detail, writes the names of the rule's element rows into that rule
    ''' row's CommissionElements field as comma-separated text.
    ''' </summary>
    Private Sub CreateCommaSeperatedComElements(ByVal iConfigDetailID As Integer)
        Try
            Dim dsComElementID As New DataSet
            Dim dsTemp As New DataSet
            If mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID).Length > 0 Then
                Dim drArr As DataRow() = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID)
                For i As Integer = 0 To drArr.Length - 1
                    Dim iConfigRuleID As Integer = CInt(drArr(i)("CommissionStatementConfigurationRuleID"))
                    Dim sComElementNames As String = ""
                    If mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID & " AND CommissionStatementConfigurationRuleID=" & iConfigRuleID).Length > 0 Then
                        ' A fresh dataset per rule keeps one rule's element rows out of the next
                        ' rule's list.
                        dsTemp = New DataSet
                        dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID & " AND CommissionStatementConfigurationRuleID=" & iConfigRuleID))
                        For Each dr As DataRow In dsTemp.Tables("tblCommissionStatementConfigurationElement").Rows
                            ' Each element ID is resolved to a name through
                            ' tblAllCommissionElements using the first match. An ID with no match
                            ' throws, the Catch reports it, and the remaining rules keep their old
                            ' text.
                            sComElementNames = sComElementNames & "," & mdsLookup.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & dr("ProductCategoryCommissionElementID"))(0)("Name")
                        Next
                    End If
                    ' Strips the leading comma: names A and B build ,A,B and store A,B, and a rule
                    ' with no elements stores an empty string. The assignment changes rows in the
                    ' copy, so they can count among the Added or Modified rows that SaveChanges
                    ' merges.
                    drArr(i)("CommissionElements") = If(sComElementNames.Trim.Length = 0, "", sComElementNames.Remove(0, 1))
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True after pushing the copy's edits into mdsConfiguration. On any exception it shows
    ''' the message and returns the default False, which both callers treat as keeping the form
    ''' open.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try
            ' -1 lets the existence tests below match rows whose rule ID is either null or -1.
            Dim iRuleID As Integer = -1
            ' Only list mode copies the checked list into the copy; in rule mode the list is not
            ' read.
            If rbWithoutRule.Checked Then
                For i As Integer = 0 To clstRule1ComElements.Items.Count - 1
                    Dim iElementID As Integer = CType(clstRule1ComElements.Items(i), DataRowView).Item("ProductCategoryCommissionElementID")
                    If clstRule1ComElements.GetItemChecked(i) Then
                        ' Checked items get a row only when none matches, so repeated saves add no
                        ' duplicates. For example, element 12 checked with no row gives a new row
                        ' holding the detail ID and 12, with the rule ID left unset.
                        If (mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")").Length <= 0) Then
                            Dim drComElement As DataRow = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").NewRow
                            drComElement("ProductCategoryCommissionElementID") = iElementID
                            drComElement("CommissionStatementConfigurationDetailID") = miConfigDetailID
                            mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Rows.Add(drComElement)
                        End If
                    Else
                        ' Unchecked items lose their first matching row. A row present since load
                        ' becomes Deleted and is replayed below, while a row added in this session
                        ' is dropped outright.
                        If (mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")").Length > 0) Then
                            Dim drComElement As DataRow = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & "AND ProductCategoryCommissionElementID=" & iElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")")(0)
                            drComElement.Delete()
                        End If
                    End If
                Next
            End If
            ' Added and modified rows from every table of the copy are merged into the owner's
            ' dataset. Deleted rows are excluded from this merge and are replayed by key in the
            ' two blocks below.
            If Not IsNothing(mdsConfigurationCopy.GetChanges(DataRowState.Added Or DataRowState.Modified)) Then
                mdsConfiguration.Merge(mdsConfigurationCopy.GetChanges(DataRowState.Added Or DataRowState.Modified))
            End If
            'deleting rules from DB
            If Not IsNothing(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").GetChanges(DataRowState.Deleted)) Then
                ' A deleted row holds only original values, so the rule ID is read with
                ' DataRowVersion.Original; reading its current version would throw.
                Dim iCount As Integer = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").GetChanges(DataRowState.Deleted).Rows.Count
                If iCount > 0 Then
                    For i As Integer = 0 To iCount - 1
                        Dim iConfigRuleID As Integer = CInt(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").GetChanges(DataRowState.Deleted).Rows(i)("CommissionStatementConfigurationRuleID", DataRowVersion.Original))
                        ' A matching rule in the owner's dataset is deleted together with every
                        ' element row of that rule; a rule not found there is skipped.
                        If mdsConfiguration.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID =" & iConfigRuleID).Length > 0 Then
                            mdsConfiguration.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID =" & iConfigRuleID)(0).Delete()
                            Dim drConfigurations As DataRow() = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND CommissionStatementConfigurationRuleID =" & iConfigRuleID)
                            For j As Integer = 0 To drConfigurations.Length - 1
                                drConfigurations(j).Delete()
                            Next
                        End If
                    Next
                End If
            End If
            'deleting elements from DB
            If Not IsNothing(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted)) Then
                ' The element deletions are replayed the same way, one original row at a time.
                Dim iCount As Integer = mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows.Count
                If iCount > 0 Then
                    For i As Integer = 0 To iCount - 1
                        Dim iElementID As Integer = CInt(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(i)("ProductCategoryCommissionElementID", DataRowVersion.Original))
                        ' A null original rule ID means the element belonged to no rule, so the
                        ' owner's row is matched on a null rule ID; otherwise it is matched on the
                        ' same rule ID.
                        If IsDBNull(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(i)("CommissionStatementConfigurationRuleID", DataRowVersion.Original)) Then
                            If mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND CommissionStatementConfigurationRuleID IS NULL").Length > 0 Then
                                mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND CommissionStatementConfigurationRuleID IS NULL")(0).Delete()
                            End If
                        Else
                            Dim iConfigRuleID As Integer = CInt(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(i)("CommissionStatementConfigurationRuleID", DataRowVersion.Original))
                            If mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND CommissionStatementConfigurationRuleID=" & iConfigRuleID).Length > 0 Then
                                mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iElementID & " AND CommissionStatementConfigurationRuleID=" & iConfigRuleID)(0).Delete()
                            End If
                        End If
                    Next
                End If
            End If
            ' Reached only when every step succeeded, so the closing handler will not prompt
            ' again.
            bIsSaved = True
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds the comma-separated IDs of all elements in tblAllCommissionElements that carry the
    ''' given name.
    ''' </summary>
    Private Function GetCSVForProductCategoryComElementIds(ByVal sElemantName As String) As String
        Try
            Dim sIDs As String = ""
            ' Single quotes in the name are doubled so the filter literal stays valid when a name
            ' contains a quote.
            Dim drResults As DataRow() = mdsLookup.Tables("tblAllCommissionElements").Select("Name='" & Replace(sElemantName, "'", "''") & "'")
            If drResults.Length > 0 Then
                For i As Integer = 0 To drResults.Length - 1
                    sIDs = sIDs & "," & drResults(i)("ProductCategoryCommissionElementID")
                Next
            End If
            ' Strips the leading comma: IDs 4 and 9 build ,4,9 and return 4,9, while a name with
            ' no match returns an empty string.
            If sIDs.Length > 1 Then
                sIDs = sIDs.Remove(0, 1)
            End If
            Return sIDs
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors also yield an empty string, after the message is shown.
            Return ""
        End Try
    End Function
End Class
