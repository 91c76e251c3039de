Option Compare Text

Imports System.Data.OleDb
Imports Calritro.View.Common
Imports System.Globalization

Public Class frmAutomatedReconciliation

#Region "Class Variables"

    Inherits frmBase

    ''' <summary>
    ''' Index of the grid row that holds the map-field combo cells, which is also the number of
    ''' preview rows shown above it. It starts at 10 and is replaced from txtRowCount on each Load.
    ''' All row arithmetic depends on it: preview rows are 0 to miComboRowIndex-1, the combo row is
    ''' miComboRowIndex, the Edit... button row is miComboRowIndex+1, and rule and element text
    ''' starts at miComboRowIndex+2.
    ''' </summary>
    Private miComboRowIndex As Integer = 10
    ''' <summary>
    ''' MapFieldID values as stored in combo cells and detail rows. DoNotImport is the default given
    ''' to each new column, CommissionID (the literal 2 used in dgvMapData_CellValueChanged) enables
    ''' the Edit... button and commission elements, and ValidateConfiguration counts the
    ''' PhoneNumber, IMEI, Commission and CommissionType mappings.
    ''' </summary>
    Public Const miMapFieldDoNotImport As Integer = 1
    Public Const miMapFieldCommissionID As Integer = 2
    Public Const miMapFieldIMEIID As Integer = 3
    Public Const miMapFieldPhoneNumberID As Integer = 4
    Public Const miMapFieldTariffID As Integer = 6
    Public Const miMapFieldDateID As Integer = 8
    Public Const miMapFieldCommissionTypeID As Integer = 9
    Public Const miMapFieldAgreementNumberID As Integer = 10
    Public Const miMapFieldPaymentReasonID As Integer = 11
    Public Const miMapFieldCommentID As Integer = 12
    Public Const miMapFieldUserNameID As Integer = 13

    ''' <summary>
    ''' ID of the saved configuration currently held in mdsConfiguration, or -1 when none is loaded.
    ''' LoadConfiguration sets it and ClearData resets it. New detail rows and the server-side name
    ''' check both receive this value.
    ''' </summary>
    Public miConfigurationID As Integer = -1

    ''' <summary>
    ''' sXlsFilepath is the full path from the file dialog, while sXlsFileName is only the part
    ''' after the last backslash. The extension is parsed from sXlsFileName, and sXlsFilepath goes
    ''' into the OLE DB connection strings.
    ''' </summary>
    Public sXlsFilepath As String
    Public sXlsFileName As String
    Public sXlsWorksheet As String

    ''' <summary>
    ''' mdsLookUp holds lookup tables merged from the web service (map fields, suppliers,
    ''' configurations, element types and the provider's commission elements). mdsMain holds the
    ''' file rows in tblData. mdsConfiguration holds the configuration, detail, rule and element
    ''' tables being edited.
    ''' </summary>
    Public mdsLookUp As DataSet
    Public mdsMain As DataSet
    Public mdsConfiguration As DataSet
    Public mdsCommissionStatement As DataSet
    Public miServiceProviderID As Integer
    Public mstrServiceProviderName As String
    ''' <summary>
    ''' Read by HideOrCloseParent to decide whether this form is shown again or closed.
    ''' </summary>
    Public bChangeMapping As Boolean

    ''' <summary>
    ''' bLoadingConfigCombo blocks the cboConfiguration handlers while the combo is rebound.
    ''' bConfigChecked is set once SelectedIndexChanged has handled a choice and is cleared by
    ''' typing, so that Validating handles typed names.
    ''' </summary>
    Private bLoadingConfigCombo As Boolean
    Private bConfigChecked As Boolean
    Private bConfigLoaded As Boolean
    Private bLoadingRulesToGrid As Boolean
    ''' <summary>
    ''' bFileLoaded is true once a file has been read into the grid. bFirstRowMarked is true once
    ''' RefreshDataset has run, and it gates combo-row editing and the OK button.
    ''' </summary>
    Private bFileLoaded As Boolean
    Private bLoadingWorksheets As Boolean
    Private bFirstRowMarked As Boolean
    ''' <summary>
    ''' Last configuration ID that was applied successfully, or -1. When a newly chosen
    ''' configuration does not match the loaded file, the combo is set back to this value.
    ''' </summary>
    Private iLoadedConfigID As Integer = -1

#End Region

#Region "Form and Control Events"

    ''' <summary>
    ''' Order matters here. LoadLookUp fills mdsLookUp and mdsConfiguration before BindLookUp binds
    ''' cmbServiceProvider, because binding a data source can raise SelectedIndexChanged, whose
    ''' handler reads both datasets.
    ''' </summary>
    Private Sub frmAutomatedReconciliation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try

            GridInitialize()
            LoadLookUp()
            BindLookUp()
            ' Shows the default preview row count so the user can change it before pressing Load.
            txtRowCount.Text = miComboRowIndex

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click

        Try

            ' A provider is required first because LoadWorksheets filters sheet names by the
            ' provider's name.
            If cmbServiceProvider.SelectedIndex < 0 Then
                MessageBox.Show("Please select a service provider.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim MyOpenFileDialog As New OpenFileDialog
            Dim sFilename, sClawBackFile As String
            Dim drConfirmation As DialogResult

            MyOpenFileDialog.Title = "Select File To Upload"
            MyOpenFileDialog.Filter = "All Commission Import Files (*.xls;*.xlsx;*.csv;*.ora)|*.xls;*.xlsx;*.ora;*.csv|" &
                                      "Excel Files (*.xls)|*.xls|" &
                                      "Excel Files 2007 (*.xlsx)|*.xlsx|" &
                                      "CSV (*.csv)|*.csv|" &
                                      "ORA (*.ora)|*.ora"

            If MyOpenFileDialog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            Application.DoEvents()
            sXlsFilepath = MyOpenFileDialog.FileName
            ' Takes the text after the last backslash by reversing the path. For example,
            ' "C:\in\May.xlsx" reversed is "xslx.yaM\ni\:C"; the backslash is found at position 9,
            ' Mid keeps characters 1 to 8 ("xslx.yaM"), and reversing that gives "May.xlsx".
            txtFileName.Text = StrReverse(Mid(StrReverse(MyOpenFileDialog.FileName), 1, InStr(StrReverse(MyOpenFileDialog.FileName), "\") - 1))
            sXlsFileName = txtFileName.Text.Trim
            Application.DoEvents()

            ' Same reverse trick on the last dot, so "May.xlsx" gives "xlsx". A name with no dot
            ' makes InStr return 0, so Mid is called with length -1 and raises an error, which the
            ' Catch shows.
            sFilename = StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".") - 1))

            ' CSV and ORA files have no worksheets, so the worksheet combo is cleared and
            ' disabled. Excel files load their sheet list. Any other extension leaves the combo as
            ' it was.
            If sFilename.ToLower = "csv" Or sFilename.ToLower = "ora" Then
                cmbWorksheet.SelectedIndex = -1
                cmbWorksheet.Enabled = False
            ElseIf sFilename.ToLower = "xls" Or sFilename.ToLower = "xlsx" Then
                cmbWorksheet.Enabled = True
                LoadWorksheets()
            End If

            chkClawBack.Checked = False
            sClawBackFile = ""


            ' Builds a letters-only copy of the file name, so "Claw_Back 01.xls" gives
            ' "ClawBackxls". The word is found despite separators or digits, and case does not
            ' matter after ToLower.
            Dim charArray() As Char = sXlsFileName.ToString().ToCharArray()

            For intIndex As Integer = 0 To charArray.Length - 1
                Dim chLetter As Char = charArray(intIndex)

                If Char.IsLetter(chLetter) Then
                    sClawBackFile &= chLetter
                End If
            Next

            If sClawBackFile.ToLower.Contains("clawback") Then
                drConfirmation = MessageBox.Show("Do you want to mark the file as a claw back file?",
                                                 "calritro connect",
                                                  MessageBoxButtons.YesNo,
                                                  MessageBoxIcon.Question)

                Select Case drConfirmation
                    Case DialogResult.Yes
                        chkClawBack.Checked = True

                    Case DialogResult.No
                        chkClawBack.Checked = False
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Validates input, rebuilds the grid from the chosen file, and then applies the configuration
    ''' already named in cboConfiguration if it matches the new columns.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad.Click
        Try

            Dim sFileExt, strMessage As String
            Dim iConfigID As Integer

            If (txtFileName.Text.Trim = "") Then
                MessageBox.Show("Please select a file.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtFileName.Focus()
                Exit Sub
            End If

            If (txtRowCount.Text.Trim = "") Then
                MessageBox.Show("Please enter display row count.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtRowCount.Focus()
                Exit Sub
            End If

            ' Compares the text with the number 0 after numeric conversion, so "0" and "00" are
            ' both rejected. txtRowCount_KeyPress keeps the text to digits, so CInt on the next
            ' step gets a number.
            If (txtRowCount.Text.Trim = 0) Then
                MessageBox.Show("Please enter display row count.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtRowCount.Focus()
                Exit Sub
            End If

            ' The new row count takes effect before ClearData and the file read, so every later
            ' row index uses it. ClearData discards any mapping and configuration from the
            ' previous load.
            miComboRowIndex = CInt(txtRowCount.Text.Trim)
            ClearData()

            ' For an extension other than csv, ora, xls or xlsx, neither reader runs and
            ' bFileLoaded stays false after ClearData, so the configuration step below is skipped.
            sFileExt = StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".") - 1))

            If sFileExt.ToLower = "csv" Or sFileExt.ToLower = "ora" Then
                ReadTextFile()
            ElseIf sFileExt.ToLower = "xls" Or sFileExt.ToLower = "xlsx" Then
                If cmbWorksheet.Text.Trim = "" Then
                    MessageBox.Show("Please select a worksheet.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    cmbWorksheet.Focus()
                    Exit Sub
                End If

                ReadExcelFile()
            End If

            If bFileLoaded Then
                ' Looks up the configuration by current provider and the text in the combo, so a
                ' name chosen or typed before loading is applied now. The first match supplies the
                ' ID.
                If mdsLookUp.Tables("tblCommissionStatementConfiguration").Select("ServiceProviderID=" & miServiceProviderID & " AND ConfigurationName='" & cboConfiguration.Text.Trim & "'").Length > 0 Then
                    iConfigID = CInt(mdsLookUp.Tables("tblCommissionStatementConfiguration").Select("ServiceProviderID=" & miServiceProviderID & " AND ConfigurationName='" & cboConfiguration.Text.Trim & "'")(0)("CommissionStatementConfigurationID"))
                    ' LoadConfiguration accepts the saved configuration only if its FileFields
                    ' match the columns just built. On success the saved map fields and rules are
                    ' drawn into the grid.
                    If LoadConfiguration(iConfigID) Then
                        LoadRulesAndElementsToGrid()
                        iLoadedConfigID = cboConfiguration.SelectedValue
                    Else
                        strMessage = "Selected configuration cannot be matched with the loaded file." & ControlChars.NewLine &
                                    "Please select another configuration or create a new one."
                        MessageBox.Show(strMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        ' Reverts the combo to the last configuration that did apply, or clears it
                        ' when none has.
                        If iLoadedConfigID > 0 Then
                            cboConfiguration.SelectedValue = iLoadedConfigID
                        Else
                            cboConfiguration.SelectedIndex = -1
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles two things. It blocks clicks on combo cells until a first data row is marked. It
    ''' also opens the commission element editor when the Edit... button under a commission-mapped
    ''' column is clicked.
    ''' </summary>
    Private Sub dgvMapData_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMapData.CellMouseClick
        Try
            Dim iRowIndex, iColIndex, iDetailID As Integer
            Dim sMapFieldID As String
            Dim frmCommissionElement As frmAutomatedReconciliationViewComElement

            iRowIndex = e.RowIndex
            iColIndex = e.ColumnIndex

            If iRowIndex = miComboRowIndex Then
                'first data row is not marked and selected cell is a map field cell
                If Not bFirstRowMarked Then
                    If TypeOf dgvMapData.Rows(iRowIndex).Cells(iColIndex) Is DataGridViewComboBoxCell Then
                        MessageBox.Show("Please select first data row to proceed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If

            Dim btn As New DataGridViewButtonCell

            If iRowIndex = (miComboRowIndex + 1) Then
                sMapFieldID = dgvMapData.Item(iColIndex, miComboRowIndex).Value
                ' The combo value is compared with miMapFieldCommissionID after numeric
                ' conversion. Clicks in the button row under columns mapped to anything else do
                ' nothing.
                If sMapFieldID = miMapFieldCommissionID Then
                    ' The detail row is the one whose FileField is the grid column's name.
                    iDetailID = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("FileField='" & dgvMapData.Columns(iColIndex).Name.Replace("'", "''") & "'")(0)("CommissionStatementConfigurationDetailID")
                    ' The editor gets the column's detail ID. After it closes, that column's rule
                    ' and element text is redrawn from mdsConfiguration and read-only flags are
                    ' reapplied to the newly added rows.
                    frmCommissionElement = New frmAutomatedReconciliationViewComElement(iDetailID)

                    frmCommissionElement.CalritroOwner = Me
                    frmCommissionElement.StartPosition = FormStartPosition.CenterParent
                    frmCommissionElement.ShowDialog()
                    frmCommissionElement.Dispose()
                    LoadRulesAndElementsToGridByDetailID(iDetailID, dgvMapData.Columns(iColIndex).Name)
                    SetGridRowsReadOnlyProperty()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError stops the DataGridView from showing its default error dialog, for example
    ''' when a combo cell holds a value not present in its list.
    ''' </summary>
    Private Sub dgvMapData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has two paths. A checkbox change in the preview marks the first data row. A change in the
    ''' combo row stores the column's new map field in mdsConfiguration.
    ''' </summary>
    Private Sub dgvMapData_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMapData.CellValueChanged
        Try
            Dim iRowIndex, iColIndex, iDetailID, iRow, iIdx As Integer
            Dim bOtherRowChecked As Boolean

            iRowIndex = e.RowIndex
            iColIndex = e.ColumnIndex

            ' Checkbox cells exist only in the FirstDataRow column of the preview rows that
            ' ReadExcelFile builds.
            If TypeOf dgvMapData.Rows(iRowIndex).Cells(iColIndex) Is DataGridViewCheckBoxCell Then
                If Convert.ToBoolean(dgvMapData.Rows(iRowIndex).Cells(iColIndex).Value) Then
                    ' Scans only the preview rows, so at most one row can be checked as the first
                    ' data row.
                    For iIdx = 0 To miComboRowIndex - 1
                        If iIdx <> iRowIndex Then
                            If Convert.ToBoolean(dgvMapData.Rows(iIdx).Cells(iColIndex).Value) Then
                                bOtherRowChecked = True
                            End If
                        End If
                    Next

                    If bOtherRowChecked Then
                        MessageBox.Show("You can select only one data row.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Unchecking raises this event again, but the value is now False, so none
                        ' of the logic above runs for it.
                        dgvMapData.Item(iColIndex, iRowIndex).Value = False
                    Else
                        Dim drResult As DialogResult
                        ' Checking row 1 means row 0 lies above the data, so the user is offered
                        ' row 0 as headings. Yes rebuilds the columns from it through
                        ' RefreshDataset(True, 1). No only drops row 0 from the data. Cancel
                        ' unchecks the box.
                        If iRowIndex = 1 Then
                            drResult = MessageBox.Show("Do you want to mark this row as first data row and reload the grid with column headings?",
                                                       "calritro connect",
                                                       MessageBoxButtons.YesNoCancel,
                                                       MessageBoxIcon.Question)

                            Select Case drResult
                                Case DialogResult.Yes
                                    RefreshDataset(True, iRowIndex)

                                Case DialogResult.No
                                    RefreshDataset(False, iRowIndex)

                                Case DialogResult.Cancel
                                    dgvMapData.Item(iColIndex, iRowIndex).Value = False
                                    dgvMapData.RefreshEdit()
                            End Select
                        Else
                            ' For any other row only the rows above it are dropped. For example,
                            ' checking row 3 removes rows 0 to 2 from mdsMain, and checking row 0
                            ' removes nothing.
                            If MessageBox.Show("Do you want to mark this row as first data row?",
                                               "calritro connect",
                                               MessageBoxButtons.YesNo,
                                               MessageBoxIcon.Question) = DialogResult.Yes Then
                                RefreshDataset(False, iRowIndex)
                            Else
                                dgvMapData.Item(iColIndex, iRowIndex).Value = False
                                dgvMapData.RefreshEdit()
                            End If
                        End If

                        ColourFirstDataRow()
                    End If
                End If
                ' Returns so that checkbox changes never reach the map-field logic below.
                Exit Sub
            End If

            If iRowIndex = miComboRowIndex Then
                ' Finds the detail row by FileField equal to the column name, doubling apostrophes
                ' so the Select filter stays valid.
                iDetailID = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("FileField='" & dgvMapData.Columns(iColIndex).Name.Replace("'", "''") & "'")(0)("CommissionStatementConfigurationDetailID")

                ' 2 is the commission map field. A commission column that already has elements may
                ' not be remapped, so its value is set back to 2. That assignment raises this
                ' event again with value 2, which passes this check.
                If dgvMapData.Item(iColIndex, iRowIndex).Value <> 2 Then

                    If mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iDetailID).Length > 0 Then
                        MessageBox.Show("Commission elements are added. You cannot change map field", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        dgvMapData(iColIndex, iRowIndex).Value = 2
                        Exit Sub
                    End If
                End If

                'COMMISSION ELEMENT WINDOW SHOULD NOT BE OPENED WHEN LOADING RULES FROM DB
                If Not bLoadingRulesToGrid Then
                    ' Puts an Edit... button in the row under a commission-mapped column and a
                    ' blank text cell under any other. It uses CurrentCell's column, which is the
                    ' edited cell for edits committed by dgvMapData_CurrentCellDirtyStateChanged.
                    If Me.dgvMapData.Item(iColIndex, miComboRowIndex).Value = 2 Then
                        Dim btn As New DataGridViewButtonCell

                        With btn
                            .Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Value = "Edit..."
                        End With

                        dgvMapData.Rows(miComboRowIndex + 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = btn
                    Else
                        Dim txtEmpty As New DataGridViewTextBoxCell
                        With txtEmpty
                            .Value = ""
                        End With

                        dgvMapData.Rows(miComboRowIndex + 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = txtEmpty
                    End If
                End If

                Dim drConfigRow As DataRow

                ' The new map field is stored in the detail row whose FileField is the grid
                ' column's name. ValidateConfiguration and SetConfigurationDataset read it from there.
                drConfigRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("FileField='" & dgvMapData.Columns(iColIndex).Name.Replace("'", "''") & "'")(0)
                drConfigRow.BeginEdit()
                drConfigRow("MapFieldID") = dgvMapData.Item(iColIndex, iRowIndex).Value
                drConfigRow.EndEdit()

                ' Preview cells in mapped columns are tinted ivory. Going back to DoNotImport (1)
                ' restores the default style.
                Dim cStyle As New DataGridViewCellStyle
                If dgvMapData.Item(iColIndex, iRowIndex).Value <> 1 Then
                    cStyle.BackColor = Color.Ivory
                Else
                    cStyle = New DataGridViewCellStyle
                End If

                For iRow = 0 To miComboRowIndex - 1
                    dgvMapData.Rows(iRow).Cells(iColIndex).Style = cStyle
                Next

                ' The column restyle above can overwrite the pink of the first data row in this
                ' column, so the highlight is painted again.
                ColourFirstDataRow()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switching provider resets the loaded file and reloads that provider's commission elements
    ''' and configuration list.
    ''' </summary>
    Private Sub cmbServiceProvider_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbServiceProvider.SelectedIndexChanged
        Try
            Dim dvConfiguration As DataView


            If cmbServiceProvider.SelectedIndex <= -1 Then
                Exit Sub
            End If

            ' Choosing the provider that is already active exits. This also stops the revert on
            ' the confirmation's No from starting the reset again.
            If cmbServiceProvider.SelectedValue = miServiceProviderID Then
                Exit Sub
            End If

            If (txtFileName.Text.Trim <> "") Then
                If mCommon.MsgBox("Changing the service provider will reset loaded data. Do you wish to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.No Then
                    cmbServiceProvider.SelectedValue = miServiceProviderID
                    Exit Sub
                End If
            End If

            txtFileName.Text = ""
            cboConfiguration.Text = ""
            cmbWorksheet.DataSource = Nothing

            ' ClearData runs only when detail rows exist, that is, when a file's columns have been
            ' built.
            If mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count > 0 Then
                ClearData()
            End If

            ' Keeps cboConfiguration's handlers idle while its data source is replaced below.
            bLoadingConfigCombo = True

            miServiceProviderID = cmbServiceProvider.SelectedValue
            mstrServiceProviderName = cmbServiceProvider.Text.Trim

            ' Merge adds rows into an existing table, so the previous provider's elements are
            ' cleared first to avoid mixing the two lists.
            If Not IsNothing(mdsLookUp.Tables("tblCommissionElements")) Then
                mdsLookUp.Tables("tblCommissionElements").Clear()
            End If

            mdsLookUp.Merge(Common.oWS.CommissionStatementComElementList(miServiceProviderID, cSession.DealerCode))

            ' Splits the merged elements into a full table and a distinct-name table.
            ' LoadRulesAndElementsToGridByDetailID resolves element names through the full one.
            CreateCommissionElementDStoDisplay()


            ' Shows only this provider's configurations, sorted by name, with SelectedIndex -1 so
            ' none is picked automatically.
            dvConfiguration = New DataView(mdsLookUp.Tables("tblCommissionStatementConfiguration"), "ServiceProviderID=" & miServiceProviderID, "ConfigurationName ASC", DataViewRowState.CurrentRows)

            With cboConfiguration
                .DisplayMember = "ConfigurationName"
                .ValueMember = "CommissionStatementConfigurationID"
                .DataSource = dvConfiguration
                .SelectedIndex = -1
            End With

            bLoadingConfigCombo = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the file, configuration, worksheet list and claw back flag and empties the grid,
    ''' keeping the selected provider.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo.Click
        Try
            txtFileName.Text = ""
            cboConfiguration.Text = ""
            cmbWorksheet.DataSource = Nothing
            chkClawBack.Checked = False
            ClearData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs ValidateConfiguration, then ValidateDataTypeOfFileValue, which may rewrite values in
    ''' mdsMain, then the claw back confirmation. Only then does it call SetConfigurationDataset,
    ''' open the statement form modelessly and hide this form. HideOrCloseParent later shows this
    ''' form again or closes it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try

            If Not bFileLoaded Then Exit Sub
            Dim frmRecoProcess As frmAutomatedReconciliationComStatement
            Dim bProceed As Boolean

            If ValidateConfiguration() Then
                If ValidateDataTypeOfFileValue() Then
                    bProceed = True

                    If chkClawBack.Checked Then
                        If MessageBox.Show("Are you sure you want to reconcile this file as a claw back file?",
                                           "calritro connect",
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question) = DialogResult.Yes Then
                            bProceed = True
                        Else
                            bProceed = False
                        End If
                    Else
                        bProceed = True
                    End If

                    If bProceed Then
                        SetConfigurationDataset()

                        frmRecoProcess = New frmAutomatedReconciliationComStatement
                        frmRecoProcess.CalritroOwner = Me
                        frmRecoProcess.StartPosition = FormStartPosition.CenterScreen
                        Me.Visible = False
                        frmRecoProcess.Show()
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen configuration to the loaded file. Guards skip the empty selection,
    ''' rebinding and the case with no file loaded.
    ''' </summary>
    Private Sub cboConfiguration_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboConfiguration.SelectedIndexChanged
        Try
            Dim iConfigID As Integer
            Dim sMsg As String

            If cboConfiguration.SelectedIndex < 0 Then Exit Sub
            If bLoadingConfigCombo Then Exit Sub

            If Not bFileLoaded Then Exit Sub

            iConfigID = cboConfiguration.SelectedValue
            ' On a mismatch the combo goes back to the last applied configuration, or is cleared
            ' when none has been applied.
            If LoadConfiguration(iConfigID) Then
                LoadRulesAndElementsToGrid()
                iLoadedConfigID = cboConfiguration.SelectedValue
            Else
                sMsg = "Selected configuration cannot be matched with the loaded file." & ControlChars.NewLine &
                        "Please select another configuration or create a new one."
                MessageBox.Show(sMsg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                If iLoadedConfigID > 0 Then
                    cboConfiguration.SelectedValue = iLoadedConfigID
                Else
                    cboConfiguration.SelectedIndex = -1
                    cboConfiguration.Text = ""
                End If
            End If

            ' Set after success or failure so the Validating handler does not process the same
            ' choice again.
            bConfigChecked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Typing means the text may no longer match the selected item, so Validating must look the
    ''' name up again.
    ''' </summary>
    Private Sub cboConfiguration_TextUpdate(sender As Object, e As EventArgs) Handles cboConfiguration.TextUpdate
        Try
            bConfigChecked = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles a configuration name typed rather than picked. When the name exists in the lookup,
    ''' the first match's ID is applied. An unknown name is left as typed and becomes the name used
    ''' in SetConfigurationDataset.
    ''' </summary>
    Private Sub cboConfiguration_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboConfiguration.Validating
        Try
            Dim iConfigID As Integer
            Dim strMessage As String

            If bLoadingConfigCombo Then Exit Sub
            If cboConfiguration.Text.Trim = "" Then Exit Sub
            If Not bFileLoaded Then Exit Sub
            If bConfigChecked Then Exit Sub

            If mdsLookUp.Tables("tblCommissionStatementConfiguration").Select("ConfigurationName='" & cboConfiguration.Text.Trim & "'").Length > 0 Then
                iConfigID = mdsLookUp.Tables("tblCommissionStatementConfiguration").Select("ConfigurationName='" & cboConfiguration.Text.Trim & "'")(0)("CommissionStatementConfigurationID")
                If LoadConfiguration(iConfigID) Then
                    LoadRulesAndElementsToGrid()
                    iLoadedConfigID = cboConfiguration.SelectedValue
                Else
                    strMessage = "Selected configuration cannot be matched with the loaded file." & ControlChars.NewLine &
                    "Please select another configuration or create a new one."
                    MessageBox.Show(strMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    If iLoadedConfigID > 0 Then
                        cboConfiguration.SelectedValue = iLoadedConfigID
                    Else
                        cboConfiguration.SelectedIndex = -1
                        cboConfiguration.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbWorksheet_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbWorksheet.SelectedIndexChanged
        Try
            If cmbWorksheet.SelectedIndex <= -1 Then
                Exit Sub
            End If

            If bLoadingWorksheets Then
                Exit Sub
            End If

            ' Records the worksheet name. ReadExcelFile reads the combo's SelectedValue directly,
            ' which is the raw schema table name.
            sXlsWorksheet = cmbWorksheet.Text.Trim

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Commits combo and checkbox edits at once, so CellValueChanged fires when the value changes
    ''' rather than when the user leaves the cell.
    ''' </summary>
    Private Sub dgvMapData_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvMapData.CurrentCellDirtyStateChanged
        Try
            If Me.dgvMapData.CurrentCell.RowIndex = miComboRowIndex Then
                Me.dgvMapData.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ElseIf TypeOf dgvMapData.CurrentCell Is DataGridViewCheckBoxCell Then
                Me.dgvMapData.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRowCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRowCount.KeyPress
        ' Allows only digits and Backspace, so the row count text stays numeric for CInt in
        ' btnLoad_Click.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back)
    End Sub

#End Region

#Region "Public Events"

#End Region

#Region "Private Functions n Methods"

    ''' <summary>
    ''' Resets dgvMapData and sets its behaviour. With AutoGenerateColumns off, columns come only
    ''' from ReadExcelFile and RefreshDataset, which add them by hand.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            Me.dgvMapData.Rows.Clear()
            Me.dgvMapData.Columns.Clear()

            mCommon.GridStyling(Me.dgvMapData)
            Me.dgvMapData.AllowUserToAddRows = False
            Me.dgvMapData.AllowUserToDeleteRows = False
            Me.dgvMapData.AllowUserToOrderColumns = False
            Me.dgvMapData.AllowUserToResizeColumns = True
            Me.dgvMapData.AllowUserToResizeRows = True
            Me.dgvMapData.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            Me.dgvMapData.RowHeadersWidth = 22
            Me.dgvMapData.MultiSelect = False
            Me.dgvMapData.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.dgvMapData.RowHeadersVisible = True
            Me.dgvMapData.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Me.dgvMapData.AutoGenerateColumns = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Appends the combo row and an empty row that later holds Edit... buttons. Callers first pad
    ''' the grid to exactly miComboRowIndex rows so the combo row lands at index miComboRowIndex.
    ''' </summary>
    Private Sub AddMapToCells()
        Try
            Dim intColIndex As Integer = CInt(dgvMapData.Columns.Count - 1)

            Dim drComboRow As New DataGridViewRow
            Dim drRowNxt As New DataGridViewRow
            Dim cBox As DataGridViewComboBoxCell
            Dim iColCount As Integer

            For iColCount = 0 To intColIndex
                ' Skips the column whose row-0 cell is a checkbox, the FirstDataRow column, so it
                ' gets no map-field combo. After RefreshDataset(True) there is no such column and
                ' every column gets one.
                If Not TypeOf dgvMapData.Rows(0).Cells(iColCount) Is DataGridViewCheckBoxCell Then
                    cBox = New DataGridViewComboBoxCell
                    cBox.DataSource = mdsLookUp.Tables("tblCommissionStatementMapField").DefaultView
                    cBox.DisplayMember = "MapFieldName"
                    cBox.ValueMember = "MapFieldID"
                    ' Each combo starts at DoNotImport, matching the MapFieldID given to every new
                    ' detail row.
                    cBox.Value = miMapFieldDoNotImport
                    drComboRow.Cells.Add(cBox)
                End If
            Next

            dgvMapData.Rows.Add(drComboRow)
            ' This blank row becomes the button row at miComboRowIndex + 1.
            dgvMapData.Rows.Add()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadLookUp()
        Try
            Dim iMaxLen As Integer

            ' Builds the lookup set from several web service lists. mdsConfiguration and
            ' mdsCommissionStatement are filled the same way here and again in ClearData.
            mdsLookUp = New DataSet
            mdsLookUp.Merge(Common.oWS.CommissionStatementMapFieldList(cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.ActiveServiceProviderList(cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.NetworkSelect(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.CommissionStatementConfigurationList(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.ElementTypeList(cSession.DealerCode))

            mdsConfiguration = New DataSet
            mdsConfiguration.Merge(Common.oWS.CommissionStatementConfigurationList(-1, cSession.DealerCode))

            mdsCommissionStatement = New DataSet
            mdsCommissionStatement.Merge(Common.oWS.CommissionStatementWithNetworkList(-1, cSession.DealerCode))

            ' Minimum phone number length: 11 unless the system setting row exists with a non-zero
            ' Value. ValidateDataTypeOfFileValue reads the result from txtPhoneNoLength.
            iMaxLen = 11
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 110").Length > 0 Then
                iMaxLen = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 110")(0)("Value")

                If iMaxLen = 0 Then
                    iMaxLen = 11
                End If

                txtPhoneNoLength.Text = iMaxLen
            Else
                txtPhoneNoLength.Text = 11
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindLookUp()
        Try
            ' DisplayMember and ValueMember are set before DataSource, so SelectedValue is a
            ' SupplierID from the first selection on.
            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the configuration header row from the form before the statement form opens. If a
    ''' saved configuration has been renamed in the combo, every row in every non-empty
    ''' configuration table is re-marked Added so it is stored as a new configuration.
    ''' </summary>
    Private Sub SetConfigurationDataset()
        Try
            Dim dtrConfigRow As DataRow

            If mdsConfiguration.Tables("tblCommissionStatementConfiguration").Rows.Count > 0 Then
                dtrConfigRow = mdsConfiguration.Tables("tblCommissionStatementConfiguration").Rows(0)

                If cboConfiguration.Text.Trim <> dtrConfigRow("ConfigurationName") Then
                    MessageBox.Show("Configuration details will be saved as a new configuration", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    For Each dtConfigDetail As DataTable In mdsConfiguration.Tables
                        If dtConfigDetail.Rows.Count > 0 Then
                            Dim dtt As New DataTable

                            ' dtt refers to the same table object as dtConfigDetail, so
                            ' AcceptChanges and SetAdded act directly on the configuration table.
                            dtt = dtConfigDetail
                            dtt.AcceptChanges()

                            For i As Integer = 0 To dtt.Rows.Count - 1
                                dtt.Rows(i).SetAdded()
                            Next
                            dtConfigDetail.Merge(dtt, False)
                        End If
                    Next
                End If

                ' An existing header is updated in place with the current name, employee and
                ' provider.
                dtrConfigRow("ConfigurationName") = cboConfiguration.Text.Trim
                dtrConfigRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dtrConfigRow("ServiceProviderID") = cmbServiceProvider.SelectedValue
            Else
                'New Configuration
                dtrConfigRow = mdsConfiguration.Tables("tblCommissionStatementConfiguration").NewRow
                ' A new header carries miConfigurationID, which is -1 unless LoadConfiguration set
                ' it.
                dtrConfigRow("CommissionStatementConfigurationID") = miConfigurationID
                dtrConfigRow("ConfigurationName") = cboConfiguration.Text.Trim
                dtrConfigRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dtrConfigRow("ServiceProviderID") = cmbServiceProvider.SelectedValue
                mdsConfiguration.Tables("tblCommissionStatementConfiguration").Rows.Add(dtrConfigRow)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Counts mappings over all detail rows and enforces these rules in order: at least one column
    ''' mapped, phone number or IMEI mapped, commission mapped, commission type on at most one
    ''' column, a configuration name present, and the name not already in use. Each failure shows a
    ''' message and returns False. An exception leaves the function at its default result, False.
    ''' </summary>
    Private Function ValidateConfiguration() As Boolean
        Try
            Dim iIMEIMap, iPhoneNoMap, iCMap, iDMap, iCTMap As Integer
            Dim dsTest As DataSet

            iIMEIMap = 0
            iPhoneNoMap = 0
            iCMap = 0
            iDMap = 0
            iCTMap = 0

            If Not bFirstRowMarked Then
                MessageBox.Show("Please select first data row to proceed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count > 0 Then
                For Each dtrRow As DataRow In mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows
                    If Not IsDBNull(dtrRow("MapFieldID")) Then
                        ' iIMEIMap counts every column mapped to anything other than DoNotImport.
                        ' iCMap counts IMEI, iDMap counts commission and iPhoneNoMap counts phone
                        ' number.
                        If dtrRow("MapFieldID") <> miMapFieldDoNotImport Then
                            iIMEIMap += 1
                        End If

                        If dtrRow("MapFieldID") = miMapFieldPhoneNumberID Then
                            iPhoneNoMap += 1
                        End If

                        If dtrRow("MapFieldID") = miMapFieldIMEIID Then
                            iCMap += 1
                        End If

                        If dtrRow("MapFieldID") = miMapFieldCommissionID Then
                            iDMap += 1
                        End If

                        If dtrRow("MapFieldID") = miMapFieldCommissionTypeID Then
                            iCTMap += 1
                        End If
                    End If
                Next
            End If

            If iIMEIMap = 0 Then
                MessageBox.Show("File fields should be mapped.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If iPhoneNoMap = 0 And iCMap = 0 Then
                MessageBox.Show("Phone number or IMEI should be mapped.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If iDMap = 0 Then
                MessageBox.Show("Commission field should be mapped.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If iCTMap > 1 Then
                MessageBox.Show("Commission type field should be mapped to a single column.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If cboConfiguration.Text.Trim = "" Then
                MessageBox.Show("Please enter configuration reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboConfiguration.Focus()
                Return False
            End If

            dsTest = New DataSet
            ' Any row returned by the server for this name, configuration ID and provider is
            ' treated as a name clash.
            dsTest = Common.oWS.CommissionStatementConfigurationNameValidation(cboConfiguration.Text.Trim, miConfigurationID, miServiceProviderID, cSession.DealerCode)

            If dsTest.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("Configuration reference is already exists.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboConfiguration.Focus()
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fetches a saved configuration and accepts it only if it has the same number of detail rows
    ''' as the loaded file and each saved FileField exists among the current columns. For example, a
    ''' file built as Column0 to Column4 matches a saved configuration with those five FileFields,
    ''' but not one with four.
    ''' </summary>
    Private Function LoadConfiguration(ByVal iConfigurationID As Integer) As Boolean
        Try
            Dim bConfigDetailExists As Boolean = True
            Dim dst As DataSet

            dst = New DataSet
            dst = Common.oWS.CommissionStatementConfigurationList(iConfigurationID, cSession.DealerCode)

            If dst.Tables("tblCommissionStatementConfigurationDetail").Rows.Count > 0 Then
                If dst.Tables("tblCommissionStatementConfigurationDetail").Rows.Count = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count Then
                    For Each drCurrent As DataRow In dst.Tables("tblCommissionStatementConfigurationDetail").Rows
                        If mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("FileField='" & drCurrent("FileField").ToString.Replace("'", "''") & "'").Length <= 0 Then
                            bConfigDetailExists = False
                        End If
                    Next
                Else
                    bConfigDetailExists = False
                End If
            Else
                bConfigDetailExists = False
            End If

            ' On a match mdsConfiguration is replaced by the server data, so the current grid
            ' mappings are dropped and the saved map fields, rules and elements take their place.
            If bConfigDetailExists Then
                mdsConfiguration = New DataSet
                mdsConfiguration.Merge(dst)
                miConfigurationID = iConfigurationID

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Redraws every detail row's map field, button cell and rule or element text.
    ''' bLoadingRulesToGrid keeps dgvMapData_CellValueChanged from replacing button cells while
    ''' combo values are set in code.
    ''' </summary>
    Private Sub LoadRulesAndElementsToGrid()
        Try
            bLoadingRulesToGrid = True

            If mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count > 0 Then
                For Each drDetailRow As DataRow In mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows
                    ' Setting the combo value raises dgvMapData_CellValueChanged, which writes the
                    ' same MapFieldID back to the detail row and tints the column.
                    LoadMapFieldsToGrid(drDetailRow("MapFieldID"), drDetailRow("FileField"))
                    LoadRulesAndElementsToGridByDetailID(drDetailRow("CommissionStatementConfigurationDetailID"), drDetailRow("FileField"))
                Next

                SetGridRowsReadOnlyProperty()
            End If

            bLoadingRulesToGrid = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bLoadingRulesToGrid = False
        End Try
    End Sub

    ''' <summary>
    ''' Lists one column's rules and elements beneath the button row. Each rule takes three rows
    ''' (name, source field, value) followed by the names of its elements. When the column has no
    ''' rules, its rule-less elements are listed instead.
    ''' </summary>
    Private Sub LoadRulesAndElementsToGridByDetailID(ByVal iConfigDetailID As Integer, ByVal sColName As String)
        Try
            Dim iRowCount As Integer
            Dim iRowIndex As Integer
            Dim iRulesRows As Integer
            Dim i, j, k, iRow, m As Integer
            Dim drRules() As DataRow

            iRowCount = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID).Length

            drRules = mdsConfiguration.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID)
            ' Rows needed are the element count plus three per rule. For example, with
            ' miComboRowIndex 10, 12 grid rows, 2 rules and 4 elements: 4 + 6 = 10 rows are
            ' needed, 12 - 12 = 0 exist below the button row, so 10 rows are added.
            iRowCount += (drRules.Length * 3)
            iRulesRows = iRowCount - (dgvMapData.Rows.Count - (miComboRowIndex + 2))

            If iRulesRows > 0 Then
                dgvMapData.Rows.Add(iRulesRows)
            End If

            ' Blanks this column from the first rule row down. The grid does not shrink, so rows
            ' added for other columns stay in place.
            For i = (miComboRowIndex + 2) To dgvMapData.Rows.Count - 1
                dgvMapData.Rows(i).Cells(sColName).Value = ""
            Next

            If drRules.Length > 0 Then
                iRowIndex = miComboRowIndex + 2

                For j = 0 To drRules.Length - 1
                    dgvMapData.Rows(iRowIndex).Cells(sColName).Value = "Rule Name: " & drRules(j)("RuleName")
                    iRowIndex += 1

                    dgvMapData.Rows(iRowIndex).Cells(sColName).Value = "Source Field: " & drRules(j)("SourceField")
                    iRowIndex += 1

                    dgvMapData.Rows(iRowIndex).Cells(sColName).Value = "Value: " & drRules(j)("Value")
                    iRowIndex += 1

                    Dim drElements() As DataRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID & " AND CommissionStatementConfigurationRuleID=" & drRules(j)("CommissionStatementConfigurationRuleID"))

                    If drElements.Length > 0 Then
                        For k = 0 To drElements.Length - 1
                            ' Element IDs are resolved to names through tblAllCommissionElements.
                            ' In this branch an ID missing from that table raises an error, which
                            ' the Catch reports.
                            dgvMapData.Rows(iRowIndex).Cells(sColName).Value = mdsLookUp.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & drElements(k)("ProductCategoryCommissionElementID"))(0)("Name")
                            iRowIndex += 1
                        Next
                    End If
                Next
            Else
                Dim ElementsWithNoRules() As DataRow

                ElementsWithNoRules = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & iConfigDetailID & " AND CommissionStatementConfigurationRuleID IS NULL")

                If ElementsWithNoRules.Length > 0 Then
                    iRow = miComboRowIndex + 2

                    For m = 0 To ElementsWithNoRules.Length - 1
                        ' In this branch, elements whose ID is missing from the lookup are
                        ' skipped.
                        If mdsLookUp.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & ElementsWithNoRules(m)("ProductCategoryCommissionElementID")).Length > 0 Then
                            dgvMapData.Rows(iRow).Cells(sColName).Value = mdsLookUp.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & ElementsWithNoRules(m)("ProductCategoryCommissionElementID"))(0)("Name")
                            iRow += 1
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the combo row value for one column and puts an Edit... button under it when mapped to
    ''' commission, or a blank text cell otherwise.
    ''' </summary>
    Private Sub LoadMapFieldsToGrid(ByVal iMapFieldID As Integer, ByVal sColName As String)
        Try
            dgvMapData.Rows(miComboRowIndex).Cells(sColName).Value = iMapFieldID

            If iMapFieldID = miMapFieldCommissionID Then
                Dim btn As New DataGridViewButtonCell

                With btn
                    .Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Value = "Edit..."
                End With

                dgvMapData.Rows(miComboRowIndex + 1).Cells(sColName) = btn
            Else
                Dim txtEmpty As New DataGridViewTextBoxCell
                With txtEmpty
                    .Value = ""
                End With

                dgvMapData.Rows(miComboRowIndex + 1).Cells(sColName) = txtEmpty
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets read-only state per row. The combo row is editable only after the first data row is
    ''' marked. Preview rows are read-only except the first-data-row checkbox before marking. Rows
    ''' below the combo row are read-only; the Edit... buttons are still handled through
    ''' CellMouseClick.
    ''' </summary>
    Private Sub SetGridRowsReadOnlyProperty()
        Try
            Dim iFirstVisibleDataColumnIndex, iColIdx As Integer
            Dim iCounter As Integer = CInt(Me.dgvMapData.Columns.Count - 1)

            ' The first displayed column is FirstDataRow after ReadExcelFile, since its
            ' DisplayIndex is 0. After RefreshDataset(True) it is the first file column, so the
            ' checkbox tests below find no checkbox.
            iFirstVisibleDataColumnIndex = Me.dgvMapData.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Index

            For Each dgvRow As DataGridViewRow In dgvMapData.Rows
                If dgvRow.Index = miComboRowIndex Then
                    If bFirstRowMarked Then
                        dgvRow.ReadOnly = False
                    Else
                        dgvRow.ReadOnly = True
                    End If

                    If TypeOf dgvMapData.Rows(0).Cells(iFirstVisibleDataColumnIndex) Is DataGridViewCheckBoxCell Then
                        dgvRow.Cells(iFirstVisibleDataColumnIndex).ReadOnly = True
                    End If
                Else
                    If dgvRow.Index < miComboRowIndex Then
                        For iColIdx = 0 To iCounter
                            dgvRow.ReadOnly = True
                            If Not bFirstRowMarked Then
                                If TypeOf dgvRow.Cells(iFirstVisibleDataColumnIndex) Is DataGridViewCheckBoxCell Then
                                    dgvRow.Cells(iFirstVisibleDataColumnIndex).ReadOnly = False
                                End If
                            End If
                        Next
                    ElseIf dgvRow.Index > miComboRowIndex Then
                        dgvRow.ReadOnly = True
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen worksheet through OLE DB, removes rows where every cell is DBNull, and
    ''' builds sNewDS with columns Column0 to ColumnN-1 and the sheet's header names as row 0. It
    ''' then shows the first miComboRowIndex rows with a FirstDataRow checkbox column, adds a detail
    ''' row per column, and stores everything in mdsMain.
    ''' </summary>
    Private Sub ReadExcelFile()

        Dim sPath As String = sXlsFilepath
        Dim sConnectionString As String
        Dim sBuild As String
        Dim sSheet As String

        Dim sDS, sXLS, sNewDS As DataSet
        Dim drDT, drDS, drXLS As DataRow
        Dim ii As Integer

        ' .xlsx files use the ACE 12.0 provider with "Excel 12.0 Xml"; other extensions use Jet
        ' 4.0 with "Excel 8.0".
        If StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".") - 1)).ToLower = "xlsx" Then
            sConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;Data Source='"
        Else
            sConnectionString = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
        End If
        Dim sVersString As String = If(sConnectionString.Contains("ACE"), "12.0 Xml", "8.0")

        ' SelectedValue is the raw table name from LoadWorksheets. A "$" is appended unless the
        ' provider name contains "3", which matches the sheet-name filtering in LoadWorksheets.
        sSheet = cmbWorksheet.SelectedValue.ToString
        If cmbServiceProvider.Text.Contains("3") = False Then
            If sSheet.Contains("$") = False Then
                sSheet = sSheet & "$"
            End If
        End If

        Try

            'IMEX=1 is important for mixed files
            sBuild = String.Concat(sConnectionString, sPath + " '; Extended Properties=""Excel ", sVersString, "; IMEX=1;""")
            Dim objConn As New OleDbConnection(sBuild)
            Dim da2 As New OleDbDataAdapter("select * from [" & sSheet & "]", objConn)

            sXLS = New DataSet
            ' No HDR setting is given, so the provider's default treats the first sheet row as
            ' column names. The loop further down puts those names back in as row 0.
            da2.Fill(sXLS, "tblData")
            objConn.Close()

            sDS = New DataSet
            sDS = sXLS.Copy

            'DELETE BLANK ROWS
            For Each drDT In sDS.Tables("tblData").Rows
                ' A row is dropped only when every column is DBNull; a row of empty strings is
                ' kept.
                Dim bRead As Boolean = False

                For Each dtCol As DataColumn In sDS.Tables(0).Columns
                    If Not IsDBNull(drDT(dtCol)) Then
                        bRead = True
                        Exit For
                    End If
                Next

                If Not bRead Then
                    drDT.Delete()
                End If
            Next

            sXLS.Tables("tblData").Clear()
            ' Rebuilds tblData from the rows not marked Deleted, so later indexes skip the removed
            ' blank rows.
            sXLS.Merge(sDS.Tables("tblData").GetChanges(Not DataRowState.Deleted))

            Dim iFieldsCount As Integer = 0
            Dim i As Integer = 0

            sDS = New DataSet
            sDS = sXLS.Copy

            iFieldsCount = sXLS.Tables("tblData").Columns.Count

            sNewDS = New DataSet
            sNewDS.Tables.Add("tblData")

            For i = 0 To (iFieldsCount - 1)
                ' The grid column and the detail row share the name "Column" & i. That name is the
                ' FileField key used by every Select on the detail table.
                dgvMapData.Columns.Add("Column" & i.ToString, "Column" & i.ToString)

                Dim drCol As DataColumn = New DataColumn("Column" & i.ToString)
                sNewDS.Tables("tblData").Columns.Add(drCol)

                Dim drMapField As DataRow
                drMapField = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").NewRow

                ' The detail ID is just the column index until a saved configuration replaces
                ' these rows.
                drMapField("CommissionStatementConfigurationDetailID") = i
                drMapField("CommissionStatementConfigurationID") = miConfigurationID
                drMapField("FileField") = "Column" & i.ToString
                drMapField("MapFieldID") = miMapFieldDoNotImport

                mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Add(drMapField)
            Next

            ' Added last, so AddMapToCells skips it, then moved to the front by DisplayIndex.
            dgvMapData.Columns.Add("FirstDataRow", "Mark First Data Row")

            drXLS = sNewDS.Tables("tblData").NewRow
            For k = 0 To (iFieldsCount - 1)
                drXLS(k) = sXLS.Tables("tblData").Columns(k).ColumnName.ToString.Replace("""", String.Empty).Trim
            Next

            sNewDS.Tables("tblData").Rows.Add(drXLS)

            For Each drDS In sXLS.Tables("tblData").Rows
                drXLS = sNewDS.Tables("tblData").NewRow
                For j = 0 To (iFieldsCount - 1)
                    Dim xD As String = drDS(j).ToString.Replace("""", String.Empty).Trim

                    Dim doubleDate As Double
                    ' Numbers in exponent form are written out in full; for example "4.47E+11"
                    ' becomes "447000000000". This keeps long phone or IMEI values readable. Other
                    ' numbers are left unchanged.
                    If Double.TryParse(xD, doubleDate) Then
                        If xD.ToLower.Contains("e") Then
                            Dim dec As Decimal
                            dec = Decimal.Parse(doubleDate, NumberStyles.Number)
                            xD = dec.ToString
                        End If
                    End If

                    drXLS(j) = xD

                Next
                sNewDS.Tables("tblData").Rows.Add(drXLS)
            Next

            ' Only the first miComboRowIndex rows, including the header row, go into the grid;
            ' mdsMain keeps them all.
            For Each drRow As DataRow In sNewDS.Tables("tblData").Rows
                If ii < miComboRowIndex Then
                    dgvMapData.Rows.Add(drRow.ItemArray)
                    Dim c As New DataGridViewCheckBoxCell

                    With c
                        .Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End With

                    ' These checkbox cells are the ones dgvMapData_CellValueChanged and
                    ' ColourFirstDataRow look for.
                    dgvMapData.Rows(ii).Cells("FirstDataRow") = c
                    ii += 1
                Else
                    Exit For
                End If
            Next

            ' Pads short files so the combo row added by AddMapToCells lands at index
            ' miComboRowIndex.
            If dgvMapData.Rows.Count < miComboRowIndex Then
                For iRow = dgvMapData.Rows.Count To (miComboRowIndex - 1)
                    dgvMapData.Rows.Add()
                Next
            End If

            AddMapToCells()

            dgvMapData.Columns("FirstDataRow").DisplayIndex = 0

            mdsMain = New DataSet()
            mdsMain.Merge(sNewDS)

            SetGridRowsReadOnlyProperty()

            For Each clmnHeading As DataGridViewColumn In dgvMapData.Columns
                With clmnHeading
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End With
            Next

            bFileLoaded = True

        Catch ex As Exception
            ' Any failure while reading or building is reported as a format problem. bFileLoaded
            ' stays false, so btnLoad_Click skips the configuration step.
            MessageBox.Show("File is not in correct format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the workbook's sheets from the OLE DB "Tables" schema into cmbWorksheet. The display
    ''' name has quotes and "$" removed; the value keeps the raw TABLE_NAME used in ReadExcelFile's
    ''' query.
    ''' </summary>
    Private Sub LoadWorksheets()
        Dim sPath As String = sXlsFilepath
        Dim sConnectionString As String
        Dim sBuild As String
        Dim objConn As OleDbConnection = Nothing

        Dim dtWS As DataTable
        Dim drWS As DataRow

        Dim dtFilteredWorksheets As DataTable
        Dim drWorksheet As DataRow

        Try
            dtWS = New DataTable

            If StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".") - 1)).ToLower = "xlsx" Then
                sConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;Data Source='"
            Else
                sConnectionString = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
            End If
            Dim sVersString As String = If(sConnectionString.Contains("ACE"), "12.0 Xml", "8.0")

            sBuild = String.Concat(sConnectionString, sPath + " '; Extended Properties=Excel ", sVersString, ";")

            objConn = New OleDbConnection(sBuild)
            objConn.Open()

            dtWS = objConn.GetSchema("Tables")

            dtFilteredWorksheets = New DataTable
            dtFilteredWorksheets.Columns.Add("WorksheetName")
            dtFilteredWorksheets.Columns.Add("WorksheetValue")

            If dtWS.Rows.Count > 0 Then
                For Each drWS In dtWS.Rows
                    Dim sWSName As String = drWS("TABLE_NAME").ToString
                    Dim sWSValue As String = drWS("TABLE_NAME").ToString

                    sWSName = sWSName.ToString.Replace("'", String.Empty).Trim

                    ' When the provider name contains "3", only names without "$" are kept;
                    ' otherwise only names ending in "$". Duplicate display names are added once.
                    If cmbServiceProvider.Text.Contains("3") Then
                        If InStr(sWSName, "$") <= 0 Then
                            sWSName = sWSName.ToString.Replace("$", String.Empty).Trim

                            If dtFilteredWorksheets.Select("WorksheetName='" & sWSName & "'").Length > 0 Then
                            Else
                                drWorksheet = dtFilteredWorksheets.NewRow
                                drWorksheet("WorksheetName") = sWSName
                                drWorksheet("WorksheetValue") = sWSValue

                                dtFilteredWorksheets.Rows.Add(drWorksheet)
                            End If

                        End If

                    Else
                        If sWSName.Substring(sWSName.Length - 1, 1) = "$" Then
                            sWSName = sWSName.ToString.Replace("$", String.Empty).Trim

                            If dtFilteredWorksheets.Select("WorksheetName='" & sWSName & "'").Length > 0 Then
                            Else
                                drWorksheet = dtFilteredWorksheets.NewRow
                                drWorksheet("WorksheetName") = sWSName
                                drWorksheet("WorksheetValue") = sWSValue

                                dtFilteredWorksheets.Rows.Add(drWorksheet)
                            End If

                        End If
                    End If
                Next
            End If

            ' Keeps cmbWorksheet_SelectedIndexChanged idle while binding, so sXlsWorksheet is set
            ' only when the user changes the selection.
            bLoadingWorksheets = True

            With cmbWorksheet
                .DataSource = dtFilteredWorksheets.DefaultView
                .DisplayMember = "WorksheetName"
                .ValueMember = "WorksheetValue"
            End With

            bLoadingWorksheets = False

            objConn.Close()

        Catch ex As Exception
            If objConn IsNot Nothing Then
                objConn.Close()
            End If
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Resets flags and configuration IDs, reloads empty configuration datasets from the server and
    ''' empties the grid. Every load, provider change, undo and RejectFile goes through here, so no
    ''' mapping survives.
    ''' </summary>
    Private Sub ClearData()
        Try
            bFirstRowMarked = False
            bFileLoaded = False
            iLoadedConfigID = -1
            miConfigurationID = -1

            mdsConfiguration = New DataSet
            mdsConfiguration.Merge(Common.oWS.CommissionStatementConfigurationList(-1, cSession.DealerCode))

            mdsCommissionStatement = New DataSet
            mdsCommissionStatement.Merge(Common.oWS.CommissionStatementWithNetworkList(-1, cSession.DealerCode))

            mdsMain = New DataSet
            dgvMapData.Rows.Clear()
            dgvMapData.Columns.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks each mapped column's values against the DataTypeID of its map field and normalizes
    ''' some values in place: blank decimals become 0 and dates become dd/MMM/yyyy. Changes are
    ''' accepted first, so RejectChanges undoes only this method's rewrites when validation fails,
    ''' while success keeps the normalized values.
    ''' </summary>
    Private Function ValidateDataTypeOfFileValue() As Boolean
        Try
            Dim sFileField As String
            Dim iDataTypeID As Integer
            Dim sMessage As String = ""
            Dim bIsValidFile As Boolean = True
            Dim sPhoneColHasBlank As String = ""
            Dim bPhoneColHasBlank As Boolean = False

            mdsMain.Tables("tblData").AcceptChanges()
            If mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count > 0 Then
                For Each drConfig As DataRow In mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows
                    If Not IsDBNull(drConfig("MapFieldID")) Then
                        If drConfig("MapFieldID") <> miMapFieldDoNotImport Then
                            sFileField = drConfig("FileField")
                            iDataTypeID = mdsLookUp.Tables("tblCommissionStatementMapField").Select("MapFieldID=" & drConfig("MapFieldID"))(0)("DataTypeID")
                            ' bPhoneColHasBlank is reset per column and works as a stop flag: once
                            ' a String or Mixed String column has a bad value, the next row exits
                            ' the scan.
                            bPhoneColHasBlank = False

                            If drConfig("MapFieldID") = miMapFieldPhoneNumberID Then
                                ' Holds the phone column's FileField. It is not reset, so from
                                ' that column onward every row scanned must also pass the length
                                ' check.
                                sPhoneColHasBlank = IIf(IsDBNull(drConfig("FileField")), "", drConfig("FileField"))
                            End If

                            For Each drFileRow As DataRow In mdsMain.Tables("tblData").Rows
                                If bPhoneColHasBlank Then Exit For

                                ' A phone value shorter than txtPhoneNoLength, or 11 when that is
                                ' blank, ends all scanning. For example, "0712345678" has 10
                                ' characters and fails against 11.
                                If sPhoneColHasBlank <> "" AndAlso drFileRow(sPhoneColHasBlank).ToString.Trim.Length < CInt(IIf(txtPhoneNoLength.Text.Trim = "", 11, txtPhoneNoLength.Text.Trim)) Then
                                    bIsValidFile = False
                                    Exit For
                                End If

                                ' Exit For inside the String and Mixed cases leaves the character
                                ' loop. In the Bool, Decimal, Double and Date cases it leaves the
                                ' row loop, so the first bad value ends that column's scan.
                                Select Case iDataTypeID
                                    Case 1  'String
                                        If Not IsDBNull(drFileRow(sFileField)) Then
                                            For Each chData As Char In drFileRow(sFileField).ToString.ToCharArray
                                                If Not Char.IsLetter(chData) Then
                                                    sMessage = sMessage & "," & sFileField
                                                    bPhoneColHasBlank = True
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case 2  'Mixed String
                                        If Not IsDBNull(drFileRow(sFileField)) Then
                                            For Each chData As Char In drFileRow(sFileField).ToString.ToCharArray
                                                ' Only letters and digits pass; "AB-12" is flagged
                                                ' because of the dash.
                                                If Not (Char.IsLetterOrDigit(chData) Or Char.IsDigit(chData)) Then
                                                    sMessage = sMessage & "," & sFileField
                                                    bPhoneColHasBlank = True
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case 4  'Bool
                                        Dim bData As Boolean
                                        ' Boolean.TryParse accepts only "True" or "False" in any
                                        ' case, so "1" or "Y" flags the column.
                                        If Not Boolean.TryParse(drFileRow(sFileField), bData) Then
                                            sMessage = sMessage & "," & sFileField
                                            Exit For
                                        End If

                                    Case 5  'Decimal
                                        If Not IsDBNull(drFileRow(sFileField)) Then
                                            ' DBNull and empty text are both stored as 0, and
                                            ' other text must parse as Decimal.
                                            If drFileRow(sFileField) = "" Then
                                                drFileRow(sFileField) = 0
                                            Else
                                                Dim dData As Decimal
                                                If Not Decimal.TryParse(drFileRow(sFileField), dData) Then
                                                    sMessage = sMessage & "," & sFileField
                                                    Exit For
                                                End If
                                            End If
                                        Else
                                            drFileRow(sFileField) = 0
                                        End If

                                    Case 6  'Double
                                        If Not IsDBNull(drFileRow(sFileField)) Then
                                            Dim dbData As Double

                                            If Not Double.TryParse(drFileRow(sFileField), dbData) Then
                                                sMessage = sMessage & "," & sFileField
                                                Exit For
                                            End If
                                        Else
                                            sMessage = sMessage & "," & sFileField
                                            Exit For
                                        End If

                                        'LONG DATE
                                    Case 7  'Date
                                        If Not IsDBNull(drFileRow(sFileField)) Then
                                            If drFileRow(sFileField) <> "" Then
                                                ' A date that SetValidDateFormat cannot convert
                                                ' comes back as "" and flags the column.
                                                Dim sDate As String = SetValidDateFormat(drFileRow(sFileField))

                                                If sDate = "" Then
                                                    sMessage = sMessage & "," & sFileField
                                                    Exit For
                                                Else
                                                    drFileRow(sFileField) = sDate
                                                End If
                                            End If
                                        Else
                                            drFileRow(sFileField) = ""
                                        End If
                                End Select
                            Next

                            If Not bIsValidFile Then
                                Exit For

                            End If
                        End If
                    End If
                Next
            End If

            If sMessage.Trim.Length > 0 Then
                ' Each flagged column name was added with a leading comma, which is removed here
                ' before the names are listed.
                sMessage = sMessage.Remove(0, 1)
                MessageBox.Show("Some values in Column(s) '" & sMessage & "' are not in correct format.",
                                "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                mdsMain.Tables("tblData").RejectChanges()
                Return False
            End If

            If Not bIsValidFile Then
                MessageBox.Show("Phone number(s) length in the loaded file cannot be less than " & IIf(txtPhoneNoLength.Text.Trim = "", 11, txtPhoneNoLength.Text.Trim),
                                "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                mdsMain.Tables("tblData").RejectChanges()
                Return False
            End If

            mdsMain.Tables("tblData").AcceptChanges()

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Resets the file, configuration text, worksheet list and grid, keeping the provider, and
    ''' moves focus to the provider combo for a new file.
    ''' </summary>
    Public Sub RejectFile()
        Try
            txtFileName.Text = ""
            cboConfiguration.Text = ""
            cmbWorksheet.DataSource = Nothing

            ClearData()

            cmbServiceProvider.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CheckFileValidity() As Boolean
        Try
            Dim iMaxColCount As Integer
            Dim iRowCount As Integer

            iRowCount = mdsMain.Tables("tblData").Rows.Count

            If iRowCount < iMaxColCount Then
                iMaxColCount = iRowCount
            End If

            If iRowCount > 0 Then
                For iCounter As Integer = 0 To iMaxColCount
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Makes two tables from the provider's elements. tblAllCommissionElements keeps every row for
    ''' ID-to-name lookups. tblCommissionElements keeps only the first ID per distinct name; for
    ''' example, two "Bonus" rows with IDs 5 and 9 leave only ID 5. Both replace any earlier
    ''' versions in mdsLookUp.
    ''' </summary>
    Private Sub CreateCommissionElementDStoDisplay()
        Try
            Dim dt, dtNew As DataTable
            Dim sSqlString As String

            dt = New DataTable
            dtNew = New DataTable

            dt.TableName = "tblAllCommissionElements"
            dt.Merge(mdsLookUp.Tables("tblCommissionElements"))
            ' Clone copies the schema without rows, and only ID and Name are filled in each new
            ' row.
            dtNew = mdsLookUp.Tables("tblCommissionElements").Clone

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    sSqlString = "Name='" & dr("Name").ToString.Replace("'", "''") & "'"

                    If dtNew.Select(sSqlString).Length <= 0 Then
                        Dim drNew As DataRow
                        drNew = dtNew.NewRow

                        drNew("ProductCategoryCommissionElementID") = dr("ProductCategoryCommissionElementID")
                        drNew("Name") = dr("Name")

                        dtNew.Rows.Add(drNew)
                    End If
                Next
            End If

            If Not IsNothing(mdsLookUp.Tables("tblCommissionElements")) Then
                mdsLookUp.Tables.Remove("tblCommissionElements")
            End If

            If Not IsNothing(mdsLookUp.Tables("tblAllCommissionElements")) Then
                mdsLookUp.Tables.Remove("tblAllCommissionElements")
            End If

            mdsLookUp.Tables.Add(dtNew)
            mdsLookUp.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the first data row choice. With bLoadGrid it rebuilds the grid and detail rows from
    ''' mdsMain's row 0 as headings, which discards current mappings. Otherwise it deletes the first
    ''' iDataStartRowIndex rows from mdsMain and leaves the grid as it is. Either way it sets
    ''' bFirstRowMarked.
    ''' </summary>
    Private Sub RefreshDataset(ByVal bLoadGrid As Boolean, ByVal iDataStartRowIndex As Integer)
        Try
            Dim iMaxCol As Integer = 0
            Dim iRowCtr As Integer = 0
            Dim dsNew As DataSet
            Dim bIsColumn As Boolean = True
            Dim cols(iMaxCol) As Object
            Dim sColumnName As String = ""
            Dim sColHead As String = ""
            Dim iRaiseError As Integer

            dsNew = New DataSet

            iMaxCol = mdsMain.Tables("tblData").Columns.Count - 1
            dsNew.Merge(mdsMain.Tables("tblData"))

            If bLoadGrid Then
                ' Cleared while rebuilding so configuration handlers ignore the grid until it is
                ' complete.
                bFileLoaded = False

                mdsMain = New DataSet
                mdsMain.Tables.Add("tblData")

                mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Clear()
                dgvMapData.Columns.Clear()

                For Each rowAdd As DataRow In dsNew.Tables("tblData").Rows
                    If bIsColumn Then
                        For i As Integer = 0 To iMaxCol
                            Try
                                ' Headings of 50 or more characters are cut to 47 characters plus
                                ' "...". Column names also have spaces replaced with underscores
                                ' so they can be used as FileField keys.
                                If rowAdd(i).ToString.Length >= 50 Then
                                    sColHead = rowAdd(i).ToString.Substring(0, 47) & "..."
                                    sColumnName = rowAdd(i).ToString.Replace(" ", "_").Trim.Substring(0, 47) & "..."
                                Else
                                    sColHead = rowAdd(i).ToString
                                    sColumnName = rowAdd(i).ToString.Replace(" ", "_").Trim
                                End If

                                If sColumnName.Trim = "" Then
                                    sColumnName = "Column0"
                                    ' Converting non-numeric text raises InvalidCastException,
                                    ' which sends a blank heading into the Catch branch.
                                    iRaiseError = CInt("Exception")
                                End If

                                Dim drCol As DataColumn = New DataColumn(sColumnName)
                                mdsMain.Tables("tblData").Columns.Add(drCol)

                                dgvMapData.Columns.Add(sColumnName, sColHead)
                            Catch
                                ' Tries suffixes 1 to iMaxCol until the name is unused. A
                                ' duplicate "Amount" heading fails on Columns.Add and becomes
                                ' "Amount1". A blank heading turns "Column0" into "Column1". This
                                ' branch builds from the raw heading text, without underscores.
                                For j As Integer = 1 To iMaxCol
                                    sColumnName = IIf(rowAdd(i).ToString.Trim = "", sColumnName.Remove(sColumnName.Length - 1, 1), rowAdd(i).ToString) & j

                                    If IsNothing(mdsMain.Tables("tblData").Columns(sColumnName)) Then
                                        Dim drCol As DataColumn = New DataColumn(sColumnName)
                                        mdsMain.Tables("tblData").Columns.Add(drCol)
                                        dgvMapData.Columns.Add(sColumnName, sColumnName)
                                        Exit Try
                                    End If
                                Next
                            End Try

                            Dim drMapField As DataRow
                            drMapField = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").NewRow

                            ' The detail row takes the final column name as its FileField, so
                            ' grid, data and configuration stay keyed alike.
                            drMapField("CommissionStatementConfigurationDetailID") = i
                            drMapField("CommissionStatementConfigurationID") = miConfigurationID
                            drMapField("FileField") = sColumnName
                            drMapField("MapFieldID") = miMapFieldDoNotImport

                            mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Add(drMapField)
                        Next

                        bIsColumn = False
                        iRowCtr += 1
                    Else
                        Dim drDataSet As DataRow = mdsMain.Tables("tblData").NewRow

                        For i = 0 To iMaxCol
                            drDataSet(i) = rowAdd(i)
                        Next

                        mdsMain.Tables("tblData").Rows.Add(drDataSet)

                        ' iRowCtr starts at 1 after the heading row, so data rows 1 to
                        ' miComboRowIndex fill exactly miComboRowIndex preview rows before the
                        ' combo row.
                        If iRowCtr <= miComboRowIndex Then
                            dgvMapData.Rows.Add(rowAdd.ItemArray)
                        End If
                        iRowCtr += 1
                    End If
                Next

                If dgvMapData.Rows.Count < miComboRowIndex Then
                    For iRow = dgvMapData.Rows.Count To (miComboRowIndex - 1)
                        dgvMapData.Rows.Add()
                    Next
                End If

                AddMapToCells()
                SetGridRowsReadOnlyProperty()

                For Each clmnHeading As DataGridViewColumn In dgvMapData.Columns
                    With clmnHeading
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    End With
                Next

                bFileLoaded = True
            Else
                mdsMain.Tables("tblData").Clear()

                ' Each Delete plus AcceptChanges removes the row, so Rows(0) is the next one. For
                ' example, a start index of 3 removes the original rows 0, 1 and 2.
                For k As Integer = 0 To iDataStartRowIndex - 1
                    dsNew.Tables("tblData").Rows(0).Delete()
                    dsNew.Tables("tblData").AcceptChanges()
                Next

                mdsMain.Tables("tblData").Merge(dsNew.Tables("tblData").GetChanges(Not DataRowState.Deleted))
                mdsMain.Tables("tblData").AcceptChanges()
            End If

            bFirstRowMarked = True
            SetGridRowsReadOnlyProperty()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Paints the first checked preview row pink, with its checkbox centred. It does nothing when
    ''' the first displayed column is not the checkbox column, which is the layout after
    ''' RefreshDataset(True).
    ''' </summary>
    Private Sub ColourFirstDataRow()
        Try
            Dim iColIdx As Integer

            iColIdx = dgvMapData.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Index

            'Check if first column is of type checkbox diaplayed on the screen
            If TypeOf dgvMapData.Rows(0).Cells(iColIdx) Is DataGridViewCheckBoxCell Then

                For iIdx = 0 To miComboRowIndex - 1
                    'Find which row has the checkbox checked
                    If Convert.ToBoolean(dgvMapData.Rows(iIdx).Cells(iColIdx).Value) Then
                        Dim cStyleNonD As New DataGridViewCellStyle
                        cStyleNonD.BackColor = Color.Pink

                        Dim cstyleD As New DataGridViewCellStyle
                        cstyleD.BackColor = Color.Pink
                        cstyleD.Alignment = DataGridViewContentAlignment.MiddleCenter

                        For iCol = 0 To (dgvMapData.Columns.Count - 1)
                            If iCol = iColIdx Then
                                dgvMapData.Rows(iIdx).Cells(iCol).Style = cstyleD
                            Else
                                dgvMapData.Rows(iIdx).Cells(iCol).Style = cStyleNonD
                            End If
                        Next

                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Converts a file date to dd/MMM/yyyy after splitting on space, slash and dash; the "/" and
    ''' month name in that format follow the current culture. For provider ID 6 the parts are read
    ''' day first: "03/04/2024" becomes 3 April 2024. Any failure returns "".
    ''' </summary>
    Private Function SetValidDateFormat(ByVal sFileDate As String) As String
        Try
            Dim sFD As String = ""
            Dim sMonth, sYear, sDay As String
            Dim sLn() As String = sFileDate.Split(" "c, "/"c, "-"c)

            If miServiceProviderID = 6 Then
                sMonth = sLn(1).ToString
                sDay = sLn(0).ToString
                sYear = sLn(2).ToString

                Dim sDayNumber As Integer
                Dim sMonthNumber As Integer

                If Int32.TryParse(sDay, sDayNumber) And Int32.TryParse(sMonth, sMonthNumber) Then
                    ' DateSerial rolls out-of-range parts forward, so "03/13/2024" gives a January
                    ' 2025 date rather than an error. A month name such as "03-Apr-2024" fails the
                    ' numeric test and goes to DateTime.Parse.
                    sFD = Format(DateSerial(sYear, sMonth, sDay), "dd/MMM/yyyy")
                Else
                    sFD = Format(DateTime.Parse(sFileDate), "dd/MMM/yyyy")
                End If
            Else
                sFD = Format(DateTime.Parse(sFileDate), "dd/MMM/yyyy")
            End If

            Return sFD

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counterpart to btnOK_Click, which hides this form. It shows the form again when
    ''' bChangeMapping is set, so the mapping can be adjusted, and closes it otherwise.
    ''' </summary>
    Public Sub HideOrCloseParent()
        Try
            If bChangeMapping Then
                Me.Visible = True
            Else
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
