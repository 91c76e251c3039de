' Builds its controls in code and takes the user through three steps that depend on each other.
' Choosing a command loads its parameters. Export sends the command row and the parameter rows to
' the server and shows the first table returned. Save writes that table to a file and records the
' export. mdsCommands, mdsParams and mdsData hold the replies between these steps. Changing the
' command clears the shown data and disables Save, so a new Export is needed before anything can
' be saved for it.
Imports Calritro.View.Common

''' <summary>
''' Data export (the main window's Data Export button): the export commands the signed-in user may
''' run (ExportDataCommandList), the chosen command's parameters (ExportDataParamSelect) with a
''' value each, the data the server returns for them (GetExportedData), and Save, which writes that
''' data to a comma-separated file and records the export (ExportDataAuditDetailSave).
''' </summary>
Public Class frmDataExport
    Inherits Calritro.View.Common.frmBase

    Private mdsCommands As DataSet
    Private mdsParams As DataSet
    Private mdsData As DataSet

    Friend WithEvents cmbCommand As New ComboBox With {.Name = "cmbCommand", .DropDownStyle = ComboBoxStyle.DropDownList, .Bounds = New Rectangle(80, 8, 300, 21)}
    Friend WithEvents dgvParams As New DataGridView With {.Name = "dgvParams", .Bounds = New Rectangle(8, 36, 744, 110), .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Friend WithEvents btnExport As New Button With {.Name = "btnExport", .Text = "Export", .Bounds = New Rectangle(677, 152, 75, 26)}
    Friend WithEvents dgvData As New DataGridView With {.Name = "dgvData", .Bounds = New Rectangle(8, 184, 744, 252), .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Bounds = New Rectangle(596, 444, 75, 26), .Enabled = False}
    Friend WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Bounds = New Rectangle(677, 444, 75, 26)}

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDataExport"
        Me.Text = "Data Export"
        Me.ClientSize = New Size(760, 480)
        dgvData.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnSave.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {New Label With {.Text = "Export", .Bounds = New Rectangle(8, 11, 70, 20)}, cmbCommand, dgvParams, btnExport, dgvData, btnSave, btnClose})
    End Sub

    Private Sub frmDataExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Only the commands of the signed-in employee are listed.
            mdsCommands = Common.oWS.ExportDataCommandList(cSession.LogedInEmployeeID, cSession.DealerCode)
            If mdsCommands Is Nothing OrElse mdsCommands.Tables.Count = 0 Then Exit Sub
            Dim tbl As DataTable = mdsCommands.Tables(0)
            ' The first column is taken as the command ID. Without a Name column the second column
            ' becomes the label, so in that case the table needs at least two columns.
            cmbCommand.DisplayMember = If(tbl.Columns.Contains("Name"), "Name", tbl.Columns(1).ColumnName)
            cmbCommand.ValueMember = tbl.Columns(0).ColumnName
            ' Display and value members are set before the data source, so SelectedValue is the ID
            ' as soon as the list is bound. Binding selects the first command and raises
            ' SelectedIndexChanged, which loads that command's parameters.
            cmbCommand.DataSource = tbl
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing is chosen or the value is not numeric. Every caller treats 0 as no
    ''' command and does nothing.
    ''' </summary>
    Private Function SelectedCommandID() As Integer
        If cmbCommand.SelectedValue Is Nothing OrElse IsDBNull(cmbCommand.SelectedValue) OrElse Not IsNumeric(cmbCommand.SelectedValue) Then Return 0
        Return CInt(cmbCommand.SelectedValue)
    End Function

    ''' <summary>The chosen command's parameters, each with a Value to fill in.</summary>
    Private Sub cmbCommand_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCommand.SelectedIndexChanged
        Try
            If SelectedCommandID() = 0 Then Exit Sub
            mdsParams = Common.oWS.ExportDataParamSelect(SelectedCommandID(), cSession.DealerCode)
            If mdsParams Is Nothing Then mdsParams = New DataSet
            If mdsParams.Tables.Count = 0 Then mdsParams.Tables.Add("tblExportDataParam")
            ' A Value column is added when the server's parameter table has none, which gives the
            ' user a place to type each parameter's value.
            If Not mdsParams.Tables(0).Columns.Contains("Value") Then mdsParams.Tables(0).Columns.Add("Value", GetType(String))
            dgvParams.DataSource = mdsParams.Tables(0)
            For Each col As DataGridViewColumn In dgvParams.Columns
                ' Only Value can be edited. Columns whose names end in ID are hidden but remain in
                ' the table sent on Export.
                col.ReadOnly = col.Name <> "Value"
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
            ' The old result belongs to the previous command, so it is cleared and Save stays off
            ' until the next Export.
            dgvData.DataSource = Nothing
            btnSave.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Sends the chosen command with its parameter values and shows the data returned.</summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If SelectedCommandID() = 0 Then Exit Sub
            ' Commits the cell still being typed and the binding's current row, so the last value
            ' entered reaches the parameter table before it is copied.
            dgvParams.EndEdit()
            If dgvParams.DataSource IsNot Nothing Then Me.BindingContext(dgvParams.DataSource).EndCurrentEdit()
            Me.Cursor = Cursors.WaitCursor
            Dim dsRequest As New DataSet
            ' Clone copies only the schema, and the one imported row is the chosen command, so the
            ' server receives a single command row with the command table's own columns.
            Dim tblCommand As DataTable = mdsCommands.Tables(0).Clone()
            tblCommand.ImportRow(CType(cmbCommand.SelectedItem, DataRowView).Row)
            dsRequest.Tables.Add(tblCommand)
            ' A DataTable can belong to only one DataSet, so a copy is added rather than the table
            ' still bound to the parameter grid.
            If mdsParams IsNot Nothing AndAlso mdsParams.Tables.Count > 0 Then dsRequest.Tables.Add(mdsParams.Tables(0).Copy())
            mdsData = Common.oWS.GetExportedData(dsRequest, cSession.DealerCode)
            dgvData.DataSource = If(mdsData Is Nothing OrElse mdsData.Tables.Count = 0, Nothing, mdsData.Tables(0))
            ' Save is enabled whenever a table came back. An empty table still counts and produces
            ' a file with only the header line.
            btnSave.Enabled = dgvData.DataSource IsNot Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Writes a table as comma-separated lines, the column names first; quotes where needed.</summary>
    Public Shared Sub WriteCsv(ByVal tbl As DataTable, ByVal sFile As String)
        ' Nothing and DBNull become empty fields. A value holding a comma, quote, CR or LF is
        ' wrapped in quotes with its inner quotes doubled, so a,"b" is written as "a,""b""".
        Dim Quote As Func(Of Object, String) = Function(o)
                                                   Dim s As String = If(o Is Nothing OrElse IsDBNull(o), "", o.ToString())
                                                   If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
                                                   Return s
                                               End Function
        ' Any existing file is overwritten rather than appended to, and the text is written as
        ' UTF-8.
        Using oWriter As New IO.StreamWriter(sFile, False, System.Text.Encoding.UTF8)
            oWriter.WriteLine(String.Join(",", tbl.Columns.Cast(Of DataColumn).Select(Function(c) Quote(c.ColumnName))))
            For Each dr As DataRow In tbl.Rows
                ' Values are written with ToString, so dates and numbers follow the current
                ' culture's format.
                oWriter.WriteLine(String.Join(",", dr.ItemArray.Select(Quote)))
            Next
        End Using
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The suggested file name comes from the command's display text.
        Using dlg As New SaveFileDialog With {.Filter = "Comma separated (*.csv)|*.csv", .FileName = cmbCommand.Text & ".csv"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Try
                ' The audit row is built only after the file is written. If writing throws,
                ' nothing is recorded; if the audit save fails, the written file stays in place
                ' and the error is shown.
                WriteCsv(mdsData.Tables(0), dlg.FileName)
                Dim dsAudit As New DataSet
                Dim tblAudit As DataTable = dsAudit.Tables.Add("tblExportDataAuditDetail")
                tblAudit.Columns.Add("CommandID", GetType(Integer))
                tblAudit.Columns.Add("EmployeeID", GetType(Integer))
                tblAudit.Columns.Add("ExportedDate", GetType(Date))
                tblAudit.Columns.Add("FileName", GetType(String))
                tblAudit.Columns.Add("RowsExported", GetType(Integer))
                ' The row count is that of the table just written, and the path is the full name
                ' chosen in the dialog.
                tblAudit.Rows.Add(SelectedCommandID(), cSession.LogedInEmployeeID, Now, dlg.FileName, mdsData.Tables(0).Rows.Count)
                Common.oWS.ExportDataAuditDetailSave(dsAudit, cSession.DealerCode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
