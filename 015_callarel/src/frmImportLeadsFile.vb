' Drives a three-tab wizard that reads a delimited or spreadsheet file, lets the user map each
' file column to a lead import field, and sends the mapped rows with the import settings to the
' web service oWS. The customer type combo decides which cached half of the field, rule and
' configuration tables feeds the mapping combos and the rule list. The last row of dgvMapFields
' holds one combo cell per file column, and ValidateMandatory, FillFieldConfigurationDetails and
' GetMappedData all read that row to learn which field each column feeds. Finish merges the field
' configuration, one import header row and the mapped detail rows into a DataSet, compresses it
' for LeadImportDetailSave, then reports the count and may open frmSuspectedDuplicateReview.
' Option Compare Text makes every string comparison in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Public Class frmImportLeadsFile

#Region "Varibles"
    ''' <summary>
    ''' Rows of the selected file. GetMappedData reads its cells by column index, so its column
    ''' order has to match the columns built in dgvMapFields; its row count also fills txtNoOfLeads.
    ''' </summary>
    Private dtResult As DataTable
    ''' <summary>
    ''' Field list for the current customer type, set in AddMapFieldCells to dtMapFieldsType1 or
    ''' dtMapFieldsType2; used for the mandatory checks and for the DBMapFieldName lookup in
    ''' GetMappedData.
    ''' </summary>
    Private dtMapFields As DataTable
    ''' <summary>
    ''' Replaced by several methods: PopulateFieldConfigurations and FillFieldConfigurationDetails
    ''' load the detail table, and FillFieldConfigurationDetails rebuilds its rows from the combo
    ''' row. btnFinish_Click merges whatever it holds at that point.
    ''' </summary>
    Private dtFieldConfiguration As DataTable
    ''' <summary>
    ''' Keys into DataSet.Tables for the service results. Merge keeps each table's name, so the
    ''' DataSet sent on Finish carries these names as well.
    ''' </summary>
    Private Const TABLE_MAP_FIELDS As String = "tblLeadImportField"
    Private Const TABLE_FIELD_CONFIGURATION As String = "tblLeadImportFieldConfiguration"
    Private Const TABLE_FIELD_CONFIGURATION_DETAIL As String = "tblLeadImportFieldConfigurationDetail"
    Private Const TABLE_LEAD_SOURCE As String = "tblLeadSource"
    Private Const TABLE_LEAD_IMPORT_DETAIL As String = "tblLeadImportDetail"
    Private Const TABLE_LEAD_IMPORT As String = "tblLeadImport"
#End Region

#Region "Properties"

    ''' <summary>
    ''' Comma is the default. Semicolon overrides it, and rbOther overrides both with the trimmed
    ''' text box value, so a blank or whitespace-only entry yields an empty string.
    ''' </summary>
    Private ReadOnly Property Delimiter() As String
        Get
            Dim sDelimiter As String = ","
            If rbSemicolon.Checked Then
                sDelimiter = ";"
            End If
            If rbOther.Checked Then
                sDelimiter = txtOtherDelimiter.Text.Trim()
            End If
            Return sDelimiter
        End Get
    End Property

    ''' <summary>
    ''' Returns -1 to mean no saved configuration: when the combo text is blank, nothing is selected
    ''' (for example a typed new name), or the placeholder row with ID -1 added by
    ''' BindConfigurations is selected. GetLeadSourceData uses -1 as the signal to insert a new
    ''' configuration named by the combo text.
    ''' </summary>
    Private ReadOnly Property FieldConfigurationID() As Integer
        Get
            Dim ifFieldConfigurationID As Integer = -1
            If cbConfigurations.Text.Trim() <> "" AndAlso cbConfigurations.SelectedValue IsNot Nothing _
                AndAlso cbConfigurations.SelectedValue.ToString() <> "-1" Then
                ifFieldConfigurationID = CType(cbConfigurations.SelectedValue, Integer)
            End If
            Return ifFieldConfigurationID
        End Get
    End Property

    Public Property LeadSourceID() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Maps the duplicate-action radio buttons to 1, 2 or 3, or 0 when none is checked.
    ''' GetLeadSourceData sends this value as ImportActionID.
    ''' </summary>
    Private ReadOnly Property ImportAction() As Integer
        Get
            Dim iImportAction As Integer = 0
            If rbViewSuspectedDuplicates.Checked Then
                iImportAction = 1
            ElseIf rbRejectSuspectedDuplicates.Checked Then
                iImportAction = 2
            ElseIf rbReplaceSuspectedDuplicates.Checked Then
                iImportAction = 3
            End If
            Return iImportAction
        End Get
    End Property

    ''' <summary>
    ''' Full field list from the service. It is fetched once, on the first AddMapFieldCells call,
    ''' and its Nothing check guards the whole fetch, so the rule tables below are filled only once
    ''' per form instance.
    ''' </summary>
    Private dtMapAll As DataTable
    Private dtMapFieldsType1 As DataTable
    Private dtMapFieldsType2 As DataTable
    ''' <summary>
    ''' Links each duplicate validation rule to the field IDs it needs. btnFinish_Click uses it to
    ''' list rule fields left unmapped.
    ''' </summary>
    Private dtRuleField As DataTable
    ''' <summary>
    ''' Display rows "Rule n : name" for rules whose CustomerTypeID is 1. Every other rule,
    ''' including one with a null type, goes into dtRuleComboType2.
    ''' </summary>
    Private dtRuleComboType1 As DataTable
    Private dtRuleComboType2 As DataTable
    ''' <summary>
    ''' Stays False until Load has bound cmbCustomerType. This way the SelectedIndexChanged raised
    ''' by that binding only disables btnFile.
    ''' </summary>
    Private bFormLoad As Boolean = False
    ''' <summary>
    ''' Set True while the handler restores the previous customer type after the user declines, so
    ''' the restore does not prompt again. Reset on Enter.
    ''' </summary>
    Private bIndexChangeSuc As Boolean = False
    ''' <summary>
    ''' Customer type index captured when the combo gets focus. It is the target used to restore the
    ''' selection when the user cancels a change.
    ''' </summary>
    Private intcmbCustomerTypeIndex As Integer = 0

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Holds the IDs of fields currently chosen in the combo row. ValidateMandatory refills it, and
    ''' btnFinish_Click treats a rule field missing from it as unmapped.
    ''' </summary>
    Private lstNotField As New List(Of Integer)

    ''' <summary>
    ''' Saved configurations split by CustomerType 1 and 2. BindConfigurations fetches them once and
    ''' reuses them on later calls.
    ''' </summary>
    Private dtLeadPer As DataTable
    Private dtLeadCor As DataTable

    ''' <summary>
    ''' Set by btnNext while ValidateMapFieldTab runs. The tab switch it triggers then skips a
    ''' second ValidateMapFieldTab, which would otherwise repeat the mandatory-field prompt.
    ''' </summary>
    Private bFromNextbtt As Boolean = False

    ''' <summary>
    ''' Builds the customer type list locally (0 Not Set, 1 Personal, 2 Corporate) and puts the
    ''' wizard in its first-tab state.
    ''' </summary>
    Private Sub frmImportLeadsFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '========================================0988============================
            Dim dtCustomerType As New DataTable("tblCustomerType")
            dtCustomerType.Columns.Add("CustomerTypeID", Type.GetType("System.Int32"))
            dtCustomerType.Columns.Add("Name", Type.GetType("System.String"))
            dtCustomerType.Rows.Add(0, Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", ""))
            dtCustomerType.Rows.Add(1, "Personal")
            dtCustomerType.Rows.Add(2, "Corporate")
            cmbCustomerType.DataSource = dtCustomerType
            cmbCustomerType.DisplayMember = "Name"
            cmbCustomerType.ValueMember = "CustomerTypeID"
            ' Set only after binding, because assigning DataSource already raised
            ' cmbCustomerType_SelectedIndexChanged with the flag still False.
            bFormLoad = True
            '=========================================================================

            txtOtherDelimiter.Enabled = False
            rbComma.Checked = True
            btnNext.Enabled = False
            btnBack.Enabled = False
            btnFinish.Visible = False
            ' AddMapFieldCells copies at most this many file rows into the mapping grid as a
            ' preview.
            txtRows.Text = "10"
            Call FormatGridView()

            '----0988
            cmbCustomerType.SelectedValue = 1
            cmbCustomerType.Enabled = False
            Label7.Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rbComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComma.CheckedChanged
        txtOtherDelimiter.Enabled = False
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button gains and when it loses its check, so switching
    ''' away from semicolon also repopulates.
    ''' </summary>
    Private Sub rbSemicolon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSemicolon.CheckedChanged
        If lblFileName.Text.Trim <> "" Then PopulateDataGrid()
        txtOtherDelimiter.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the custom delimiter. Each keystroke in txtOtherDelimiter then repopulates through
    ''' its TextChanged handler.
    ''' </summary>
    Private Sub rbOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOther.CheckedChanged
        txtOtherDelimiter.Enabled = True
        If lblFileName.Text.Trim <> "" Then PopulateDataGrid()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rejects an empty name, a missing file or a zero-length file before storing the path in
    ''' lblFileName. Every later step reads the path from that label.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Try
            Dim oFileDialog As New OpenFileDialog()
            With oFileDialog
                .Filter = "CSV files (*.csv;*.xls)|*.CSV;*.xls"
                .FilterIndex = 1
                .AddExtension = True
                ' The wait cursor is set before the dialog opens; the Finally block restores it on
                ' every exit path, including each Exit Sub.
                Me.Cursor = Cursors.WaitCursor
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If .FileName = "" Then
                        MessageBox.Show("Please select a file to be imported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim oFileinfo As New IO.FileInfo(.FileName)
                    If oFileinfo.Exists = False Then
                        MessageBox.Show("File does not exist.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If oFileinfo.Length = 0 Then
                        MessageBox.Show("Selected file does not contain the data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    lblFileName.Text = oFileinfo.FullName.Trim
                    Call BindImportedFileData()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so the grid is re-read as the delimiter is typed.
    ''' </summary>
    Private Sub txtOtherDelimiter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherDelimiter.TextChanged
        Try
            PopulateDataGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Guards each tab and sends the user back when the previous step is invalid. Setting
    ''' SelectedTab inside this handler raises it again for the target tab; for tpSelectFile that
    ''' just resets the buttons.
    ''' </summary>
    Private Sub tcMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged
        Try
            Select Case tcMain.SelectedTab.Name
                Case tpSelectFile.Name
                    btnBack.Enabled = False
                    btnNext.Enabled = True
                    btnFinish.Visible = False
                    btnNext.Visible = True
                Case tpMapFields.Name
                    If ValidateLeadFileTab() Then
                        btnBack.Enabled = True
                        btnNext.Enabled = True
                        btnFinish.Visible = False
                        btnNext.Visible = True
                    Else
                        tcMain.SelectedTab = tpSelectFile
                    End If
                Case tpLeadInformation.Name
                    If ValidateLeadFileTab() Then

                        '===========================1118
                        Dim bMapFieldTabIsOK
                        ' When the switch came from btnNext, ValidateMapFieldTab has already run
                        ' and prompted. The flag is consumed here so that a later click on the tab
                        ' header validates again.
                        If bFromNextbtt = True Then
                            bMapFieldTabIsOK = True
                            bFromNextbtt = False
                        Else
                            bMapFieldTabIsOK = ValidateMapFieldTab()
                        End If
                        '===========================1118

                        If bMapFieldTabIsOK Then
                            btnBack.Enabled = True
                            btnNext.Enabled = True
                            btnFinish.Visible = True
                            btnNext.Visible = False
                            ' Loads the lead sources only the first time, while the combo is still
                            ' empty.
                            BindLeadSource()

                            'Select the default radio button: View All Suspected Duplicates
                            rbViewSuspectedDuplicates.Checked = True
                            ' Stores the file row count, which btnFinish_Click later quotes as the
                            ' total in its "n of total" message.
                            txtNoOfLeads.Text = dtResult.Rows.Count.ToString()
                        Else
                            tcMain.SelectedTab = tpMapFields
                        End If
                    Else
                        tcMain.SelectedTab = tpSelectFile
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            Select Case tcMain.SelectedTab.Name
                Case tpSelectFile.Name
                    If ValidateLeadFileTab() Then
                        tcMain.SelectedTab = tpMapFields
                        btnBack.Enabled = True
                    End If
                Case tpMapFields.Name
                    bFromNextbtt = True
                    ' On success, ValidateMapFieldTab switches to tpLeadInformation itself, and
                    ' the tab handler then finishes the button setup.
                    Call ValidateMapFieldTab()
                    bFromNextbtt = False
                Case tpLeadInformation.Name
                    Call ValidateLeadInformationTab()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            Select Case tcMain.SelectedTab.Name
                Case tpSelectFile.Name
                Case tpMapFields.Name
                    tcMain.SelectedTab = tpSelectFile
                    btnBack.Enabled = False
                    btnNext.Enabled = True
                Case tpLeadInformation.Name
                    tcMain.SelectedTab = tpMapFields
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A real configuration applies its saved column mappings. Blank or the -1 placeholder clears
    ''' only the combos named by the rows dtFieldConfiguration currently holds.
    ''' </summary>
    Private Sub cbConfigurations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfigurations.SelectedIndexChanged
        Try

            If cbConfigurations.Text.Trim() <> "" AndAlso cbConfigurations.SelectedValue IsNot Nothing _
                AndAlso cbConfigurations.SelectedValue.ToString() <> "-1" Then
                PopulateFieldConfigurations()
            Else

                ' Indexing errors are ignored here, for example a saved ColumnID beyond the
                ' current file's last column, or a cell that is not a combo.
                Try
                    If dtFieldConfiguration IsNot Nothing Then
                        For Each dr As DataRow In dtFieldConfiguration.Rows
                            Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                            Dim dgCombobox As DataGridViewComboBoxCell = CType(dgvr.Cells(CInt(dr("ColumnID"))), DataGridViewComboBoxCell)
                            If dgCombobox IsNot Nothing Then
                                dgCombobox.Value = Nothing
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the rule's required fields first, then the lead information, then builds and sends
    ''' the DataSet. A failure at any step shows a message and leaves the form on the current step.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            'Find the number of fields mapped for the selected rule.
            Dim ruleFields() As DataRow

            ' When no rule is selected, SelectedValue is Nothing and converts to 0, so the Select
            ' matches only rule rows with ID 0.
            Dim iRuleID As Integer = cbRules.SelectedValue
            ruleFields = dtRuleField.Select("DuplicateValidationRuleID =" & iRuleID)
            Dim sb As New StringBuilder()
            Dim i As Integer = 1
            For Each ruleField As DataRow In ruleFields
                ' Example: a rule needs fields 5 and 9, and the combo row maps only 5. Field 9 is
                ' missing from lstNotField, so the message lists "1 . " followed by its FieldName.
                If lstNotField.Contains(CType(ruleField("LeadImportFieldID"), Integer)) = False Then
                    Dim leadImportFieldName As String

                    ' Each rule field ID must exist in dtMapAll; otherwise the (0) indexer throws,
                    ' and the outer Catch shows the error.
                    leadImportFieldName = CType(dtMapAll.Select("LeadImportFieldID = " & ruleField("LeadImportFieldID"))(0)("FieldName"), String)
                    sb.AppendLine(CType(i, String) & " . " & leadImportFieldName)
                    i = i + 1
                End If
            Next
            If sb.ToString() <> "" Then
                MessageBox.Show("Following field(s) should be mapped for the selected rule." & vbCrLf & vbCrLf & sb.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tcMain.SelectedTab = tpMapFields
                Exit Sub
            End If

            If ValidateLeadInformationTab() Then

                Dim dsLead As New DataSet
                Dim dtLeadSource As DataTable
                Dim dtFinal As DataTable

                ' When FieldConfigurationID is -1, this call inserts the new configuration on the
                ' server. It therefore runs before the configuration details are filled, so their
                ' ID can be stamped below.
                dtLeadSource = GetLeadSourceData()
                If dtLeadSource Is Nothing OrElse dtLeadSource.Rows.Count() < 1 Then
                    MessageBox.Show("Lead source information not found.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                '------0988
                Call FillFieldConfigurationDetails()
                If FieldConfigurationID = -1 Then
                    For Each rowxx As DataRow In dtFieldConfiguration.Rows
                        rowxx("LeadImportFieldConfigurationID") = CType(dtLeadSource.Rows(0)("LeadImportFieldConfigurationID"), Integer)
                    Next
                End If
                '------0988

                dsLead.Merge(dtFieldConfiguration)

                dsLead.Merge(dtLeadSource)

                ' Returns Nothing after showing its own message when a value cannot be mapped, so
                ' Finish then ends with no further message.
                dtFinal = GetMappedData()

                If dtFinal IsNot Nothing Then
                    dsLead.Merge(dtFinal)

                    If dtFieldConfiguration Is Nothing OrElse dtFieldConfiguration.Rows.Count() < 1 Then
                        MessageBox.Show("Field configuration failed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If dtFinal Is Nothing OrElse dtFinal.Rows.Count() < 1 Then
                        MessageBox.Show("Mapping data with existing field(s) failed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim importedData() As Byte
                    Try
                        ' The compressed DataSet and the dealer code go to the service. Any
                        ' failure there is reported with a generic message, and nothing further is
                        ' shown.
                        importedData = Calritro.View.Common.Common.oWS.LeadImportDetailSave(mCommon.CompressDataset(dsLead), Calritro.View.Common.cSession.DealerCode)
                    Catch exc As Exception
                        MessageBox.Show("Error occurred while importing file.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    Dim rows_affected As Integer
                    Dim dsImported As DataSet = mCommon.DecompressDataSet(importedData, rows_affected)

                    Dim iRows As Integer = 0

                    ' The number of detail rows the service returns becomes the "n" in "n of
                    ' total".
                    If dsImported.Tables(TABLE_LEAD_IMPORT_DETAIL) IsNot Nothing Then
                        iRows = dsImported.Tables(TABLE_LEAD_IMPORT_DETAIL).Rows.Count()
                    End If

                    If dsImported IsNot Nothing Then

                        ' Example: 8 rows returned from a 10-row file gives "8 of 10 record(s)
                        ' successfully imported with the selected duplicate action.", with each
                        ' fixed part passed through TranslateText.
                        Dim sMessage As String = iRows.ToString() & " " & Calritro.View.Common.mCommon.TranslateText("of", "") _
                            & " " & txtNoOfLeads.Text.Trim() & " " + Calritro.View.Common.mCommon.TranslateText("record(s) successfully imported with the selected duplicate action.", "")

                        Dim bCheck As Boolean = False
                        ' Once the service has answered, the same import cannot be sent again from
                        ' this form instance; nothing in this form enables the button again.
                        btnFinish.Enabled = False

                        If rbViewSuspectedDuplicates.Checked Then
                            If dsImported.Tables(TABLE_LEAD_IMPORT_DETAIL) IsNot Nothing AndAlso _
                                dsImported.Tables(TABLE_LEAD_IMPORT_DETAIL).Rows.Count() > 0 Then
                                ' The LeadImportID of the first returned detail row identifies the
                                ' import for the duplicate search, whose suspects frmSuspectedDuplicateReview shows.
                                ' The dialog opens only when at least one suspect is found;
                                ' otherwise the plain count message is shown below.
                                Dim importedData2() As Byte = Calritro.View.Common.Common.oWS.ImportedLeadDetailSearch("", _
                                    CType(dsImported.Tables(TABLE_LEAD_IMPORT_DETAIL).Rows(0)("LeadImportID"), Integer), _
                                    "", Calritro.View.Common.cSession.DealerCode)

                                Dim rows_affected2 As Integer
                                Dim dsImported2 As DataSet = mCommon.DecompressDataSet(importedData2, rows_affected2)
                                If dsImported2 IsNot Nothing AndAlso dsImported2.Tables(TABLE_LEAD_IMPORT_DETAIL) IsNot Nothing AndAlso dsImported2.Tables(TABLE_LEAD_IMPORT_DETAIL).Rows.Count() > 0 Then
                                    sMessage = sMessage & Environment.NewLine & dsImported2.Tables(TABLE_LEAD_IMPORT_DETAIL).Rows.Count().ToString() & " " + Calritro.View.Common.mCommon.TranslateText("suspect duplicate(s) found.", "")

                                    MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    bCheck = True

                                    Dim frmSuspectDuplicates As New frmSuspectedDuplicateReview(dsImported2.Tables(TABLE_LEAD_IMPORT_DETAIL))
                                    '-----0988
                                    frmSuspectDuplicates.CustomerTypeID = CType(cmbCustomerType.SelectedValue, Integer)
                                    frmSuspectDuplicates.SalestarOwner = Me
                                    frmSuspectDuplicates.WindowState = FormWindowState.Normal
                                    frmSuspectDuplicates.StartPosition = FormStartPosition.CenterParent
                                    frmSuspectDuplicates.ShowDialog()
                                    ' ShowDialog blocks until the review closes, so disposing
                                    ' right after it is safe for this instance.
                                    frmSuspectDuplicates.Dispose()
                                End If
                            End If
                        End If
                        ' bCheck is set only when the count message has already been shown with
                        ' the duplicate line, so the message never appears twice.
                        If bCheck = False Then
                            MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("Error occurred while importing file.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The mere presence of this handler stops the grid's default error dialog, for example when a
    ''' combo cell's value is not in its current field list.
    ''' </summary>
    Private Sub dgvMapFields_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapFields.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' Sets up the preview grid; columns are generated from whatever data source is bound later.
    ''' </summary>
    Private Sub FormatGridView()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = True
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the preview and re-reads the file. Passing False, as btnRefreshData does, keeps the
    ''' current worksheet list and selection.
    ''' </summary>
    Private Sub BindImportedFileData(Optional ByVal bPopulateExcelSheet As Boolean = True)
        Try
            dgvResults.DataSource = Nothing
            dgvResults.Columns.Clear()

            Dim oFileinfo As New IO.FileInfo(lblFileName.Text.Trim)
            If oFileinfo.Exists Then
                ' For a readable workbook, GetExcelSheetNames selects the first sheet, and
                ' cbWorksheet_SelectedIndexChanged already calls PopulateDataGrid before the call
                ' on the next line.
                If bPopulateExcelSheet = True Then GetExcelSheetNames(oFileinfo.FullName)
                PopulateDataGrid()
            Else
                MessageBox.Show("File does not exist", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the mapping grid: up to txtRows rows of the file as read-only text rows, plus a final
    ''' row with one field combo per column. On its first call it also loads and caches the field
    ''' and rule tables, then picks the rule list and default rule for the customer type.
    ''' </summary>
    Private Sub AddMapFieldCells(ByVal dtSource As DataTable)
        Try
            Dim drNew As DataRow
            Dim dt As New DataTable()
            ' A positive row limit takes only the first rows; blank or 0 copies them all.
            ' Non-numeric text makes CType throw, and the outer Catch shows the message. Example:
            ' limit 10 with 25 file rows copies 10, and the empty row added below makes 11.
            If txtRows.Text.Trim() <> "" AndAlso CType(txtRows.Text, Integer) > 0 Then
                dt = dtSource.Clone()
                Dim i As Integer = 0
                For Each drOld As DataRow In dtSource.Rows
                    ' i counts copied rows, and the loop exits once it reaches the limit.
                    If i <> CType(txtRows.Text, Integer) Then
                        Dim dr As DataRow = dt.NewRow()
                        dr.ItemArray = drOld.ItemArray
                        dt.Rows.Add(dr)
                        i = i + 1
                    Else
                        Exit For
                    End If
                Next
            Else
                dt = dtSource.Copy()
            End If
            ' This empty row becomes the combo row, so dt always has at least one row even for an
            ' empty file.
            drNew = dt.NewRow()
            dt.Rows.Add(drNew)


            If dtMapAll Is Nothing Then
                Dim ds As DataSet = Calritro.View.Common.Common.oWS.LeadImportFieldListLeadImport_DuplicateValidationRuleList(0, 0, 0, Calritro.View.Common.cSession.DealerCode)
                dtMapAll = ds.Tables(TABLE_MAP_FIELDS)
                dtRuleField = ds.Tables("tblLeadImportDuplicateValidationRuleField")
                Dim dtRuleSource As DataTable = ds.Tables("tblLeadImportDuplicateValidationRule")

                ' dtRuleComboType2 is cloned from dtRuleComboType1 so that both share the same two
                ' columns.
                If dtRuleComboType1 Is Nothing Then
                    dtRuleComboType1 = New DataTable()
                    dtRuleComboType1.Columns.Add("DuplicateValidationRuleID", Type.GetType("System.Int32"))
                    dtRuleComboType1.Columns.Add("Display", Type.GetType("System.String"))
                    dtRuleComboType2 = dtRuleComboType1.Clone()
                End If

                Dim iRuleType1 As Integer = 1
                Dim iRuleType2 As Integer = 1
                For Each drRuleSource As DataRow In dtRuleSource.Rows
                    ' A null CustomerTypeID becomes 0, so only type 1 rules go to the first list.
                    ' Each list numbers its own rules from 1, so the first type 2 rule also
                    ' displays as "Rule 1 : ...".
                    If IIf(IsDBNull(drRuleSource("CustomerTypeID")), 0, drRuleSource("CustomerTypeID")) = 1 Then
                        dtRuleComboType1.Rows.Add(drRuleSource("DuplicateValidationRuleID"), "Rule " & iRuleType1 & " : " & drRuleSource("RuleName"))
                        iRuleType1 = iRuleType1 + 1
                    Else
                        dtRuleComboType2.Rows.Add(drRuleSource("DuplicateValidationRuleID"), "Rule " & iRuleType2 & " : " & drRuleSource("RuleName"))
                        iRuleType2 = iRuleType2 + 1
                    End If
                Next

                dtMapFieldsType1 = dtMapAll.Clone()
                dtMapFieldsType2 = dtMapAll.Clone()

                For Each drField As DataRow In dtMapAll.Rows
                    ' A field with a null CustomerType is offered for both customer types; type 1
                    ' goes only to the first list and any other value only to the second.
                    If IsDBNull(drField("CustomerType")) Then
                        dtMapFieldsType1.ImportRow(drField)
                        dtMapFieldsType2.ImportRow(drField)
                    Else
                        If drField("CustomerType") = 1 Then
                            dtMapFieldsType1.ImportRow(drField)
                        Else
                            dtMapFieldsType2.ImportRow(drField)
                        End If
                    End If
                Next
            End If


            If cmbCustomerType.SelectedValue = 1 Then

                dtMapFields = dtMapFieldsType1
                cbRules.DataSource = dtRuleComboType1
            Else

                dtMapFields = dtMapFieldsType2
                cbRules.DataSource = dtRuleComboType2
            End If

            ' DataSource is assigned before ValueMember, which is why cbRules_SelectedIndexChanged
            ' checks that ValueMember is not empty.
            cbRules.DisplayMember = "Display"
            cbRules.ValueMember = "DuplicateValidationRuleID"

            Dim iIDTemp As Integer

            If cmbCustomerType.SelectedValue = 1 Then
                ' The default rule ID comes from system setting row 87 for type 1 or 126
                ' otherwise. A missing row makes the (0) indexer throw, and a non-numeric value
                ' leaves iIDTemp at 0.
                Integer.TryParse(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=87")(0)("Value").ToString(), iIDTemp)
            Else
                Integer.TryParse(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=126")(0)("Value").ToString(), iIDTemp)
            End If

            cbRules.SelectedValue = iIDTemp

            ' No mapping fields for the customer type stops here, before dgvMapFields is rebuilt,
            ' so the grid keeps its previous content.
            If dtMapFields Is Nothing Or dtMapFields.Rows.Count = 0 Then
                MessageBox.Show("You must have at least one mapping field in order to export data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            With dgvMapFields
                'Remove all existing data and resources.
                .DataSource = Nothing
                .Columns.Clear()

                ' dt always holds at least the appended empty row, so Rows(0) exists and gives the
                ' column count.
                For i As Integer = 0 To dt.Rows(0).ItemArray.Length() - 1
                    Dim col As New DataGridViewColumn()
                    col.Name = dt.Columns(i).ColumnName
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns.Add(col)
                Next

                For r As Integer = 0 To dt.Rows.Count() - 1
                    Dim row As New DataGridViewRow()
                    ' Only the last row gets combos. Each is bound to the type's field list with
                    ' LeadImportFieldID as ValueMember, so a cell's Value is the chosen field ID.
                    If r = dt.Rows.Count() - 1 Then
                        For c As Integer = 0 To dt.Rows(r).ItemArray.Length() - 1
                            Dim Combo As New DataGridViewComboBoxCell()
                            With Combo
                                .DisplayMember = "FieldName"
                                .ValueMember = "LeadImportFieldID"
                                If cmbCustomerType.SelectedValue = 1 Then
                                    .DataSource = dtMapFieldsType1
                                Else
                                    .DataSource = dtMapFieldsType2
                                End If
                                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                            End With

                            row.Cells.Add(Combo)
                        Next
                    Else
                        For c As Integer = 0 To dt.Rows(r).ItemArray.Length() - 1
                            ' Preview cells hold the file values as text, so a DBNull shows as an
                            ' empty cell.
                            Dim cmdValue As String = dt.Rows(r)(c).ToString()
                            Dim txtCell As New DataGridViewTextBoxCell()
                            txtCell.Value = cmdValue
                            ' Preview rows are read-only, so only the combo row can be changed by
                            ' the user.
                            row.ReadOnly = True
                            'Finally it will add textbox to datagrid(excel data)
                            row.Cells.Add(txtCell)
                        Next
                    End If
                    'Now add the new row the the grid.
                    .Rows.Add(row)
                Next

                mCommon.GridStyling(dgvMapFields)

                .AllowUserToAddRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToDeleteRows = False
                .MultiSelect = False
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches and splits the saved configurations once. On each call it puts a blank row with ID
    ''' -1 at position 0 of the chosen table, which FieldConfigurationID treats as no configuration.
    ''' Types other than 1 or 2 are dropped.
    ''' </summary>
    Private Sub BindConfigurations()
        Try
            If dtLeadPer Is Nothing Then

                Dim dtNotProcess As DataTable = Calritro.View.Common.Common.oWS.LeadImportFieldConfigurationList(0, 0, Calritro.View.Common.cSession.DealerCode).Tables(TABLE_FIELD_CONFIGURATION)

                dtLeadPer = dtNotProcess.Clone()
                dtLeadCor = dtNotProcess.Clone()

                If dtNotProcess IsNot Nothing Then
                    For Each drNotProcess As DataRow In dtNotProcess.Rows
                        If drNotProcess("CustomerType") = 1 Then
                            dtLeadPer.ImportRow(drNotProcess)
                        ElseIf drNotProcess("CustomerType") = 2 Then
                            dtLeadCor.ImportRow(drNotProcess)
                        End If
                    Next

                End If
            End If


            Dim dtLead As DataTable

            If cmbCustomerType.SelectedValue = 1 Then
                dtLead = dtLeadPer
            ElseIf cmbCustomerType.SelectedValue = 2 Then
                dtLead = dtLeadCor
            End If

            If dtLead IsNot Nothing Then
                With cbConfigurations
                    .DisplayMember = "Name"
                    .ValueMember = "LeadImportFieldConfigurationID"
                    Dim drNew As DataRow = dtLead.NewRow()
                    drNew("Name") = ""
                    drNew("LeadImportFieldConfigurationID") = -1
                    dtLead.Rows.InsertAt(drNew, 0)

                    .DataSource = dtLead
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindFieldConfigurations()
        Try
            dtFieldConfiguration = Calritro.View.Common.Common.oWS.LeadImportFieldConfigurationDetailList(FieldConfigurationID, Calritro.View.Common.cSession.DealerCode).Tables(TABLE_FIELD_CONFIGURATION)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the detail rows of the selected configuration and sets the combo in each row's
    ''' ColumnID to its LeadImportFieldID. Any failure shows the "map manually" message, and combos
    ''' set before the failure stay set. Example: saved columns 0 and 2 against a two-column file
    ''' set column 0, then fail on column 2.
    ''' </summary>
    Private Sub PopulateFieldConfigurations()
        Try
            dtFieldConfiguration = Calritro.View.Common.Common.oWS.LeadImportFieldConfigurationDetailList(FieldConfigurationID, Calritro.View.Common.cSession.DealerCode).Tables(TABLE_FIELD_CONFIGURATION_DETAIL)

            If dtFieldConfiguration IsNot Nothing AndAlso dtFieldConfiguration.Rows.Count > 0 Then

                For Each dr As DataRow In dtFieldConfiguration.Rows
                    Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                    Dim dgCombobox As DataGridViewComboBoxCell = CType(dgvr.Cells(CInt(dr("ColumnID"))), DataGridViewComboBoxCell)
                    If dgCombobox IsNot Nothing Then
                        dgCombobox.Value = dr("LeadImportFieldID")
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to map some of the configured field(s).Please map the field(s) manually.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' When a saved configuration is selected, this expects dtFieldConfiguration to be already
    ''' loaded by PopulateFieldConfigurations. For a new one it fetches the detail table with -1 and
    ''' keeps only its columns. It runs from ValidateMapFieldTab and again on Finish, so the latest
    ''' combo choices are sent.
    ''' </summary>
    Private Sub FillFieldConfigurationDetails()
        Try

            If FieldConfigurationID = -1 Then
                dtFieldConfiguration = Calritro.View.Common.Common.oWS.LeadImportFieldConfigurationDetailList(-1, Calritro.View.Common.cSession.DealerCode).Tables(TABLE_FIELD_CONFIGURATION_DETAIL)
            End If

            ' Clears any earlier rows, so the table reflects only the current combo row.
            dtFieldConfiguration.Rows.Clear()

            Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)

            ' Adds one row per mapped column, with that column's index as ColumnId. Example:
            ' combos {field 4, unset, field 9} give two rows, ColumnId 0 and ColumnId 2.
            For i As Integer = 0 To dgvr.Cells.Count() - 1
                Dim dgCombobox As DataGridViewComboBoxCell = CType(dgvr.Cells(i), DataGridViewComboBoxCell)
                If dgCombobox IsNot Nothing AndAlso dgCombobox.Value IsNot Nothing AndAlso dgCombobox.Value.ToString <> "<< Do not import>>" Then
                    Dim dr As DataRow = dtFieldConfiguration.NewRow()
                    ' For a new configuration this is -1, which btnFinish_Click replaces with the
                    ' ID from the insert.
                    dr("LeadImportFieldConfigurationID") = FieldConfigurationID
                    dr("ConfigurationName") = cbConfigurations.Text.Trim()
                    dr("LeadImportFieldID") = CType(dgCombobox.Value, Integer)
                    dr("ColumnId") = i
                    dr("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    dtFieldConfiguration.Rows.Add(dr)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lead sources once. It puts a -1 "&lt;&lt;Not Set&gt;&gt;" row at index 0, which
    ''' ValidateLeadInformationTab rejects by index.
    ''' </summary>
    Private Sub BindLeadSource()
        Try
            If cbLeadSource.DataSource Is Nothing Or cbLeadSource.Items.Count < 1 Then
                Dim dtSource As DataTable = Calritro.View.Common.Common.oWS.LeadSourceList(0, Calritro.View.Common.cSession.DealerCode).Tables(TABLE_LEAD_SOURCE)
                Dim drNew As DataRow = dtSource.NewRow()
                drNew("LeadSourceID") = -1
                drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
                drNew("Description") = "Default"
                dtSource.Rows.InsertAt(drNew, 0)
                cbLeadSource.DisplayMember = "Name"
                cbLeadSource.ValueMember = "LeadSourceID"
                cbLeadSource.DataSource = dtSource
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one preview row besides the combo row. It records the mapped IDs in
    ''' lstNotField, then prompts at the first mandatory field that is neither mapped nor covered by
    ''' the Phone/Mobile rule. Yes returns True at once; No returns False. On an exception it shows
    ''' the message and returns False, the Boolean default.
    ''' </summary>
    Private Function ValidateMandatory() As Boolean
        Try
            lstNotField.Clear()
            If dgvMapFields.Rows.Count > 1 Then
                Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                For Each cell As DataGridViewComboBoxCell In dgvr.Cells()
                    ' A combo never set has Value Nothing, which converts to 0 and is not
                    ' recorded.
                    If IIf(IsDBNull(cell.Value), 0, CType(cell.Value, Integer)) <> 0 Then
                        lstNotField.Add((CType(cell.Value, Integer)))
                    End If
                Next


                Dim drs() As DataRow = dtMapFields.Select("bMandatory=1")
                For Each ds As DataRow In drs
                    Dim id As Integer = CType(ds("LeadImportFieldID"), Integer)
                    Dim sName As String = ds("FieldName").ToString().Trim()
                    Dim dgvrS As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                    Dim bCheck As Boolean = False
                    For Each cell As DataGridViewComboBoxCell In dgvrS.Cells()
                        If CType(cell.Value, Integer) = id Then
                            bCheck = True
                            Exit For
                        End If
                    Next
                    If bCheck = False Then
                        Dim sMessage As New StringBuilder()

                        sMessage.Append(Environment.NewLine)
                        sMessage.Append(Environment.NewLine)
                        Dim iIndex As Integer = 1
                        ' Lists every unmapped mandatory field, not only the one that triggered
                        ' the prompt, numbering them from 1.
                        For Each ds2 As DataRow In dtMapFields.Select("bMandatory=1")
                            Dim bCheck2 As Boolean = False
                            For Each cell As DataGridViewComboBoxCell In dgvrS.Cells()
                                If CType(cell.Value, Integer) = CType(ds2("LeadImportFieldID"), Integer) Then
                                    bCheck2 = True
                                    Exit For

                                ElseIf (ds2("FieldName").ToString().Trim = "Phone" OrElse ds2("FieldName").ToString().Trim = "Mobile") AndAlso CheckPhoneNumberExists(dtMapFields) = True Then
                                    bCheck2 = True
                                    Exit For
                                End If
                            Next
                            If bCheck2 = False Then
                                sMessage.Append(String.Format("{0}. {1}", iIndex.ToString(), ds2("FieldName").ToString()))
                                sMessage.Append(Environment.NewLine)
                                iIndex = iIndex + 1
                            End If
                        Next

                        ' The message starts with two line breaks, which Trim removes. If every
                        ' unmapped field was covered by the Phone/Mobile rule, no prompt appears
                        ' and the outer loop goes on to the next mandatory field.
                        If sMessage.ToString().Trim() <> "" Then
                            Dim result As Boolean = MessageBox.Show(String.Format("Following field(s) should be mapped {0}" + Environment.NewLine + "Do you want to continue?", sMessage.ToString()), "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                            If result = True Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    End If
                Next
            Else
                ' Only the combo row means the file had no data rows, so the user is sent back to
                ' the file tab.
                MessageBox.Show("Mapping data cannot be empty.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tcMain.SelectedTab = tpSelectFile
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the combo row maps any field matched by the filter. It also returns True
    ''' when the grid has no preview row or no field matches. On an exception it returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function CheckPhoneNumberExists(ByVal dt As DataTable) As Boolean
        Dim bPhone As Boolean = False
        Try
            ' In a DataTable filter AND binds tighter than OR, so this matches mandatory Phone
            ' rows or any Mobile row.
            If dgvMapFields.Rows.Count() > 1 AndAlso dtMapFields.Select("bMandatory=1 AND FieldName='Phone' OR FieldName='Mobile'").Length > 0 Then
                Dim mdrr() As DataRow = dtMapFields.Select("bMandatory=1 AND FieldName='Phone' OR FieldName='Mobile'")
                For Each row As DataRow In mdrr
                    Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                    For Each cell As DataGridViewComboBoxCell In dgvr.Cells
                        If CInt(cell.Value) = CInt(row("LeadImportFieldID")) Then
                            bPhone = True
                            Exit For
                        End If
                    Next
                Next
            Else
                bPhone = True
            End If
            Return bPhone
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Requires a configuration name, whether existing or new, and then the mandatory check. Only
    ''' then does it rebuild the configuration rows and move to the lead information tab, which
    ''' raises the tab change handler.
    ''' </summary>
    Private Function ValidateMapFieldTab() As Boolean
        Try
            If cbConfigurations.Text.Trim() = "" Then
                MessageBox.Show("Please select a configuration or add a new configuration.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbConfigurations.Focus()
                Return False
            End If

            If ValidateMandatory() = True Then
                Call FillFieldConfigurationDetails()
                tcMain.SelectedTab = tpLeadInformation
            Else
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Index 0 is the "&lt;&lt;Not Set&gt;&gt;" placeholder added by BindLeadSource. On an
    ''' exception this returns False, the Boolean default.
    ''' </summary>
    Private Function ValidateLeadInformationTab() As Boolean
        Try


            If cbLeadSource.SelectedIndex = 0 Then
                MessageBox.Show("Please select a lead source.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbLeadSource.Focus()
                Return False
            End If

            If txtImportName.Text.Trim() = "" Then
                MessageBox.Show("Please enter the name of the import process.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtImportName.Focus()
                Return False
            End If

            If cbRules.SelectedIndex = -1 Then
                MessageBox.Show("Please select a duplicate validation rule.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbRules.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Needs a chosen path and rows in both dtResult and the preview grid. On an exception it
    ''' returns False, the Boolean default.
    ''' </summary>
    Private Function ValidateLeadFileTab() As Boolean
        Try
            If lblFileName.Text.Trim() = "" Then
                MessageBox.Show("Please select a file to be imported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnFile.Focus()
                Return False
            End If

            If dtResult Is Nothing OrElse dtResult.Rows.Count() = 0 OrElse dgvResults.Rows.Count() = 0 Then
                MessageBox.Show("No data to be exported in the selected file.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns every file row into a detail row. The service table supplies the column schema, and
    ''' the hashtable built below says which file column fills which database column. It returns
    ''' Nothing after a message when a value cannot be assigned.
    ''' </summary>
    Private Function GetMappedData() As DataTable
        Try
            Dim bytMaster() As Byte = Calritro.View.Common.Common.oWS.LeadImportDetailList(-1, Calritro.View.Common.cSession.DealerCode)
            Dim rows_affected As Integer
            Dim dsMasterLeadImportDetail As DataSet = mCommon.DecompressDataSet(bytMaster, rows_affected)
            Dim dtMaster As DataTable = dsMasterLeadImportDetail.Tables(TABLE_LEAD_IMPORT_DETAIL)

            'Map columns with column header indexes
            Dim ht As New Hashtable()
            ' Only fields with a DBMapFieldName take part. Example: field 12 with DBMapFieldName X
            ' chosen in the combo of column 3 stores key 3 with value {X, FieldName}. Each cell
            ' holds one value, so a column index is added at most once.
            For Each dr As DataRow In dtMapFields.Rows
                If dr("DBMapFieldName").ToString().Trim() <> "" Then
                    Dim iLeadImportFieldId As Integer = dr("LeadImportFieldID")
                    Dim sFieldName As String = dr("FieldName").ToString().Trim()
                    Dim sDBMapfieldName As String = dr("DBMapFieldName").ToString().Trim()
                    Dim dgvr As DataGridViewRow = dgvMapFields.Rows(dgvMapFields.Rows.Count - 1)
                    For Each cell As DataGridViewComboBoxCell In dgvr.Cells()
                        If CType(cell.Value, Integer) = iLeadImportFieldId Then
                            ht.Add(cell.ColumnIndex, New String() {sDBMapfieldName, sFieldName})
                            Exit For
                        End If
                    Next
                End If
            Next

            ' A blank cell becomes DBNull. DateTime columns are parsed with DateTime.Parse in the
            ' current culture, and other values are assigned as trimmed text that the DataRow
            ' converts to the column type. Example: "abc" into a numeric column throws, the
            ' message names the field, and Nothing is returned.
            For iRow As Integer = 0 To (dtResult.Rows.Count - 1)
                Dim drMaster As DataRow = dtMaster.NewRow()
                For Each de As DictionaryEntry In ht
                    Try
                        If dtResult.Rows(iRow)(CType(de.Key, Integer)).ToString().Trim() = "" Then
                            drMaster(CType(de.Value, String())(0)) = DBNull.Value
                        Else
                            If Type.GetTypeCode(dtMaster.Columns(CType(de.Value, String())(0)).DataType) = TypeCode.DateTime Then
                                drMaster(CType(de.Value, String())(0)) = DateTime.Parse(dtResult.Rows(iRow)(CType(de.Key, Integer)).ToString().Trim())
                            Else
                                drMaster(CType(de.Value, String())(0)) = dtResult.Rows(iRow)(CType(de.Key, Integer)).ToString().Trim()
                            End If
                        End If
                    Catch
                        MessageBox.Show(String.Format("Unable to map field '{0}' due to invalid datatype or invalid mapped value.", CType(de.Value, String())(1)), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End Try
                Next

                '=======================0988
                drMaster("CustomerType") = cmbCustomerType.Text
                '=======================0988

                drMaster("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                dtMaster.Rows.Add(drMaster)
            Next
            Return dtMaster
        Catch ex As Exception
            ' Catches a format error raised outside the per-cell Try, such as a non-numeric
            ' LeadImportFieldID. Any other exception shows its message and returns Nothing, the
            ' default.
            If ex.Message.StartsWith("Input string was not in") Then
                MessageBox.Show("You have selected one or more invalid mapping field(s)." & vbCrLf & "Please select correct mapping field(s) to import data properly.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the single import header row from the lead information tab, using the schema of the
    ''' service's lead import table.
    ''' </summary>
    Private Function GetLeadSourceData() As DataTable
        Try
            Dim rows_affected As Integer
            Dim dt As DataTable = mCommon.DecompressDataSet(Calritro.View.Common.Common.oWS.LeadImportList(-1, Calritro.View.Common.cSession.DealerCode), rows_affected).Tables(TABLE_LEAD_IMPORT)
            Dim dr As DataRow = dt.NewRow()

            If FieldConfigurationID = -1 Then
                ' For a new configuration the insert runs here, before the later checks in
                ' btnFinish_Click, and the returned ID is what the configuration detail rows are
                ' stamped with.
                dr("LeadImportFieldConfigurationID") = Calritro.View.Common.Common.oWS.LeadImportFieldConfigurationInsert(cbConfigurations.Text.Trim(), CType(cmbCustomerType.SelectedValue, Integer), Calritro.View.Common.cSession.DealerCode)
            Else
                dr("LeadImportFieldConfigurationID") = FieldConfigurationID
            End If
            dr("LeadSourceID") = CType(cbLeadSource.SelectedValue, Integer)
            dr("ImportName") = txtImportName.Text.Trim()
            dr("Note") = txtNotes.Text.Trim()
            dr("ImportActionID") = ImportAction
            dr("RuleID") = cbRules.SelectedValue
            dr("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID

            dt.Rows.Add(dr)

            Return dt

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Opens the file through the Jet OLE DB provider in Excel 8.0 mode and lists its tables as
    ''' worksheet names. A file the provider cannot open returns False and leaves the worksheet list
    ''' empty.
    ''' </summary>
    Private Function GetExcelSheetNames(ByVal excelFile As String) As Boolean
        Dim oleCon As OleDbConnection = Nothing
        Dim dt As DataTable = Nothing
        cbWorksheet.Items.Clear()
        Try
            Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & excelFile & ";Extended Properties=Excel 8.0;"
            oleCon = New OleDbConnection(connectionString)
            If oleCon.State <> ConnectionState.Open Then oleCon.Open()

            dt = oleCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            If dt Is Nothing Then
                Return False
            End If

            For Each dr As DataRow In dt.Rows
                ' Quotes, which the provider puts around sheet names with spaces or special
                ' characters, are removed for display.
                cbWorksheet.Items.Add(dr("TABLE_NAME").ToString().Trim().Replace("'", ""))
            Next

            ' Items.Clear left no selection, so the first sheet is chosen here, which raises
            ' cbWorksheet_SelectedIndexChanged.
            If cbWorksheet.Items.Count > 0 AndAlso cbWorksheet.SelectedIndex < 0 Then
                cbWorksheet.SelectedIndex = 0
            Else
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' Closes and disposes the connection and the schema table on every path, including the
            ' early returns.
            If oleCon IsNot Nothing Then
                If oleCon.State <> ConnectionState.Closed Then oleCon.Close()
                oleCon.Dispose()
                If dt IsNot Nothing Then dt.Dispose()
            End If
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Re-reads the same file with the current delimiter and worksheet, keeping the sheet list.
    ''' </summary>
    Private Sub btnRefreshData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshData.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If lblFileName.Text.Trim <> "" Then
                BindImportedFileData(False)
            Else
                MessageBox.Show("Please select the file to be imported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnFile.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the grid for the newly chosen sheet; an empty selection is ignored.
    ''' </summary>
    Private Sub cbWorksheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWorksheet.SelectedIndexChanged
        Try
            If cbWorksheet.Text.Trim() <> "" Then
                PopulateDataGrid()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Before load completes it only disables btnFile. With no file, Not Set disables btnFile and
    ''' any other type loads its configurations. With a file, a real change asks for confirmation:
    ''' Yes reloads configurations and clears the file and preview, and No restores the previous
    ''' type.
    ''' </summary>
    Private Sub cmbCustomerType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCustomerType.SelectedIndexChanged

        '8-Jan-2014 validate..
        If bFormLoad Then
            If lblFileName.Text <> "" Then
                If bIndexChangeSuc = False AndAlso cmbCustomerType.SelectedIndex <> intcmbCustomerTypeIndex Then
                    If MessageBox.Show("You will lose all the information. Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        BindConfigurations()

                        lblFileName.Text = ""
                        btnFile.Enabled = False
                        dgvResults.DataSource = Nothing
                        If cmbCustomerType.SelectedIndex <> 0 Then
                            btnFile.Enabled = True
                        End If
                        cbConfigurations.SelectedIndex = 0
                    Else
                        ' Restoring the index raises this handler again; the flag makes that
                        ' second run skip the prompt.
                        bIndexChangeSuc = True
                        cmbCustomerType.SelectedIndex = intcmbCustomerTypeIndex
                        lblFileName.Focus()
                    End If
                End If
            Else
                If cmbCustomerType.SelectedIndex = 0 Then
                    btnFile.Enabled = False
                Else
                    BindConfigurations()
                    btnFile.Enabled = True
                End If
            End If
        Else
            btnFile.Enabled = False
        End If

        '8-Jan-2014


    End Sub

    ''' <summary>
    ''' Captures the selection before the user changes it and re-arms the confirmation.
    ''' </summary>
    Private Sub cmbCustomerType_Enter(sender As System.Object, e As System.EventArgs) Handles cmbCustomerType.Enter
        intcmbCustomerTypeIndex = cmbCustomerType.SelectedIndex
        bIndexChangeSuc = False
    End Sub

    ''' <summary>
    ''' Warns only while the lead information tab is shown. Declining clears the selection to -1,
    ''' and the handler raised by that fails the SelectedIndex guard, so there is no second prompt.
    ''' </summary>
    Private Sub cbRules_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRules.SelectedIndexChanged
        If cbRules.SelectedIndex >= 0 AndAlso cbRules.ValueMember <> "" Then
            If tcMain.SelectedTab Is tpLeadInformation Then
                If DialogResult.No = MessageBox.Show("Once data is imported using this validation rule, you will not be able to undo import. Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                    cbRules.SelectedIndex = -1
                    tcMain.SelectedTab = tpLeadInformation
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Declining switches back to View, which unchecks Replace and raises this handler again with
    ''' Checked False, so that run does nothing.
    ''' </summary>
    Private Sub rbReplaceSuspectedDuplicates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbReplaceSuspectedDuplicates.CheckedChanged
        If rbReplaceSuspectedDuplicates.Checked = True Then

            If DialogResult.No = MessageBox.Show("You are about to replace all suspected duplicate records. Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                rbViewSuspectedDuplicates.Checked = True
                tcMain.SelectedTab = tpLeadInformation
            End If
        End If
    End Sub

End Class
