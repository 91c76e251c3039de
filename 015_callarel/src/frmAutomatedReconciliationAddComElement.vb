' Lets the user define or edit one mapping rule for a single configuration detail: a rule name, a
' column of the imported data, a value from that column (or the markers <Blank> and <Not Blank>),
' and the commission elements the rule applies to. On load the form copies the owner's working
' configuration into its own copy, binds the element checklist and the source-column list, and,
' when a rule number was passed in, fills the controls from that rule. Choosing a source column
' rebuilds the value list from that column's distinct values. Saving validates the controls,
' writes rule and element rows into the form's copy, then merges added and modified rows into the
' owner's copy and repeats each local element deletion there. bIsSaved decides whether closing
' asks to save, and Option Compare Text makes VB string comparisons in this file case-insensitive.
Option Compare Text
Public Class frmAutomatedReconciliationAddComElement
    ''' <summary>
    ''' Owner form whose datasets the properties below read and write; unless it is set from
    ''' outside, it stays Nothing until the Load handler assigns it, and any property access before
    ''' that fails.
    ''' </summary>
    Public ofrmOwner As frmAutomatedReconciliationViewComElement
    ''' <summary>
    ''' This form's own copy of the owner's working configuration; every edit lands here first and
    ''' reaches the owner only in AddRuleToDataset. It is a different object from
    ''' ofrmOwner.mdsConfigurationCopy, which the mdsConfiguration property exposes.
    ''' </summary>
    Dim mdsConfigurationCopy As DataSet

    ''' <summary>
    ''' Holds tblData, whose column names fill the source list and whose values fill the value list.
    ''' </summary>
    Public Property mdsMain() As DataSet
        Get
            Return ofrmOwner.mdsMain
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.mdsMain = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies tblCommissionElements for the checklist and tblAllCommissionElements for looking up
    ''' element IDs by name.
    ''' </summary>
    Public Property mdsLookup() As DataSet
        Get
            Return ofrmOwner.mdsLookup
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.mdsLookup = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the owner's working copy, not a separate configuration; AddRuleToDataset
    ''' merges into and deletes from this dataset.
    ''' </summary>
    Public Property mdsConfiguration() As DataSet
        Get
            Return ofrmOwner.mdsConfigurationCopy
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.mdsConfigurationCopy = Value
        End Set
    End Property

    ''' <summary>
    ''' Detail ID that every Select in this form filters by.
    ''' </summary>
    Dim miConfigDetailID As Integer
    ''' <summary>
    ''' RuleID to open for editing; -1 opens a blank form for a new rule.
    ''' </summary>
    Dim miRuleID As Integer

    ''' <summary>
    ''' False while there are unsaved edits; the FormClosing handler prompts only while it is False.
    ''' AddRuleToDataset and the No answer in btnCancel_Click set it True so the Close they trigger
    ''' passes without a second prompt, and ClearControls resets it.
    ''' </summary>
    Dim bIsSaved As Boolean = False

    ''' <summary>
    ''' Order matters: the copy must exist before any helper reads mdsConfigurationCopy, and both
    ''' lists must be bound before LoadRulesAndElementsByRuleID searches them for the saved source
    ''' field, value and elements.
    ''' </summary>
    Private Sub frmMapFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ofrmOwner = CalritroOwner
            mdsConfigurationCopy = mdsConfiguration.Copy
            ' AcceptChanges marks every copied row Unchanged, so GetChanges in AddRuleToDataset
            ' returns only rows edited in this form, not pending changes already present in the
            ' owner's copy.
            mdsConfigurationCopy.AcceptChanges()
            Me.BindLookup()
            Me.BindSourceFields()
            Me.ClearControls()
            If miRuleID <> -1 Then
                Me.LoadRulesAndElementsByRuleID(miRuleID)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves and keeps the form open if validation or saving fails, No lets the close go ahead
    ''' without saving, and Cancel keeps the form open; setting e.Cancel is what stops the close.
    ''' </summary>
    Private Sub frmAutomatedReconciliationAddComElement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not bIsSaved Then
                Dim iSave As DialogResult = MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Select Case iSave
                    Case Windows.Forms.DialogResult.Yes
                        If Me.ValidateRule Then
                            If Me.AddRuleToDataset Then
                                Me.Close()

                            Else
                                bIsSaved = False
                                e.Cancel = True
                            End If
                        Else
                            bIsSaved = False
                            e.Cancel = True
                        End If
                    ' Empty branch: the close proceeds and the form's copy with its edits is
                    ' dropped.
                    Case Windows.Forms.DialogResult.No

                    Case Windows.Forms.DialogResult.Cancel
                        bIsSaved = False
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbRule1Value with &lt;Blank&gt;, &lt;Not Blank&gt; and each distinct non-empty value
    ''' of the chosen tblData column in first-seen order. Index 0 is the placeholder from
    ''' BindSourceFields, so choosing it unbinds the value list instead.
    ''' </summary>
    Private Sub cmbRule1Source_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRule1Source.SelectedIndexChanged
        Try
            If cmbRule1Source.SelectedIndex <= -1 Then Exit Sub
            If cmbRule1Source.SelectedIndex = 0 Then cmbRule1Value.DataSource = Nothing : Exit Sub
            Dim dsTemp As New DataSet
            Dim sTemp As String = ""
            ' The temporary column name keeps only letters and digits so it can stand unquoted in
            ' the Select filter below; for example "Policy No." becomes "PolicyNo".
            For Each c As Char In cmbRule1Source.Text.Trim.ToString.ToCharArray
                If Char.IsLetterOrDigit(c) Then sTemp &= c
            Next
            Dim iTemp As Integer
            ' A name made only of digits would read as a number inside the filter expression, so
            ' it gets a letter prefix: "123" becomes "A123".
            If Int32.TryParse(sTemp, iTemp) Then sTemp = "A" & sTemp
            dsTemp.Tables.Add("tblData")
            dsTemp.Tables("tblData").Columns.Add(sTemp)
            Dim drar As DataRow
            If mdsMain.Tables("tblData").Rows.Count > 0 Then
                For Each dr As DataRow In mdsMain.Tables("tblData").Rows
                    ' Nulls and empty strings are skipped here; the <Blank> entry added below
                    ' stands for them.
                    If Not IsDBNull(dr(cmbRule1Source.Text.Trim())) AndAlso dr(cmbRule1Source.Text.Trim()).ToString() <> "" Then
                        ' Single quotes are doubled so the literal stays intact: O'Neil is
                        ' filtered as 'O''Neil'.
                        Dim sFilter As String = sTemp & "='" & dr(cmbRule1Source.Text.Trim()).ToString().Replace("'", "''") & "'"

                        ' Values already listed are skipped; with the DataSet's default
                        ' CaseSensitive of False, this Select matches case-insensitively, so "abc"
                        ' after "ABC" is dropped.
                        If dsTemp.Tables("tblData").Select(sFilter).Length > 0 Then
                            Continue For
                        Else

                            drar = dsTemp.Tables("tblData").NewRow()

                            drar(sTemp) = dr(cmbRule1Source.Text.Trim())
                            dsTemp.Tables("tblData").Rows.Add(drar)

                        End If

                    End If
                Next
            End If

            ' Both markers go in at index 0, <Not Blank> first, so the final order is <Blank>,
            ' <Not Blank>, then the data values.
            drar = dsTemp.Tables("tblData").NewRow()
            drar(sTemp) = "<Not Blank>"
            dsTemp.Tables("tblData").Rows.InsertAt(drar, 0)

            drar = dsTemp.Tables("tblData").NewRow()
            drar(sTemp) = "<Blank>"
            dsTemp.Tables("tblData").Rows.InsertAt(drar, 0)

            ' AddRuleToDataset saves this combo's displayed text, so a marker is stored literally
            ' as "<Blank>" or "<Not Blank>".
            With cmbRule1Value
                .DataSource = dsTemp.Tables("tblData").DefaultView
                .DisplayMember = sTemp
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes only when validation and saving both succeed; since AddRuleToDataset sets bIsSaved,
    ''' the FormClosing handler does not prompt again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If Me.ValidateRule Then
                If Me.AddRuleToDataset Then Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the rule, then blanks the controls so another rule can be entered; ClearControls sets
    ''' the Tag back to -1, so the next save adds a new rule instead of editing this one.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Me.ValidateRule Then
                Me.AddRuleToDataset()
                Me.ClearControls()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same prompt as the FormClosing handler, but here the answer decides whether Close is called
    ''' at all.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            If Not bIsSaved Then
                Dim iSave As DialogResult = MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Select Case iSave
                    Case Windows.Forms.DialogResult.Yes
                        If Me.ValidateRule Then
                            If Me.AddRuleToDataset Then
                                Me.Close()

                            Else

                            End If

                        End If


                    Case Windows.Forms.DialogResult.No
                        ' Marks the form saved only to stop the FormClosing prompt; nothing is
                        ' written.
                        bIsSaved = True
                        Me.Close()
                    ' Cancel leaves the form open with its edits.
                    Case Windows.Forms.DialogResult.Cancel


                End Select
            Else
                ' Nothing unsaved, so the form closes without asking.
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An iRuleID of -1 opens the form blank for a new rule; any other value is looked up as a
    ''' RuleID under iConfigDetailID when the form loads.
    ''' </summary>
    Public Sub New(ByVal iConfigDetailID As Integer, ByVal iRuleID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miConfigDetailID = iConfigDetailID
        miRuleID = iRuleID
    End Sub

    ''' <summary>
    ''' Items are DataRowView objects over a copy of tblCommissionElements, which is why the other
    ''' methods cast items to DataRowView to read "Name" and "ProductCategoryCommissionElementID".
    ''' Binding a copy keeps this list's view separate from the lookup table itself.
    ''' </summary>
    Private Sub BindLookup()
        Try
            With Me.clstRule1ComElements
                .DataSource = Me.mdsLookup.Tables("tblCommissionElements").Copy().DefaultView
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryCommissionElementID"

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every column name of tblData with a placeholder at index 0; when tblData is missing or
    ''' has no rows, the source list is left unbound.
    ''' </summary>
    Private Sub BindSourceFields()
        Try
            If IsNothing(mdsMain.Tables("tblData")) Then Exit Sub
            If mdsMain.Tables("tblData").Rows.Count <= 0 Then Exit Sub
            Dim dsTemp As New DataSet
            Dim dc1 As New DataColumn("SourceField")
            dsTemp.Tables.Add("tblSource")
            dsTemp.Tables("tblSource").Columns.Add(dc1)
            For Each c As DataColumn In mdsMain.Tables("tblData").Columns
                Dim drSource As DataRow = dsTemp.Tables("tblSource").NewRow()
                drSource("SourceField") = c.ColumnName
                dsTemp.Tables("tblSource").Rows.Add(drSource)
            Next

            Dim dr As DataRow = dsTemp.Tables("tblSource").NewRow()
            dr("SourceField") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ' Index 0 carries meaning: ValidateRule rejects it, the SelectedIndexChanged handler
            ' unbinds the value list for it, and ClearControls selects it to reset the form.
            dsTemp.Tables("tblSource").Rows.InsertAt(dr, 0)
            With cmbRule1Source
                .DataSource = dsTemp.Tables("tblSource").Copy().DefaultView
                .DisplayMember = "SourceField"

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from the lowest-numbered rule of this detail when that rule's RuleID is 1
    ''' and checks its elements; when the detail has no rules it tags the form as new and checks
    ''' elements not tied to any rule.
    ''' </summary>
    Private Sub LoadRulesAndElements()
        Try
            Dim dsTemp As New DataSet
            ' Tables are added by name first so the lookups below find an empty table rather than
            ' Nothing when Select returns no rows.
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            dsTemp.Tables.Add("tblCommissionStatementConfigurationElement")
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID, "RuleID ASC"))
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID))
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And Not dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count <= 0 Then
                Dim iRuleCount As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count
                Dim drRule As DataRow = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(0)
                If drRule("RuleID") = 1 Then
                    Me.txtRule1.Text = drRule("RuleName")
                    Me.txtRule1.Tag = drRule("RuleID")
                    ' Same source-before-value order as in LoadRulesAndElementsByRuleID.
                    Me.cmbRule1Source.SelectedIndex = Me.cmbRule1Source.FindStringExact(drRule("SourceField"))
                    Me.cmbRule1Value.SelectedIndex = Me.cmbRule1Value.FindStringExact(drRule("Value"))
                    Dim dsRuleAndElements As New DataSet
                    dsRuleAndElements.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND CommissionStatementConfigurationRuleID=" & drRule("CommissionStatementConfigurationRuleID")))
                    If dsRuleAndElements.Tables("tblCommissionStatementConfigurationElement").Rows.Count > 0 Then
                        Dim sTempComElementName As String
                        Dim sTempComElementIDCSV As String
                        For i As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                            sTempComElementName = CType(Me.clstRule1ComElements.Items(i), System.Data.DataRowView).Item("Name")
                            ' One element name can map to several IDs; the item is checked when
                            ' any of them has an element row for this rule.
                            sTempComElementIDCSV = GetCSVForProductCategoryComElementIds(sTempComElementName)
                            If dsRuleAndElements.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID IN(" & sTempComElementIDCSV & ")").Length > 0 Then Me.clstRule1ComElements.SetItemChecked(i, True)
                        Next
                    End If
                End If


            Else
                Me.txtRule1.Tag = -1
                Dim dsRuleElement As New DataSet
                dsRuleElement.Tables.Add("tblCommissionStatementConfigurationElement")
                dsRuleElement.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND CommissionStatementConfigurationRuleID IS NULL"))
                If dsRuleElement.Tables("tblCommissionStatementConfigurationElement").Rows.Count > 0 Then
                    Dim sTempComElementName As String
                    Dim sTempComElementIDCSV As String
                    For i As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                        sTempComElementName = CType(Me.clstRule1ComElements.Items(i), System.Data.DataRowView).Item("Name")
                        sTempComElementIDCSV = GetCSVForProductCategoryComElementIds(sTempComElementName)
                        If dsTemp.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID IN(" & sTempComElementIDCSV & ")").Length > 0 Then Me.clstRule1ComElements.SetItemChecked(i, True)
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a rule name is entered, a real source field (not index 0) and a value
    ''' are selected, and at least one element is checked. On the first failure it warns, focuses
    ''' that control and returns False; after an exception it falls through and returns the default
    ''' False.
    ''' </summary>
    Private Function ValidateRule() As Boolean
        Try

            If txtRule1.Text.Trim() = "" Then mCommon.MsgBox("Please enter a rule name.", MsgBoxStyle.Exclamation, "calritro connect") : txtRule1.Focus() : Return False
            If cmbRule1Source.SelectedIndex <= 0 Then mCommon.MsgBox("Please select a source field.", MsgBoxStyle.Exclamation, "calritro connect") : cmbRule1Source.Focus() : Return False
            If cmbRule1Value.SelectedIndex < 0 Then mCommon.MsgBox("Please select a value.", MsgBoxStyle.Exclamation, "calritro connect") : cmbRule1Value.Focus() : Return False
            Dim iComElementCount As Integer
            For i As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                If Me.clstRule1ComElements.GetItemChecked(i) Then iComElementCount += 1
            Next
            If iComElementCount = 0 Then
                MessageBox.Show("At least one element should be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.clstRule1ComElements.Focus()
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the controls into mdsConfigurationCopy, then carries the result into the owner's
    ''' copy. The Tag holds the RuleID being edited, or -1 after ClearControls; a matching rule row
    ''' is updated, otherwise a new row gets GetNewRuleID's number. Returns True after both steps,
    ''' False after an exception.
    ''' </summary>
    Private Function AddRuleToDataset() As Boolean
        Try
            Dim iRuleID As Integer = -1
            Dim drRule As DataRow
            Dim iRuleNumber As Integer = Me.txtRule1.Tag
            ' Computed before any row is added, so it is one above the highest RuleID currently in
            ' this detail.
            Dim iNewRuleID As Integer = Me.GetNewRuleID()
            Dim sCommissionElements As String = ""

            For j As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                ' Builds a comma list of checked names: "Base" and "Bonus" give ",Base,Bonus", and
                ' the next line strips the leading comma to leave "Base,Bonus".
                If Me.clstRule1ComElements.GetItemChecked(j) Then sCommissionElements &= "," & CType(Me.clstRule1ComElements.Items(j), System.Data.DataRowView).Item("Name")
            Next

            If sCommissionElements.Length > 1 Then sCommissionElements = sCommissionElements.Remove(0, 1) Else sCommissionElements = ""

            ' An existing row for this detail and RuleID is edited in place; otherwise a new rule
            ' row is added.
            If Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND RuleID=" & iRuleNumber).Length > 0 Then

                drRule = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND RuleID=" & iRuleNumber)(0)
                drRule.BeginEdit()
                drRule("SourceField") = cmbRule1Source.Text.Trim()
                drRule("Value") = cmbRule1Value.Text.Trim()
                drRule("RuleName") = txtRule1.Text.Trim()
                drRule("CommissionElements") = sCommissionElements
                drRule.EndEdit()
                ' The rule's key is kept to link the element rows written below.
                iRuleID = drRule("CommissionStatementConfigurationRuleID")
            Else
                If Me.cmbRule1Source.SelectedIndex > 0 Then
                    drRule = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").NewRow()
                    drRule("CommissionStatementConfigurationDetailID") = Me.miConfigDetailID
                    drRule("SourceField") = Me.cmbRule1Source.Text.Trim()
                    drRule("Value") = cmbRule1Value.Text.Trim()
                    drRule("RuleID") = iNewRuleID
                    drRule("RuleName") = Me.txtRule1.Text.Trim()
                    drRule("CommissionElements") = sCommissionElements
                    Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Rows.Add(drRule)
                    ' The key is read back from the row after it has been added to the table.
                    iRuleID = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Rows(Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Rows.IndexOf(drRule))("CommissionStatementConfigurationRuleID")
                End If
            End If

            ' Each listed element is synced: a checked item gets an element row for this detail
            ' unless one exists that is unlinked or linked to this rule; an unchecked item loses
            ' the first such row.
            For i As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                Dim iComElementID As Integer = CType(Me.clstRule1ComElements.Items(i), System.Data.DataRowView).Item("ProductCategoryCommissionElementID")
                If Me.clstRule1ComElements.GetItemChecked(i) Then
                    ' The filter also matches rows without a rule, so an element already present
                    ' in the detail with no rule is not added a second time.
                    If Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iComElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")").Length <= 0 Then
                        Dim drComElements As DataRow = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").NewRow()
                        drComElements("ProductCategoryCommissionElementID") = iComElementID
                        drComElements("CommissionStatementConfigurationDetailID") = Me.miConfigDetailID
                        ' After ValidateRule this holds, so the new element row is linked to the
                        ' rule.
                        If Me.cmbRule1Source.SelectedIndex > 0 Then
                            drComElements("CommissionStatementConfigurationRuleID") = iRuleID
                        End If
                        Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Rows.Add(drComElements)
                    End If
                Else

                    If Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iComElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")").Length > 0 Then
                        drRule = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND ProductCategoryCommissionElementID=" & iComElementID & " AND (CommissionStatementConfigurationRuleID IS NULL OR CommissionStatementConfigurationRuleID= " & iRuleID & ")")(0)
                        ' Delete only marks the row Deleted in the local copy; the loop further
                        ' down repeats the deletion on the owner's copy.
                        drRule.Delete()
                    End If
                End If
            Next
            ' Merge carries added and modified rows to the owner; rows marked Deleted fall outside
            ' this change set and are handled separately below.
            If Not IsNothing(Me.mdsConfigurationCopy.GetChanges(DataRowState.Added Or DataRowState.Modified)) Then
                Me.mdsConfiguration.Merge(Me.mdsConfigurationCopy.GetChanges(DataRowState.Added Or DataRowState.Modified))
            End If

            ' For each row marked Deleted locally, the first row in the owner's copy with the same
            ' element and rule is deleted there too.
            If Not IsNothing(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted)) Then
                Dim deletedRows As Integer
                deletedRows = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows.Count
                If deletedRows > 0 Then
                    Dim productCommCategoryElementID, commStmtConfigRuleID As Integer
                    Dim sRuleFilter As String
                    For drIndex As Integer = 0 To deletedRows - 1
                        ' A deleted row keeps only its Original version, so its values must be
                        ' read with DataRowVersion.Original.
                        productCommCategoryElementID = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(drIndex)("ProductCategoryCommissionElementID", DataRowVersion.Original)
                        ' Builds the rule part of the filter: a rule key of 7 gives
                        ' "CommissionStatementConfigurationRuleID=7", while a null rule with
                        ' detail 12 gives "CommissionStatementConfigurationRuleID IS NULL AND
                        ' CommissionStatementConfigurationDetailID=12", which ties unlinked rows
                        ' to this detail.
                        If IsDBNull(Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(drIndex)("CommissionStatementConfigurationRuleID", DataRowVersion.Original)) Then
                            sRuleFilter = " IS NULL AND CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID
                        Else
                            commStmtConfigRuleID = Me.mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").GetChanges(DataRowState.Deleted).Rows(drIndex)("CommissionStatementConfigurationRuleID", DataRowVersion.Original)
                            sRuleFilter = "=" & commStmtConfigRuleID
                        End If
                        If Me.mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID=" & productCommCategoryElementID & " AND CommissionStatementConfigurationRuleID" & sRuleFilter).Length > 0 Then Me.mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID=" & productCommCategoryElementID & " AND CommissionStatementConfigurationRuleID" & sRuleFilter)(0).Delete()
                    Next
                End If
            End If
            ' Set before returning so the Close that callers trigger next does not prompt again.
            Me.bIsSaved = True
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets the form to an empty new rule: Tag -1 makes AddRuleToDataset add instead of edit, and
    ''' selecting source index 0 makes the SelectedIndexChanged handler unbind the value list.
    ''' </summary>
    Private Sub ClearControls()
        Try

            Me.txtRule1.Tag = -1
            Me.txtRule1.Text = ""
            Me.cmbRule1Source.SelectedIndex = 0
            Me.cmbRule1Value.SelectedIndex = -1
            For i As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                Me.clstRule1ComElements.SetItemChecked(i, False)
            Next
            bIsSaved = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from the rule with this RuleID under miConfigDetailID and checks its
    ''' elements; if no such rule exists the controls stay cleared.
    ''' </summary>
    Private Sub LoadRulesAndElementsByRuleID(ByVal iRuleID As Integer)
        Try
            ' Clearing first matters because this method only sets checks and never removes them.
            Me.ClearControls()
            Dim dsTemp As New DataSet
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            dsTemp.Tables.Add("tblCommissionStatementConfigurationElement")
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND RuleID=" & iRuleID))
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID))
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And Not dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count <= 0 Then
                Dim iRuleCount As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count
                Dim drRule As DataRow = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(0)

                Me.txtRule1.Text = drRule("RuleName")
                ' Every merged row has the requested RuleID, so this is iRuleID; the Tag makes the
                ' next save edit this rule.
                Me.txtRule1.Tag = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(iRuleCount - 1)("RuleID")
                ' The source must be selected first: doing so raises SelectedIndexChanged, which
                ' fills cmbRule1Value before the next line searches it.
                Me.cmbRule1Source.SelectedIndex = Me.cmbRule1Source.FindStringExact(drRule("SourceField"))
                Me.cmbRule1Value.SelectedIndex = Me.cmbRule1Value.FindStringExact(drRule("Value"))
                Dim dsRuleAndElements As New DataSet
                ' Only element rows linked to this rule's key decide which items get checked.
                dsRuleAndElements.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID & " AND CommissionStatementConfigurationRuleID=" & drRule("CommissionStatementConfigurationRuleID")))

                If dsRuleAndElements.Tables("tblCommissionStatementConfigurationElement").Rows.Count > 0 Then
                    Dim sTempComElementName As String
                    Dim sTempComElementIDCSV As String
                    For iTempIndex As Integer = 0 To Me.clstRule1ComElements.Items.Count - 1
                        sTempComElementName = CType(Me.clstRule1ComElements.Items(iTempIndex), System.Data.DataRowView).Item("Name")
                        sTempComElementIDCSV = GetCSVForProductCategoryComElementIds(sTempComElementName)
                        If dsRuleAndElements.Tables("tblCommissionStatementConfigurationElement").Select("ProductCategoryCommissionElementID IN(" & sTempComElementIDCSV & ")").Length > 0 Then Me.clstRule1ComElements.SetItemChecked(iTempIndex, True)
                    Next
                End If
            Else

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the RuleID after iRuleID in ascending order for this detail, or -1 when iRuleID is
    ''' last or the detail has no rules: with RuleIDs 1, 3 and 4, 3 gives 4 and 4 gives -1. If
    ''' iRuleID is absent, Select(...)(0) throws, the message is shown and the function returns 0.
    ''' </summary>
    Private Function GetNextRuleID(ByVal iRuleID As Integer) As Integer
        Try
            Dim dsTemp As New DataSet
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            ' Merging the sorted Select result into a fresh table keeps the rows in RuleID order,
            ' so row positions follow that order.
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID, "RuleID ASC"))
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And Not dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count <= 0 Then
                Dim iRuleCount As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count
                Dim drRule As DataRow = dsTemp.Tables("tblCommissionStatementConfigurationRule").Select("RuleID=" & iRuleID)(0)
                Dim iCurrIndex As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.IndexOf(drRule)
                If iCurrIndex = iRuleCount - 1 Then Return -1
                Dim iNextRuleID As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(iCurrIndex + 1)("RuleID")
                Return iNextRuleID
            End If
            Return -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of GetNextRuleID: with RuleIDs 1, 3 and 4, 3 gives 1 and 1 gives -1; an absent
    ''' iRuleID ends in the error message and a return of 0.
    ''' </summary>
    Private Function GetPreviousRuleID(ByVal iRuleID As Integer) As Integer
        Try
            Dim dsTemp As New DataSet
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID, "RuleID ASC"))
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And Not dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count <= 0 Then
                Dim iRuleCount As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count
                Dim drRule As DataRow = dsTemp.Tables("tblCommissionStatementConfigurationRule").Select("RuleID=" & iRuleID)(0)
                Dim iCurrIndex As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.IndexOf(drRule)
                If iCurrIndex = 0 Then Return -1
                Dim iPrevRuleID As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(iCurrIndex - 1)("RuleID")
                Return iPrevRuleID
            End If
            Return -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rows are sorted ascending, so the last holds the highest RuleID: 1, 3 and 4 give 5, no rules
    ''' give 1, and an exception gives 0.
    ''' </summary>
    Private Function GetNewRuleID() As Integer
        Try
            Dim dsTemp As New DataSet
            dsTemp.Tables.Add("tblCommissionStatementConfigurationRule")
            dsTemp.Merge(mdsConfigurationCopy.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & Me.miConfigDetailID, "RuleID ASC"))
            If Not IsNothing(dsTemp.Tables("tblCommissionStatementConfigurationRule")) And Not dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count <= 0 Then
                Dim iRuleCount As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows.Count
                Dim iRuleID As Integer = dsTemp.Tables("tblCommissionStatementConfigurationRule").Rows(iRuleCount - 1)("RuleID") + 1
                Return iRuleID
            Else
                Return 1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns every ProductCategoryCommissionElementID whose Name in tblAllCommissionElements
    ''' equals sElemantName, as a comma list for an IN(...) filter: IDs 4 and 9 give "4,9". No
    ''' match, or an exception, gives an empty string.
    ''' </summary>
    Private Function GetCSVForProductCategoryComElementIds(ByVal sElemantName As String) As String
        Try
            Dim sCSV As String = ""
            ' Quotes in the name are doubled so the filter literal stays intact.
            Dim t() As DataRow = mdsLookup.Tables("tblAllCommissionElements").Select("Name='" & sElemantName.Replace("'", "''") & "'")
            If t.Length > 0 Then
                For i As Integer = 0 To t.Length - 1
                    sCSV &= "," & t(i)("ProductCategoryCommissionElementID")
                Next
            End If
            If sCSV.Length > 1 Then sCSV = sCSV.Remove(0, 1)
            Return sCSV
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function


End Class
