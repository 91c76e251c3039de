' Lets a user view and edit a grid of commission amounts for one network of the session's dealer,
' and sends changed cells back through the web service in Common.oWS. On load or search, the
' network combo is filled, the matrix DataSet is fetched for the selected network, grid columns
' are built from its first table, and the "dsMatrix" table is bound with every cell past the first
' column shown as currency text. The cell edit events strip and restore that currency format and
' record each changed cell in a hashtable. Saving walks that hashtable, writes one row per entry
' and reloads the grid. Columns must be built before binding because the grid does not generate
' its own.
Option Compare Text
Imports Calritro.View.Common

Public Class frmVolumeBonusMatrixSearch

#Region "Grid Styling"

    ''' <summary>
    ''' Rebuilds the grid columns from the current DataSet's first table. The first column is 150
    ''' wide and left-aligned; every other column is 100 wide, centred and given the currency
    ''' format, e.g. "£#0.00" when the symbol is "£". Columns are cleared first, so calling this
    ''' after a reload leaves no duplicates.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try

            GridStyling(Me.dgvVolumeBonusMatrix)
            dgvVolumeBonusMatrix.AllowUserToAddRows = False
            dgvVolumeBonusMatrix.AutoGenerateColumns = False
            dgvVolumeBonusMatrix.MultiSelect = False
            dgvVolumeBonusMatrix.AllowUserToResizeRows = False
            dgvVolumeBonusMatrix.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvVolumeBonusMatrix.AutoSize = True
            dgvVolumeBonusMatrix.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            dgvVolumeBonusMatrix.ReadOnly = False
            dgvVolumeBonusMatrix.Columns.Clear()

            ' Save is possible only once a matrix has loaded; with none, the grid is left with no
            ' columns.
            btnSave.Enabled = Not (mdsVolumeBonusMatrixList Is Nothing)

            If mdsVolumeBonusMatrixList Is Nothing Then Exit Sub

            Dim idx As Integer
            For idx = 0 To mdsVolumeBonusMatrixList.Tables(0).Columns.Count - 1
                Dim dColumn As DataColumn = mdsVolumeBonusMatrixList.Tables(0).Columns(idx)

                If idx = 0 Then
                    dgvVolumeBonusMatrix.Columns.Add(AddDataGridViewColumn(dColumn.ColumnName,
                                                                   dColumn.ColumnName, _
                                                                   150, _
                                                                   DataGridViewContentAlignment.MiddleLeft, _
                                                                   True, _
                                                                   GridColumnType.TextColumn))
                Else
                    dgvVolumeBonusMatrix.Columns.Add(AddDataGridViewColumn(dColumn.ColumnName,
                                        dColumn.ColumnName, _
                                        100, _
                                        DataGridViewContentAlignment.MiddleCenter, _
                                        False, _
                                        GridColumnType.TextColumn, _
                                        cSession.CurrencySymbol & "#0.00"))
                End If

            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Utilities"

    ''' <summary>
    ''' Fills the network combo for the session dealer, showing Name and keeping NetworkID as the
    ''' value that LoadVolumeBonusMatrixList reads.
    ''' </summary>
    Private Sub ListNetwork()
        Try

            Dim dt As DataTable = Common.oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            With cmbNetwork
                .DataSource = dt
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .SelectedValue = 0
            End With
            ' If no item has NetworkID 0, the selection can stay at -1, so fall back to the first
            ' network so that a matrix can load.
            If cmbNetwork.Items.Count > 0 AndAlso cmbNetwork.SelectedIndex < 0 Then cmbNetwork.SelectedIndex = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' CreateGridColumnStyle reads this DataSet's first table and binding uses "dsMatrix".
    ''' CellEndEdit reads IDs and row keys from its second table by grid position.
    ''' </summary>
    Private mdsVolumeBonusMatrixList As DataSet
    Private Sub LoadVolumeBonusMatrixList()
        Try
            ' With no network selected, the previous DataSet is kept unchanged.
            If cmbNetwork.SelectedIndex < 0 Then Exit Sub
            mdsVolumeBonusMatrixList = Common.oWS.VolumeBonusMatrix(CInt(cmbNetwork.SelectedValue), cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Turns each cell past the first column into currency text: 5 becomes "£5.00", and a null or
    ''' non-numeric value becomes "£0.00".
    ''' </summary>
    Private Sub BindVolumeBonusMatrixList()
        Try
            If mdsVolumeBonusMatrixList Is Nothing Then Exit Sub
            ' Pending edits refer to the rows being replaced, so they are dropped on every rebind.
            mEditedVolumeBonusMatrixList.Clear()
            dgvVolumeBonusMatrix.DataSource = Nothing
            dgvVolumeBonusMatrix.DataSource = mdsVolumeBonusMatrixList.Tables("dsMatrix").DefaultView

            Dim dgvRow As DataGridViewRow
            For Each dgvRow In dgvVolumeBonusMatrix.Rows
                Dim dgvCell As DataGridViewCell
                For Each dgvCell In dgvRow.Cells
                    If dgvCell.ColumnIndex <> 0 Then
                        If IsNumeric(dgvCell.Value) Then
                            dgvCell.Value = CDbl(dgvCell.Value).ToString(cSession.CurrencySymbol & "#0.00")
                        Else
                            dgvCell.Value = CDbl("0").ToString(cSession.CurrencySymbol & "#0.00")
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' For each recorded edit, fetches that entry's stored row by VolumeBonusID, fills or deletes
    ''' it, and sends only the changed rows back for the session dealer.
    ''' </summary>
    Private Sub SaveVolumeBonusMatrix()
        ' Keys sent so far; the Finally block uses them to drop only edits that reached the
        ' service.
        Dim sentKeys As New ArrayList
        Try

            If mdsVolumeBonusMatrixList Is Nothing Then Exit Sub

            Dim key As Object
            For Each key In mEditedVolumeBonusMatrixList.Keys

                Dim ds As DataSet = Common.oWS.VolumeBonusMatrixList(CType(CType(mEditedVolumeBonusMatrixList(key), VolumeBonusMatrix).VolumeBonusID, Integer), cSession.DealerCode)

                ' An entry with no DataSet or no table is skipped without being sent. It is still
                ' cleared with the rest once the loop finishes.
                If ds Is Nothing Then Continue For
                If ds.Tables.Count < 1 Then Continue For

                Dim dRow As DataRow
                ' With no stored row yet, a blank row is added so the assignments below create a
                ' new record.
                If ds.Tables(0).Rows.Count < 1 Then
                    dRow = ds.Tables(0).NewRow
                    ds.Tables(0).Rows.Add(dRow)
                End If

                Dim oVolumeBonusMatrix As VolumeBonusMatrix = CType(mEditedVolumeBonusMatrixList(key), VolumeBonusMatrix)
                Dim dblCommission As Double
                ' Commission holds the grid's currency text, and Mid drops its first character,
                ' the symbol, so "£12.50" parses as 12.5.
                If Double.TryParse(Mid(CStr(oVolumeBonusMatrix.Commission), 2), dblCommission) Then
                    With ds.Tables(0)
                        .Rows(0).Item("VolumeBonusID") = oVolumeBonusMatrix.VolumeBonusID
                        .Rows(0).Item("AcceleratorID") = oVolumeBonusMatrix.AcceleratorID
                        .Rows(0).Item("VolumeBonusConnectionTypeID") = oVolumeBonusMatrix.VolumeBonusConnectionTypeID
                        .Rows(0).Item("NetworkID") = oVolumeBonusMatrix.NetworkID
                        .Rows(0).Item("Commission") = dblCommission
                    End With
                Else
                    ' A commission that doesn't parse removes the row. If that row was just added,
                    ' Delete detaches it outright, GetChanges returns Nothing and nothing is sent.
                    With ds.Tables(0)
                        .Rows(0).Delete()
                    End With
                End If

                ' GetChanges copies only added, modified or deleted rows, so unchanged rows are
                ' not resent.
                If Not ds.GetChanges Is Nothing Then
                    Common.oWS.VolumeBonusMatrixSave(ds.GetChanges, cSession.DealerCode)
                End If
                sentKeys.Add(key)
            Next
            mEditedVolumeBonusMatrixList.Clear()
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on failure too. Edits already sent are dropped; edits not yet sent are kept
            ' so a retry sends them.
            Dim sentKey As Object
            For Each sentKey In sentKeys
                mEditedVolumeBonusMatrixList.Remove(sentKey)
            Next
        End Try

    End Sub

#End Region


#Region "Events"

    ''' <summary>
    ''' Networks must be listed before the matrix load reads the selected value. Columns must exist
    ''' before binding.
    ''' </summary>
    Private Sub frmVolumeBonusMatrixSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ListNetwork()
            LoadVolumeBonusMatrixList()
            CreateGridColumnStyle()
            BindVolumeBonusMatrixList()

        Catch ex As Exception
            ' A failure in any step is shown to the user rather than stopping the form from
            ' opening.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads for whichever network is now selected; the rebind discards any unsaved edits.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            LoadVolumeBonusMatrixList()
            CreateGridColumnStyle()
            BindVolumeBonusMatrixList()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If saving throws, the reload is skipped, so the grid still shows the user's values and
    ''' unsent edits stay recorded for another try.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveVolumeBonusMatrix()
            LoadVolumeBonusMatrixList()
            CreateGridColumnStyle()
            BindVolumeBonusMatrixList()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Cell value captured when editing starts; CellEndEdit compares against it to decide whether
    ''' the cell really changed.
    ''' </summary>
    Dim mInitialCellValue As Object
    ''' <summary>
    ''' Edits pending save, one per cell, keyed as "&lt;column name&gt;:&lt;row's first value&gt;"
    ''' from the second table. A later edit to the same cell replaces the earlier one.
    ''' </summary>
    Private mEditedVolumeBonusMatrixList As New Hashtable
    Private Sub dgvVolumeBonusMatrix_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVolumeBonusMatrix.EditingControlShowing

        Try
            ' The grid reuses its editing TextBox, so the handler is removed before being added to
            ' keep it from firing several times per key press.
            If TypeOf e.Control Is TextBox Then
                DirectCast(e.Control, TextBox).MaxLength = 8
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Accepts a digit, backspace (code 8), or a dot only while the text has no dot yet. And binds
    ''' tighter than Or, so the dot test pairs with the split count: "12" splits into one part and
    ''' allows a dot, while "1.2" splits into two and rejects another.
    ''' </summary>
    Private Sub textBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "."c) And (CType(sender, TextBox).Text.Split(".".ToCharArray).Length < 2) Or (Asc(e.KeyChar) = 8))
    End Sub
    Private Sub dgvVolumeBonusMatrix_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvVolumeBonusMatrix.CellBeginEdit

        Try
            ' Kept in its formatted form, e.g. "£12.50", so it can match the value CellEndEdit
            ' re-formats.
            mInitialCellValue = dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value

            Dim dblCurrentValue As Double
            ' Drops the currency symbol so the user edits a bare number. "£12.50" shows as 12.5,
            ' and zero or unparseable text shows as blank so typing starts fresh.
            If Not Double.TryParse(Mid(CStr(dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value), 2), dblCurrentValue) Then
                dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = String.Empty
            Else
                If Val(dblCurrentValue) = 0 Then
                    dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = ""
                Else
                    dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = dblCurrentValue
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvVolumeBonusMatrix_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVolumeBonusMatrix.CellEndEdit

        Try
            ' A cleared cell may come back as DBNull; turning it into an empty string makes the
            ' parse below fail and store zero.
            If IsDBNull(dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value) Then dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = String.Empty
            Dim dblCurrentValue As Double = 0

            ' Empty or unparseable input becomes "£0.00" and a number is re-formatted, e.g. 7.5
            ' becomes "£7.50". This means save always receives symbol-prefixed text.
            If IsDBNull(dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value) Or Not Double.TryParse(dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value.ToString, dblCurrentValue) Then
                dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = CDbl("0").ToString(cSession.CurrencySymbol & "#0.00")
            Else
                dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value = CDbl(dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value).ToString(cSession.CurrencySymbol & "#0.00")
            End If

            ' An edit that ends at its starting text is not recorded, e.g. "£12.50" typed back as
            ' 12.5.
            If mInitialCellValue.ToString.Trim.ToUpper = dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value.ToString.Trim.ToUpper Then Exit Sub
            ' Grid indexes are used directly against the second table, so its column and row order
            ' must match the bound grid.
            Dim strKey As String = mdsVolumeBonusMatrixList.Tables(1).Columns(e.ColumnIndex).ColumnName & ":" & mdsVolumeBonusMatrixList.Tables(1).Rows(e.RowIndex).Item(0).ToString
            If mEditedVolumeBonusMatrixList.ContainsKey(strKey) Then
                ' Passes the second table's cell at this position, the column name, the row's
                ' first value, the selected network and the new formatted text.
                mEditedVolumeBonusMatrixList.Item(strKey) = New VolumeBonusMatrix(mdsVolumeBonusMatrixList.Tables(1).Rows(e.RowIndex).Item(e.ColumnIndex), _
                                                                     mdsVolumeBonusMatrixList.Tables(1).Columns(e.ColumnIndex).ColumnName, _
                                                                     mdsVolumeBonusMatrixList.Tables(1).Rows(e.RowIndex).Item(0), _
                                                                     cmbNetwork.SelectedValue, _
                                                                     dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value)
            Else
                mEditedVolumeBonusMatrixList.Add(strKey, New VolumeBonusMatrix(mdsVolumeBonusMatrixList.Tables(1).Rows(e.RowIndex).Item(e.ColumnIndex), _
                                                                     mdsVolumeBonusMatrixList.Tables(1).Columns(e.ColumnIndex).ColumnName, _
                                                                     mdsVolumeBonusMatrixList.Tables(1).Rows(e.RowIndex).Item(0), _
                                                                     cmbNetwork.SelectedValue, _
                                                                     dgvVolumeBonusMatrix.Item(e.ColumnIndex, e.RowIndex).Value))
            End If

        Catch ex As Exception
        End Try

    End Sub


#End Region

End Class
