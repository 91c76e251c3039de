' Lets the user pick a connection import file and loads it into the dgvMapData grid for column
' mapping. A button click stores the chosen path and name on the form. It then sends CSV and ORA
' files to ReadTextFile and XLS workbooks to LoadWorksheets, which uses the Jet OLE DB provider to
' list the workbook's tables into cmbWorkSheet and reruns the configuration handler. ReadExcelFile
' queries one sheet, shows its rows in the grid, keeps every read row in mdsMain and sets
' bFileLoaded. Option Compare Text makes the file's plain string "=" comparisons case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb

Partial Public Class frmConnectionImportMap
    Inherits frmBase

    Private Sub btnFileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click

        Try
            ' Cleared on every click, before the dialog opens, so it is gone even if the user
            ' cancels.
            dsFields = Nothing
            Dim fdlg As OpenFileDialog = New OpenFileDialog()
            fdlg.Title = "Select file to import"
            ' Each filter is a description and a pattern list separated by "|"; the first entry is
            ' shown by default and accepts all three import types at once.
            fdlg.Filter = "All Connection Import Files (*.xls;*.csv;*.ora)|*.xls;*.ora;*.csv|Excel Files (*.xls)|*.xls|CSV (*.csv)|*.csv|ORA (*.ora)|*.ora"
            ' The network handler runs with no sender or event args before the dialog opens, so it
            ' runs even on cancel and must not rely on either argument.
            cmbNetwork_SelectedIndexChanged(Nothing, Nothing)
            If fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                Application.DoEvents()
                ' The full path is what LoadWorksheets and ReadExcelFile put into their connection
                ' strings; sXlsFileName holds only the name.
                Me.sXlsFilepath = fdlg.FileName
                ' The file's name without its folder: "C:\data\calls.csv" gives "calls.csv".
                txtFileName.Text = IO.Path.GetFileName(fdlg.FileName)
                Me.sXlsFileName = txtFileName.Text.Trim()

                Application.DoEvents()

                ' The text after the last dot, so "calls.CSV" gives "CSV". The comparison
                ' lowercases it.
                Dim strExtension As String = IO.Path.GetExtension(Me.sXlsFileName).TrimStart("."c)
                cmbWorkSheet.Text = ""
                cmbWorkSheet.Items.Clear()
                ' A text file has no worksheets, so the sheet picker is disabled; any other
                ' extension loads nothing and only gets the column settings below.
                If strExtension.ToLower = "csv" Or strExtension.ToLower = "ora" Then

                    cmbWorkSheet.Enabled = False
                    ReadTextFile()
                ElseIf strExtension.ToLower = "xls" Then
                    cmbWorkSheet.Enabled = True
                    LoadWorksheets()
                End If

                Dim OtherColumn As DataGridViewColumn
                ' Runs after loading so it covers the columns the loaders just added; unsortable
                ' columns keep rows in file order.
                For Each OtherColumn In dgvMapData.Columns
                    With OtherColumn
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                        .ReadOnly = False
                    End With
                Next OtherColumn
                ' Stops the grid from offering a blank new row among the imported rows.
                dgvMapData.AllowUserToAddRows = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadWorksheets()
        Dim xConnection As OleDbConnection
        Try
            Dim sXlsFilepath As String = Me.sXlsFilepath
            Dim dtworkSheet As New DataTable
            ' Jet 4.0 with the Excel 8.0 property opens an .xls workbook as a database whose
            ' tables are its sheets and named ranges.
            Dim xConString As String = "provider=Microsoft.Jet.OLEDB.4.0; data source='" + sXlsFilepath + " '; Extended Properties=Excel " + "8.0" + ";"

            xConnection = New OleDbConnection(xConString)
            xConnection.Open()

            ' Each schema row's TABLE_NAME is one table; Jet ends sheet names with "$" and quotes
            ' names with spaces, e.g. 'Calls 2$'.
            dtworkSheet = xConnection.GetSchema("Tables")

            Dim dtWorkSheets As New DataTable
            Dim drDataRow As DataRow

            ' WorksheetName is only a key for duplicate checks; WorksheetValue keeps the raw
            ' TABLE_NAME, which is what goes into the combo.
            dtWorkSheets.Columns.Add("WorksheetName")
            dtWorkSheets.Columns.Add("WorksheetValue")

            If dtworkSheet.Rows.Count > 0 Then
                For Each drWorkRow As DataRow In dtworkSheet.Rows
                    Dim sWorkSheetName As String = drWorkRow("TABLE_NAME").ToString
                    Dim sWorkSheetValue As String = drWorkRow("TABLE_NAME").ToString
                    ' Removing quotes also keeps the Select filters below valid, since they wrap
                    ' the name in single quotes: 'Calls 2$' becomes Calls 2$.
                    sWorkSheetName = sWorkSheetName.ToString.Replace("'", String.Empty).Trim
                    ' A lone table is taken whatever its name, with its last character dropped, so
                    ' Calls 2$ is keyed as Calls 2.
                    If dtworkSheet.Rows.Count = 1 Then
                        sWorkSheetName = sWorkSheetName.Remove(sWorkSheetName.Length - 1, 1)
                        ' The empty branch skips a name already present, so TABLE_NAMEs that
                        ' differ only in quoting add one row.
                        If dtWorkSheets.Select("WorksheetName='" & sWorkSheetName & "'").Length > 0 Then

                        Else
                            drDataRow = dtWorkSheets.NewRow

                            drDataRow.Item("WorksheetName") = sWorkSheetName
                            drDataRow.Item("WorksheetValue") = sWorkSheetValue
                            dtWorkSheets.Rows.Add(drDataRow)

                        End If
                    Else
                        ' With several tables, dealer and prepay modes keep only names containing
                        ' "$"; any other mode keeps only names without "$", which still lose their
                        ' last character.
                        If radDealer.Checked Then
                            If InStr(sWorkSheetName, "$", CompareMethod.Text) > 0 Then
                                sWorkSheetName = sWorkSheetName.Remove(sWorkSheetName.Length - 1, 1)
                                If dtWorkSheets.Select("WorksheetName='" & sWorkSheetName & "'").Length > 0 Then

                                Else
                                    drDataRow = dtWorkSheets.NewRow

                                    drDataRow.Item("WorksheetName") = sWorkSheetName
                                    drDataRow.Item("WorksheetValue") = sWorkSheetValue
                                    dtWorkSheets.Rows.Add(drDataRow)

                                End If
                            End If
                        ElseIf rdoprepay.Checked Then
                            If InStr(sWorkSheetName, "$", CompareMethod.Text) > 0 Then
                                sWorkSheetName = sWorkSheetName.Remove(sWorkSheetName.Length - 1, 1)
                                If dtWorkSheets.Select("WorksheetName='" & sWorkSheetName & "'").Length > 0 Then

                                Else
                                    drDataRow = dtWorkSheets.NewRow

                                    drDataRow.Item("WorksheetName") = sWorkSheetName
                                    drDataRow.Item("WorksheetValue") = sWorkSheetValue
                                    dtWorkSheets.Rows.Add(drDataRow)

                                End If
                            End If

                        Else
                            If InStr(sWorkSheetName, "$", CompareMethod.Text) <= 0 Then
                                sWorkSheetName = sWorkSheetName.Remove(sWorkSheetName.Length - 1, 1)
                                If dtWorkSheets.Select("WorksheetName='" & sWorkSheetName & "'").Length > 0 Then

                                Else
                                    drDataRow = dtWorkSheets.NewRow

                                    drDataRow.Item("WorksheetName") = sWorkSheetName
                                    drDataRow.Item("WorksheetValue") = sWorkSheetValue
                                    dtWorkSheets.Rows.Add(drDataRow)

                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ' dtWorkSheets is never Nothing here; if no table passed the filter, Rows(0) throws
            ' and the catch shows the message as a warning.
            If Not IsNothing(dtWorkSheets) Then
                For Each drrow As DataRow In dtWorkSheets.Rows
                    cmbWorkSheet.Items.Add(drrow.Item("WorksheetValue"))
                Next
                cmbWorkSheet.Text = dtWorkSheets.Rows(0).Item("WorksheetValue")
                ' Called with Nothing arguments so that the configuration handler reruns once the
                ' first entry is selected.
                cmbConfiguration_SelectedIndexChanged(Nothing, Nothing)
            End If
            xConnection.Close()
        Catch ex As Exception
            ' The connection is closed only if it was created before the failure.
            If xConnection IsNot Nothing Then xConnection.Close()
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub ReadExcelFile(ByVal sXlsSheetName1 As String)

        Dim sXlsFilepath As String = Me.sXlsFilepath
        Dim xConString As String = "provider=Microsoft.Jet.OLEDB.4.0; data source='" + sXlsFilepath + " '; Extended Properties=Excel " + "8.0" + ";"

        Try
            ' The brackets let a sheet name that contains spaces or "$" be used as a table name.
            Dim sSQLstring As String = "select * from [" & sXlsSheetName1 & "]"

            Dim ds As DataSet
            Dim oleDbCon As New OleDbConnection(xConString)
            Dim oleDbDat As New OleDbDataAdapter(sSQLstring, oleDbCon)
            ds = New DataSet
            ' Fill opens the closed connection itself and closes it again when done, so no Open
            ' call is needed.
            oleDbDat.Fill(ds, "tblData")
            oleDbCon.Close()

            Dim dr As DataRow
            Dim iInCount As Integer = 1
            Dim iIndex As Integer = 0

            ' One grid column is appended per source column, with the same name and header; rows
            ' go in by position through ItemArray, so the column order must match.
            For Each col As DataColumn In ds.Tables("tblData").Columns
                dgvMapData.Columns.Add(col.ColumnName, col.ColumnName)
            Next

            ' Prepay shows only a preview: iInCount runs from 1 to 10, so a 250-row sheet gives 10
            ' grid rows.
            If rdoprepay.Checked Then
                For Each dr In ds.Tables("tblData").Rows
                    If iInCount <= 10 Then
                        dgvMapData.Rows.Add(dr.ItemArray)
                        iInCount += 1
                    Else
                        Exit For
                    End If
                Next
            Else
                For Each dr In ds.Tables("tblData").Rows
                    dgvMapData.Rows.Add(dr.ItemArray)
                Next
            End If

            AddMapToCells()

            ' A fresh DataSet receives every row read, even when the grid shows only ten.
            mdsMain = New DataSet
            mdsMain.Merge(ds)

            Dim OtherColumn As DataGridViewColumn
            For Each OtherColumn In dgvMapData.Columns
                With OtherColumn
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End With
            Next OtherColumn

            ' This is reached only if every step above succeeded; on failure the flag keeps its
            ' earlier value.
            Me.bFileLoaded = True


        Catch ex As Exception
            ' Any error, from an unreadable sheet to a grid mismatch, is reported as an invalid
            ' format.
            MessageBox.Show("Invalid file format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End Try

    End Sub

    Private Sub frmConnectionImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLookUp()
        ' Users cannot reorder columns, so the columns stay in the order the positional row values
        ' were added in.
        dgvMapData.AllowUserToOrderColumns = False


        ' Columns.Add with only a name creates String columns, so all six fields hold text.
        dtComp.Columns.Add("RowId")
        dtComp.Columns.Add("ProductCode")
        dtComp.Columns.Add("ProductTypeID")
        dtComp.Columns.Add("ProductID")
        dtComp.Columns.Add("DealerID")
        dtComp.Columns.Add("Error")

        ' Applies the initial radio-button state at load, passing no sender or event args.
        Me.radNetwork_CheckedChanged(Nothing, Nothing)

    End Sub

End Class
