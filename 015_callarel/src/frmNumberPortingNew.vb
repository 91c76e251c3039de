' Edits number-porting details for a chosen set of connections in a grid, then writes them back to
' the caller's connection data when OK is pressed. The constructor takes the caller's connection
' table, a dataset whose tblConnection lists the connections to edit, and a network ID. On load
' the grid is styled, its columns and combo lists are built, and a working copy of the matching
' rows is bound to it. Users can type into cells, paste a column of values from the clipboard, or
' clear one cell or a whole column, and each of these paths writes the same empty value for a
' given column. Option Compare Text makes every = string comparison in the file case-insensitive.
Option Compare Text

Public Class frmNumberPortingNew
    ''' <summary>
    ''' Caller's connection table. The grid never edits it directly; only UpdateData writes into its
    ''' rows, and it leaves them with pending (not accepted) changes.
    ''' </summary>
    Private mdtConnection As DataTable
    ''' <summary>
    ''' In mdsConnectionView, tblConnection decides which connections are shown and supplies the
    ''' description fields. mdsConnectionEdit is the working copy built in LoadGrid and bound to the
    ''' grid.
    ''' </summary>
    Private mdsConnectionView, mdsConnectionEdit As DataSet
    Private msConnectionIDList As String
    ''' <summary>
    ''' Network left out of the Existing Network combo list in GridDraw.
    ''' </summary>
    Private miNetworkID As Integer
    ''' <summary>
    ''' Full network list from the web service. It is kept so that IsNetworkID can turn pasted
    ''' network names into IDs.
    ''' </summary>
    Private mdsNetwork As DataSet

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' The tables are stored by reference, so the changes UpdateData makes are visible to the
    ''' caller after the dialog closes.
    ''' </summary>
    Public Sub New(ByRef ConnectionTable As DataTable, ByRef ConnectionViewTable As DataSet, ByVal NetworkID As Integer)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mdtConnection = ConnectionTable
        mdsConnectionView = ConnectionViewTable
        miNetworkID = NetworkID
    End Sub


#Region "Private Sub"

    ''' <summary>
    ''' Refuses to paste into the column the grid is sorted by. Writing a sort key can move the
    ''' edited row within the sorted view, so stepping the row index down would land on a different
    ''' record. Only columns with Automatic sort mode can be sorted; the tariff and network combos
    ''' are NotSortable.
    ''' </summary>
    Private Sub PastToThisColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToThisColumnToolStripMenuItem.Click
        Dim SortColumn As DataGridViewColumn = Me.dgvNumberPorting.SortedColumn
        If SortColumn IsNot Nothing Then
            If SortColumn.Name = Me.dgvNumberPorting.Columns(Me.dgvNumberPorting.CurrentCell.ColumnIndex).Name Then
                MessageBox.Show("Unable to paste on sorted column", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        PasteRows()
    End Sub

    Private Sub DeleteThisColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteThisColumnToolStripMenuItem.Click
        DeleteColumnData()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteData()
    End Sub

    Private Sub dgvNumberPorting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvNumberPorting.KeyDown
        Try
            ' In VB, = binds tighter than And, so this reads as e.Control And (e.KeyCode =
            ' Keys.V). The Delete key clears only the current cell, unlike the column menu item.
            If e.Control And e.KeyCode = Keys.V Then
                Dim SortColumn As DataGridViewColumn = Me.dgvNumberPorting.SortedColumn
                If SortColumn IsNot Nothing Then
                    If SortColumn.Name = Me.dgvNumberPorting.Columns(Me.dgvNumberPorting.CurrentCell.ColumnIndex).Name Then
                        MessageBox.Show("Unable to paste on sorted column", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                PasteRows()
            ElseIf e.KeyCode = Keys.Delete Then
                DeleteData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvNumberPorting_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvNumberPorting.Sorted
        Try
            ' Styling is applied again after every sort, just as it is after binding in LoadGrid.
            mCommon.GridStylingSetEditableColor(dgvNumberPorting)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmNumberPortingNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The order matters: GridInitialize turns off column auto-generation, GridDraw builds
            ' the columns and loads mdsNetwork, and LoadGrid then binds the data. Each step
            ' catches its own errors, so a failure in one does not stop the next.
            Me.Text = Calritro.View.Common.mCommon.TranslateText("number porting")
            GridInitialize()
            GridDraw()
            LoadGrid()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' UpdateData shows its own errors and does not rethrow them. The dialog therefore
            ' still closes with OK when a row fails to save, and the rows written before the
            ' failure keep their changes.
            UpdateData()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Edits live only in the copied rows of mdsConnectionEdit, so closing here leaves the
        ' caller's tables unchanged.
        Me.Close()
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Copies each working row back, matched by ConnectionID. Both lookups take the first match
    ''' with (0), so a ConnectionID missing from either table throws and ends the loop, with the
    ''' earlier rows already written.
    ''' </summary>
    Private Sub UpdateData()
        Try
            Dim dr, drConnection, drMerge As DataRow
            For Each dr In mdsConnectionEdit.Tables(0).Rows
                drConnection = mdsConnectionView.Tables("tblConnection").Select("ConnectionID =" & dr.Item("ConnectionID"))(0)
                drMerge = mdtConnection.Select("ConnectionID =" & dr.Item("ConnectionID"))(0)
                ' A null number becomes "" through the & "" concatenation. A blank or null ported
                ' number keeps the existing PhoneNumber; a non-blank one replaces it in both
                ' tables.
                If Trim(dr.Item("ExistingPhoneNumberForPort") & "") <> "" Then
                    drConnection.Item("PhoneNumber") = dr.Item("ExistingPhoneNumberForPort")
                    drMerge.Item("PhoneNumber") = dr.Item("ExistingPhoneNumberForPort")
                End If
                ' The ported-number field itself is always copied, even when it is blank.
                drMerge.Item("ExistingPhoneNumberForPort") = dr.Item("ExistingPhoneNumberForPort")

                ' 0 is the ID of the Not Set combo entry, and LoadGrid turned nulls into 0, so 0
                ' maps back to DBNull here. For example, a connection with no network loads as 0,
                ' shows Not Set, and saves as DBNull.
                If dr.Item("PortExsistingNetworkID") = 0 Then
                    drMerge.Item("PortExsistingNetworkID") = DBNull.Value
                Else
                    drMerge.Item("PortExsistingNetworkID") = dr.Item("PortExsistingNetworkID")
                End If

                drMerge.Item("PortEstimatedActivationDate") = dr.Item("portestimatedactivationdate")
                drMerge.Item("PACNumber") = dr.Item("PACNumber")
                drMerge.Item("PACExpiryDate") = dr.Item("PACExpiryDate")

                ' Only the two real tariff types are kept. Anything else becomes "", including the
                ' translated Not Set text that the combo or a paste can store. The comparison
                ' ignores case, so a pasted "contract" is kept exactly as typed.
                If Not ((dr.Item("PortExsistingTariffType") & "" = "Contract") Or (dr.Item("PortExsistingTariffType") & "" = "Pay as you go")) Then
                    drMerge.Item("PortExsistingTariffType") = ""
                Else
                    drMerge.Item("PortExsistingTariffType") = dr.Item("PortExsistingTariffType")
                End If
            Next
            ' AcceptChanges is called on the view dataset only. Its PhoneNumber edits become its
            ' accepted values, while the rows in mdtConnection keep their Modified state.
            mdsConnectionView.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fixed columns, no added or deleted rows, and single-cell selection. PasteRows and the delete
    ''' methods rely on CurrentCell to find their target.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            mCommon.GridStyling(dgvNumberPorting)

            dgvNumberPorting.AutoGenerateColumns = False
            dgvNumberPorting.AllowUserToAddRows = False
            dgvNumberPorting.AllowUserToDeleteRows = False
            dgvNumberPorting.AllowUserToOrderColumns = False
            dgvNumberPorting.AllowUserToResizeColumns = True
            dgvNumberPorting.AllowUserToResizeRows = False
            dgvNumberPorting.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvNumberPorting.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvNumberPorting.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvNumberPorting.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvNumberPorting.RowHeadersWidth = 22
            dgvNumberPorting.MultiSelect = False
            dgvNumberPorting.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvNumberPorting.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvNumberPorting.RowHeadersVisible = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadGrid()
        Try
            'Select records that we want to edit
            Dim dr As DataRow
            Dim dv As DataView
            Dim ConnectionIDList As String = ""
            For Each dr In mdsConnectionView.Tables("tblConnection").Rows
                If ConnectionIDList.Trim = "" Then
                    ConnectionIDList = dr.Item("ConnectionID").ToString
                Else
                    ConnectionIDList = ConnectionIDList & "," & dr.Item("ConnectionID").ToString
                End If
            Next

            mdsConnectionEdit = New DataSet
            ' Merge copies the selected rows into a new table, so edits in the grid do not reach
            ' mdtConnection until UpdateData runs.
            mdsConnectionEdit.Merge(mdtConnection.Select("ConnectionID in (" & ConnectionIDList & ")"))
            ' The description column exists only in the working copy and is used for display.
            ' UpdateData never copies it back.
            mdsConnectionEdit.Tables(0).Columns.Add("ConnectionDescription")

            Dim dtProduct As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
            Dim drView, drEdit As DataRow
            Dim Tariff As String
            Dim Handset, PhoneNumber, userName, Description As String
            For Each drEdit In mdsConnectionEdit.Tables(0).Rows
                ' A matching view row always exists, because the working rows were selected from
                ' this table's own IDs.
                drView = mdsConnectionView.Tables("tblConnection").Select("ConnectionID =" & drEdit.Item("ConnectionID"))(0)
                Tariff = IIf(IsDBNull(drView.Item("TariffName")), " ", drView.Item("TariffName"))
                ' Every non-zero HandsetID must exist in the cached tblProduct. If it does not,
                ' Select returns no rows, (0) throws, and the grid is left unbound.
                If drView.Item("HandsetID") = 0 Then
                    Handset = " "
                Else
                    Handset = dtProduct.Select(" ProductID =" & drView.Item("HandsetID"))(0)("Name")
                End If
                PhoneNumber = IIf(IsDBNull(drView.Item("PhoneNumber")), " ", drView.Item("PhoneNumber"))
                userName = IIf(IsDBNull(drView.Item("UserName")), " ", drView.Item("UserName"))
                ' Null parts become a single space. For example, tariff "T", handset 0, a null
                ' number and user "U" give "T/ / /U".
                Description = Tariff & "/" & Handset & "/" & PhoneNumber & "/" & userName
                drEdit.Item("ConnectionDescription") = Description
                ' A null network becomes 0 so that it matches the Not Set combo entry. UpdateData
                ' reverses this mapping.
                If IsDBNull(drEdit.Item("PortExsistingNetworkID")) Then
                    drEdit.Item("PortExsistingNetworkID") = 0
                End If
            Next

            dgvNumberPorting.DataSource = Nothing

            ' The view allows editing only, matching the grid's ban on adding or deleting rows.
            dv = mdsConnectionEdit.Tables(0).DefaultView
            With dv
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvNumberPorting.DataSource = dv
            mCommon.GridStylingSetEditableColor(dgvNumberPorting)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the combo lists and the grid columns, and loads mdsNetwork for later name lookups.
    ''' </summary>
    Private Sub GridDraw()
        Try

            Dim dscomboNetwork As New DataSet()
            mdsNetwork = Calritro.View.Common.Common.oWS.NetworkSelect(0, Calritro.View.Common.cSession.DealerCode)

            ' Merging an empty clone first creates the table with its schema. The table then
            ' exists even when no network passes the filter, so the Not Set row can still be
            ' added.
            dscomboNetwork.Merge(mdsNetwork.Tables(0).Clone())
            ' Select returns the rows whose NetworkID differs from miNetworkID. Clone copies that
            ' array, and Merge adds those rows to the combo table.
            dscomboNetwork.Merge(mdsNetwork.Tables(0).Select("NetworkID<>" & miNetworkID).Clone())
            'add not set row 
            Dim dv As DataView = dscomboNetwork.Tables(0).DefaultView
            ' The combo uses this same DefaultView, so its entries appear in Name order.
            dv.Sort = "Name"

            Dim drNetwork As DataRow = dscomboNetwork.Tables(0).NewRow
            ' ID 0 stands for Not Set. LoadGrid, DeleteData and failed paste lookups all store
            ' this value.
            drNetwork("NetworkID") = 0
            drNetwork("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            dscomboNetwork.Tables(0).Rows.InsertAt(drNetwork, 0)

            ' The tariff list holds Not Set followed by the two values UpdateData keeps. The
            ' combo's value member is Name, so the cell stores text rather than an ID.
            Dim dt As New DataTable("tblTariffType")
            Dim dc As New DataColumn("Name")
            dc.DataType = System.Type.GetType("System.String")
            dt.Columns.Add(dc)

            Dim drContract, drPayAsYouGo, drConNer As DataRow
            drConNer = dt.NewRow
            drContract = dt.NewRow
            drPayAsYouGo = dt.NewRow

            drConNer = dt.NewRow
            drConNer("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            dt.Rows.InsertAt(drConNer, 0)

            drContract("Name") = "Contract"
            dt.Rows.Add(drContract)
            drPayAsYouGo("Name") = "Pay as you go"
            dt.Rows.Add(drPayAsYouGo)

            Dim dsTariff As DataSet = New DataSet
            Dim dvTariffType As DataView = New DataView(dt)

            Dim cols As DataGridViewColumnCollection = dgvNumberPorting.Columns
            ' Columns are rebuilt from scratch. PasteRows and the delete methods choose their
            ' behaviour by column Name, and under Option Compare Text those comparisons ignore
            ' case.
            cols.Clear()

            cols.Add(mCommon.AddDataGridViewColumn("Connection Description", "ConnectionDescription", 360, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            cols.Add(mCommon.AddDataGridViewColumn("Existing Phone Number For Port", "ExistingPhoneNumberForPort", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, CMpaste, False, -1, True, 0, Nothing))
            cols.Add(mCommon.AddDataGridViewColumn("Connection Type", "PortExsistingTariffType", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dvTariffType, "Name", "Name", DataGridViewColumnSortMode.NotSortable, 0, CMpaste, False, -1, True, 0, Nothing))
            ' The network combo displays Name and stores NetworkID in the cell.
            cols.Add(mCommon.AddDataGridViewColumn("Existing Network", "PortExsistingNetworkID", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dscomboNetwork.Tables(0).DefaultView, "Name", "NetworkID", DataGridViewColumnSortMode.NotSortable, 0, CMpaste, False, -1, True, 0, Nothing))
            ' Both date columns use "dd/MMM/yyyy", the same format PasteRows writes into them.
            cols.Add(mCommon.AddDataGridViewColumn("Port Estimated Activation Date", "portestimatedactivationdate", 90, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, CMpaste, False, -1, True, 0, Nothing))
            cols.Add(mCommon.AddDataGridViewColumn("PAC Number", "PACNumber", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, CMpaste, False, -1, True, 0, Nothing))
            cols.Add(mCommon.AddDataGridViewColumn("PAC Expiry Date", "PACExpiryDate", 90, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, CMpaste, False, -1, True, 0, Nothing))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pastes down the current column, starting at the current cell, one clipboard line per row. It
    ''' stops at the last grid row, and extra lines are dropped. CSV data is used in preference to
    ''' plain text when both are present, and only the first field of each line is used.
    ''' </summary>
    Private Sub PasteRows()
        Try
            Dim iRowIndex As Integer = dgvNumberPorting.CurrentCell.RowIndex
            Dim iColumnIndex As Integer = dgvNumberPorting.CurrentCell.ColumnIndex
            Dim Clipboard_Data As IDataObject = Clipboard.GetDataObject
            Dim CurrentLine As String
            Dim sData As String
            Dim Rows() As String
            Dim ValIn As Integer
            If Clipboard_Data.GetDataPresent(DataFormats.CommaSeparatedValue) Then
                Dim csvStreamReader As System.IO.StreamReader
                csvStreamReader = New System.IO.StreamReader(CType(Clipboard_Data.GetData(DataFormats.CommaSeparatedValue, True), System.IO.Stream))
                ' Peek returns -1 at the end of the stream, so the loop ends there. It also ends
                ' at a character with code 0.
                While csvStreamReader.Peek > 0
                    sData = csvStreamReader.ReadLine()
                    If iRowIndex + 1 > dgvNumberPorting.Rows.Count Then Exit While
                    ' Quotes are stripped and a comma inside quotes is dropped. For example,
                    ' "12,345",x becomes 12345,x, so Rows(0) is 12345.
                    CurrentLine = SplitDelimitedLine(sData, ",", Chr(34))
                    Rows = Split(CurrentLine, ",")
                    ' Text columns take the value as it stands. Combo and date columns validate it
                    ' and store their empty value when it is invalid. The description column
                    ' matches no branch and is left unchanged, but the row index still advances.
                    If (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "ExistingPhoneNumberForPort") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACNumber") Then
                        dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = Rows(0)
                        dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                    ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingTariffType" Then
                        If IsTariffType(Rows(0)) Then
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = Rows(0)
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ""
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingNetworkID" Then
                        ' A pasted network is matched by its display name. A name that matches
                        ' nothing stores 0, which is Not Set.
                        If IsNetworkID(Rows(0), ValIn) Then
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ValIn
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = 0
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    ElseIf (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "portestimatedactivationdate") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACExpiryDate") Then
                        If IsDate(Rows(0)) Then
                            ' IsDate and CDate parse using the current culture. A valid date is
                            ' stored as "dd/MMM/yyyy" text, and an invalid one clears the cell to
                            ' DBNull.
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = Format(CDate(Rows(0)), "dd/MMM/yyyy")
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = DBNull.Value
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    End If
                    ' Advancing after each line pastes consecutive lines into consecutive rows.
                    ' Because CurrentCell is set on each write, the selection ends on the last
                    ' pasted cell.
                    iRowIndex += 1
                End While
            ElseIf Clipboard_Data.GetDataPresent(DataFormats.Text) Then
                Dim sTrimmedData As String = Clipboard_Data.GetData(DataFormats.Text)
                ' Splitting on CR alone leaves the LF of a CRLF pair at the start of every later
                ' line, which the Substring(1) below removes. Example: "a" CR LF "b" CR LF splits
                ' into "a", LF "b" and LF. A trailing CR LF is removed first, so no empty last
                ' piece is pasted into the next row.
                If sTrimmedData.EndsWith(vbCrLf) Then sTrimmedData = sTrimmedData.Substring(0, sTrimmedData.Length - vbCrLf.Length)
                Dim lines() As String = sTrimmedData.Split(vbCr)

                Dim lineIdx As Integer = 0
                For Each line As String In lines
                    ' Stops once the row index passes the last grid row.
                    If iRowIndex + 1 > dgvNumberPorting.Rows.Count Then Exit For
                    If lineIdx > 0 Then
                        line = line.Substring(1)
                    End If

                    If (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "ExistingPhoneNumberForPort") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACNumber") Then
                        dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = line
                        dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                    ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingTariffType" Then
                        If IsTariffType(line) Then
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = line
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ""
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingNetworkID" Then
                        If IsNetworkID(line, ValIn) Then
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ValIn
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = 0
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    ElseIf (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "portestimatedactivationdate") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACExpiryDate") Then
                        If IsDate(line) Then
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = Format(CDate(line), "dd/MMM/yyyy")
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        Else
                            dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = DBNull.Value
                            dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
                        End If
                    End If
                    iRowIndex += 1
                    lineIdx += 1
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the current cell to the empty value UpdateData expects for its column: "" for text
    ''' and tariff type, 0 for network, DBNull for dates.
    ''' </summary>
    Private Sub DeleteData()
        Try
            Dim iRowIndex As Integer = dgvNumberPorting.CurrentCell.RowIndex
            Dim iColumnIndex As Integer = dgvNumberPorting.CurrentCell.ColumnIndex
            If (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "ExistingPhoneNumberForPort") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACNumber") Then
                dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ""
                dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
            ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingTariffType" Then
                dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = ""
                dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
            ElseIf Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PortExsistingNetworkID" Then
                dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = 0
                dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
            ElseIf (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "portestimatedactivationdate") Or (Me.dgvNumberPorting.Columns(iColumnIndex).Name = "PACExpiryDate") Then
                dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex).Value = DBNull.Value
                dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColumnIndex)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same empty values as DeleteData to every row of the current column. CurrentCell
    ''' walks down the column and ends on the last row. The description column is not touched.
    ''' </summary>
    Private Sub DeleteColumnData()
        Try
            Dim iColIndex As Integer = dgvNumberPorting.CurrentCell.ColumnIndex
            Dim iRowIndex As Integer
            For iRowIndex = 0 To dgvNumberPorting.RowCount - 1
                If (Me.dgvNumberPorting.Columns(iColIndex).Name = "ExistingPhoneNumberForPort") Or (Me.dgvNumberPorting.Columns(iColIndex).Name = "PACNumber") Then
                    dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex).Value = ""
                    dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex)
                ElseIf Me.dgvNumberPorting.Columns(iColIndex).Name = "PortExsistingTariffType" Then
                    dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex).Value = ""
                    dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex)
                ElseIf Me.dgvNumberPorting.Columns(iColIndex).Name = "PortExsistingNetworkID" Then
                    dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex).Value = 0
                    dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex)
                ElseIf (Me.dgvNumberPorting.Columns(iColIndex).Name = "portestimatedactivationdate") Or (Me.dgvNumberPorting.Columns(iColIndex).Name = "PACExpiryDate") Then
                    dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex).Value = DBNull.Value
                    dgvNumberPorting.CurrentCell = dgvNumberPorting.Rows(iRowIndex).Cells(iColIndex)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the translated Not Set text as well as the two tariff types. UpdateData later saves
    ''' Not Set as "".
    ''' </summary>
    Private Function IsTariffType(ByVal ColVal As String) As Boolean
        Try
            If ColVal = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>") Or ColVal = "Contract" Or ColVal = "Pay as you go" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Searches the full mdsNetwork list rather than the combo's filtered list. Single quotes are
    ''' doubled for the filter, so A'B becomes Name = 'A''B'. When nothing matches, the function
    ''' returns its default False and leaves NetworkID unchanged, and callers then store 0.
    ''' </summary>
    Private Function IsNetworkID(ByVal ColVal As String, ByRef NetworkID As Integer) As Boolean
        Try
            If ColVal = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>") Then
                NetworkID = 0
                Return True
            Else
                Dim drNetwork As DataRow() = mdsNetwork.Tables(0).Select("Name = '" & ColVal.Trim.Replace("'", "''") & "'")
                If Not drNetwork Is Nothing AndAlso drNetwork.Length > 0 Then
                    IsNetworkID = True
                    NetworkID = drNetwork(0)("NetworkID")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub dgvNumberPortingPasteEdit(ByVal Row As Integer, ByVal col As Integer)

    End Sub

    ''' <summary>
    ''' Returns the fields joined by "," with every qualifier character removed. Boolvar is True
    ''' while outside qualifiers; there, a delimiter ends the field, while inside qualifiers it is
    ''' dropped instead.
    ''' </summary>
    Private Function SplitDelimitedLine(ByVal CurrentLine As String, ByVal Delimiter As String, ByVal Qualifier As String) As String
        'This function parses CSV files.  It assumes no header row.

        Dim CurColumn As String = ""
        Dim DelimiterCol As Integer = 0
        Dim FieldVal As String
        Dim Boolvar As Boolean = True
        Dim DelimiterRowCount As Integer = 0
        Dim Results As New Collection
        FieldVal = ""
        For CharPos As Integer = 1 To Len(CurrentLine)
            Dim CurChar As Char = CChar(Mid(CurrentLine, CharPos, 1))
            Select Case CurChar
                Case CChar(Qualifier)
                    If Boolvar Then
                        Boolvar = False 'First one in
                    Else
                        Boolvar = True
                    End If
                Case CChar(Delimiter)

                    'This is used to see if we have more than one delimiter
                    'next to each other
                    DelimiterCol += 1

                    If DelimiterCol > 1 Then Boolvar = True
                    If Boolvar Then
                        CurColumn = CurColumn & FieldVal & ","
                        FieldVal = ""
                        DelimiterRowCount += 1
                        DelimiterCol = 0
                    End If

                Case Else
                    FieldVal &= CurChar
            End Select
        Next CharPos

        ' The last field is appended without a trailing comma, so an empty line returns "".
        CurColumn = CurColumn & FieldVal

        Return CurColumn
    End Function

#End Region

  
End Class
