' Lets a user pick a CSV, XLS or XLSX count file, shows its rows, and on Import sends them with a
' new blind stock-take header to the web service. The path is kept in lblFileName; for Excel files
' GetExcelSheetNames lists sheets over OleDb, and both the sheet selection and
' BindImportedFileData call PopulateDataGrid. Import runs GetBlindStickTake to append a
' StockTakeID -1 row and align departments with DepartmentID, merges those tables with dtResult
' and calls StockTakeFileImportDetailSave. Returned error tables become one message; otherwise the
' new ID goes to an owning frmBlindStockTake and the form closes. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common
Imports System.Data.OleDb
Imports System.ComponentModel

''' <summary>
''' Callers set SiteID, LocationID and DepartmentID before Import; StockTakeID stays -1 until a save
''' returns a positive ID.
''' </summary>
Public Class frmBlindStockTakeFileImport

    ''' <summary>
    ''' Rows shown for the chosen file; Import renames this table tblStockTakeFileImportDetail and
    ''' sends it, and Cancel empties its rows but keeps its columns.
    ''' </summary>
    Private dtResult As DataTable
    ''' <summary>
    ''' Taken from system setting 44 at load; in this form it only decides whether a missing BinBulk
    ''' column is named in the warning text.
    ''' </summary>
    Private bExpandBinBulk As Boolean = False
    ''' <summary>
    ''' Stock-take table returned by the web service, refilled on each Import, with one new row
    ''' appended by SetBlindStockTake.
    ''' </summary>
    Private dtStockTake As DataTable
    ''' <summary>
    ''' Department rows for the stock take, refilled on each Import and reconciled with
    ''' arrDepartmentID by SetDepartmentTable.
    ''' </summary>
    Private dtStockTakeDepartment As DataTable
    ''' <summary>
    ''' -1 means no location; any value not above zero is written as DBNull in the new stock-take
    ''' row.
    ''' </summary>
    Private iLocationID As Integer = -1
    ''' <summary>
    ''' Must be set before Import whenever the service returns a department table, because
    ''' SetDepartmentTable loops over it; its items are read as Integer.
    ''' </summary>
    Private arrDepartmentID As ArrayList
    Private iSiteID As Integer
    ''' <summary>
    ''' -1 until a successful save returns a positive StockTakeID; the load handler resets it to -1.
    ''' </summary>
    Private iStockTakeID As Integer = -1

    Private iItemStatusID As Integer = 0

    Public Property LocationID() As Integer
        Get
            Return iLocationID
        End Get
        Set(ByVal Value As Integer)
            iLocationID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's list object itself, so later changes the caller makes to it
    ''' still reach SetDepartmentTable.
    ''' </summary>
    Public Property DepartmentID() As ArrayList
        Get
            Return arrDepartmentID
        End Get
        Set(ByVal Value As ArrayList)
            arrDepartmentID = Value
        End Set
    End Property

    Public Property SiteID() As Integer
        Get
            Return iSiteID
        End Get
        Set(ByVal Value As Integer)
            iSiteID = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only to callers; only the load handler and btnImport_Click change the value.
    ''' </summary>
    Public ReadOnly Property StockTakeID() As Integer
        Get
            Return iStockTakeID
        End Get
    End Property

    Public Property ItemStatusID() As Integer
        Get
            Return iItemStatusID
        End Get
        Set(ByVal value As Integer)
            iItemStatusID = value
        End Set
    End Property

    ''' <summary>
    ''' Reads system setting 44 from the session's tblSystemSetting; a missing table, a missing row
    ''' or a DBNull value all leave bExpandBinBulk False.
    ''' </summary>
    Private Sub frmBlindStockTakeFileImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                ' IIf evaluates both arguments, so the Select runs again for each; the Value is
                ' converted implicitly to Boolean, and a value that cannot convert throws into the
                ' Catch.
                bExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
            Else
                bExpandBinBulk = False
            End If
            iStockTakeID = -1
            ' Builds the four grid columns before any file is loaded.
            FormatGridView()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Try
            Try
                Dim fDialog As New OpenFileDialog()
                ' A single filter entry covers all three extensions, so FilterIndex 1 selects it.
                fDialog.Filter = "CSV files (*.csv;*.xls;*.xlsx)|*.CSV;*.xls;*.xlsx"
                fDialog.FilterIndex = 1
                fDialog.AddExtension = True
                ' The wait cursor is set before the dialog and restored by the outer Finally on
                ' every exit, including the early Returns below.
                Me.Cursor = Cursors.WaitCursor
                If fDialog.ShowDialog(Me) = DialogResult.OK Then
                    If fDialog.FileName = "" Then
                        MessageBox.Show("Please select a file to be imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    Dim objfi As New System.IO.FileInfo(fDialog.FileName)

                    If Not objfi.Exists Then
                        MessageBox.Show("File does not exist.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' A zero-length file is rejected here, before any OleDb or grid work starts.
                    If objfi.Length = 0 Then
                        MessageBox.Show("Selected file does not contain the data.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' CSV has no sheets, so the list is disabled; its previous items are not
                    ' cleared here.
                    If objfi.Extension.ToLower = ".csv" Then
                        cbWorksheet.Enabled = False
                    Else
                        cbWorksheet.Enabled = True
                    End If
                    ' The label is where the path is kept; BindImportedFileData reads it back from
                    ' lblFileName.
                    lblFileName.Text = objfi.FullName.Trim
                    lblRecordCount.Text = ""
                    Call BindImportedFileData()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Each list stays Nothing until its error table has rows; VB compares a Nothing string as
        ' equal to "", so unused lists are skipped when the message is built.
        Dim strEmptyPC, strBinBulk, strProdCodes, strInvalidQty, strSerialNumber As String
        Try
            Dim blnSucess As Boolean
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Nothing is sent unless dtResult holds at least one row.
                If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then

                    ' Fetches fresh stock-take tables and adds the new -1 stock take and its
                    ' department rows before they are merged below.
                    Call GetBlindStickTake()
                    Dim dsStockTakeFileImportDetail As New DataSet
                    ' The rename must precede Merge, since the DataSet table and every lookup
                    ' below use this name.
                    dtResult.TableName = "tblStockTakeFileImportDetail"
                    ' Both key columns are added empty when the file lacks them, so the sent table
                    ' always carries them.
                    If Not dtResult.Columns.Contains("StockTakeID") Then dtResult.Columns.Add(New DataColumn("StockTakeID", Type.GetType("System.Int32")))
                    If Not dtResult.Columns.Contains("StockTakeFileImportDetailID") Then dtResult.Columns.Add(New DataColumn("StockTakeFileImportDetailID", Type.GetType("System.Int32")))
                    ' Merge copies each table into the DataSet with its rows' states, so the
                    ' appended stock-take row and changed department rows go out as added or
                    ' deleted rows.
                    dsStockTakeFileImportDetail.Merge(dtResult)
                    dsStockTakeFileImportDetail.Merge(dtStockTake)
                    dsStockTakeFileImportDetail.Merge(dtStockTakeDepartment)
                    ' Rejects the file unless ProductCode, Quantity, SerialNumber and BinBulk
                    ' columns are all present; BinBulk is required here whatever bExpandBinBulk
                    ' holds, which only affects the message text.
                    If dsStockTakeFileImportDetail IsNot Nothing And dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail") IsNot Nothing And (Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("ProductCode") Or Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("Quantity") Or Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("SerialNumber") Or Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("BinBulk")) Then
                        Dim strMsg As String = ""
                        If Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("ProductCode") Then strMsg = "Product Code,"
                        If Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("SerialNumber") Then strMsg &= "Serial Number,"
                        If Not dsStockTakeFileImportDetail.Tables("tblStockTakeFileImportDetail").Columns.Contains("BinBulk") Then
                            If bExpandBinBulk Then
                                strMsg &= "Bin/Bulk,"
                            Else
                                strMsg &= ""
                            End If
                        End If
                        ' Example: a file with only ProductCode and Quantity and bExpandBinBulk
                        ' True gives strMsg "Serial Number,Bin/Bulk,".
                        If Not dtResult.Columns.Contains("Quantity") Then strMsg &= "Quantity"
                        MessageBox.Show("Please select a valid file, selected file does not contain filed(s) " & strMsg & ".", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                    ' The service receives the merged DataSet with the logged-in employee and
                    ' dealer code; its result is read for error tables and the saved tblStockTake.
                    Dim dsStockTakeFileImportDetails As DataSet = Common.oWS.StockTakeFileImportDetailSave(dsStockTakeFileImportDetail, cSession.LogedInEmployeeID, cSession.DealerCode)
                    ' Assume success; any of the five error tables having rows clears this.
                    blnSucess = True
                    If dsStockTakeFileImportDetails IsNot Nothing AndAlso dsStockTakeFileImportDetails.Tables.Count > 0 Then '==========Handle import records in batch=================================
                        Dim objTable As DataTable
                        For Each objTable In dsStockTakeFileImportDetails.Tables
                            ' Only these five names count as errors; other returned tables, such
                            ' as tblStockTake, are passed over in this loop.
                            If objTable.TableName = "tblEmptyProductCode" Or objTable.TableName = "tblInvalidProductCode" Or objTable.TableName = "tblInvalidBinBulkLocation" Or objTable.TableName = "tblInvalidSerialNumber" Or objTable.TableName = "tblInvalidQuantity" Then
                                If objTable IsNot Nothing AndAlso objTable.Rows.Count > 0 Then

                                    blnSucess = False
                                    ' Reset for each table so commas go only between that table's
                                    ' values.
                                    Dim iIndex As Integer = 0
                                    Select Case objTable.TableName
                                        Case "tblEmptyProductCode"
                                            strEmptyPC = "Product Code cannot be empty,File contains one or more empty Product Code."
                                        Case "tblInvalidProductCode"
                                            ' Joins ProductCode values with commas: rows P1, P2,
                                            ' P3 give "P1,P2,P3" with no trailing comma.
                                            For Each objRow As DataRow In objTable.Rows
                                                strProdCodes &= objRow("ProductCode").ToString
                                                If iIndex < objTable.Rows.Count - 1 Then strProdCodes &= ","
                                                iIndex = iIndex + 1
                                            Next
                                        Case "tblInvalidBinBulkLocation"
                                            ' Bin/bulk, serial-number and quantity errors are also
                                            ' listed by ProductCode rather than by the rejected
                                            ' value.
                                            For Each objRow As DataRow In objTable.Rows
                                                strBinBulk &= objRow("ProductCode").ToString
                                                If iIndex < objTable.Rows.Count - 1 Then strBinBulk &= ","
                                                iIndex = iIndex + 1
                                            Next
                                        Case "tblInvalidSerialNumber"
                                            For Each objRow As DataRow In objTable.Rows
                                                strSerialNumber &= objRow("ProductCode").ToString
                                                If iIndex < objTable.Rows.Count - 1 Then strSerialNumber &= ","
                                                iIndex = iIndex + 1
                                            Next
                                        Case "tblInvalidQuantity"
                                            For Each objRow As DataRow In objTable.Rows
                                                strInvalidQty &= objRow("ProductCode").ToString
                                                If iIndex < objTable.Rows.Count - 1 Then strInvalidQty &= ","
                                                iIndex = iIndex + 1
                                            Next
                                    End Select
                                End If
                            End If
                        Next
                    Else
                        ' A null or table-less result is treated as nothing imported.
                        MessageBox.Show("No data to be imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If blnSucess = False Then
                        ' Sections follow a fixed order: empty codes, invalid codes, bin/bulk,
                        ' serial numbers, quantity, each only when its list is non-empty.
                        Dim sMessage As String = "following data issue(s) need to be fixed to import data " & vbCrLf
                        If strEmptyPC <> "" Then sMessage &= strEmptyPC & vbCrLf
                        If strProdCodes <> "" Then
                            sMessage &= "Invalid ProductCode:" & vbCrLf
                            sMessage &= strProdCodes & vbCrLf
                        End If
                        If strBinBulk <> "" Then
                            sMessage &= "Invalid Bin/Bulk Locations:" & vbCrLf
                            sMessage &= strBinBulk & vbCrLf
                        End If
                        If strSerialNumber <> "" Then
                            sMessage &= "Serial Number Not Found:" & vbCrLf
                            sMessage &= strSerialNumber & vbCrLf
                        End If
                        If strInvalidQty <> "" Then
                            sMessage &= "Invalid Quantity:" & vbCrLf
                            sMessage &= strInvalidQty & vbCrLf
                        End If
                        ' Shown modally and then disposed; the import form stays open so the file
                        ' can be corrected and imported again.
                        Dim objfrmMsg As New frmWebSaleMessage
                        objfrmMsg.sText = sMessage
                        objfrmMsg.bIsWarning = False
                        objfrmMsg.ShowDialog()
                        objfrmMsg.Dispose()
                    Else
                        ' On success the form closes only when owned by frmBlindStockTake and the
                        ' first tblStockTake row holds a positive StockTakeID; otherwise it stays
                        ' open with no message.
                        If TypeOf CalritroOwner Is frmBlindStockTake Then
                            If dsStockTakeFileImportDetails.Tables("tblStockTake") IsNot Nothing AndAlso dsStockTakeFileImportDetails.Tables("tblStockTake").Rows.Count > 0 Then
                                ' A DBNull ID becomes 0, which fails the positive test below.
                                iStockTakeID = IIf(IsDBNull(dsStockTakeFileImportDetails.Tables("tblStockTake").Rows(0)("StockTakeID")), 0, dsStockTakeFileImportDetails.Tables("tblStockTake").Rows(0)("StockTakeID"))
                                If iStockTakeID > 0 Then
                                    ' Hands the saved ID to the owner before the form closes.
                                    CType(CalritroOwner, frmBlindStockTake).BlindStockTakeID = iStockTakeID
                                    Me.Close()

                                End If
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("No data to be imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its loaded state so Import finds no data; iStockTakeID is left
    ''' unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            lblFileName.Text = ""
            lblRecordCount.Text = ""
            dgvResults.DataSource = Nothing
            If dtResult IsNot Nothing Then dtResult.Rows.Clear()
            ' Rebuilds the four columns after the DataSource is cleared.
            FormatGridView()
            cbWorksheet.Items.Clear()
            btnFile.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cbWorksheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWorksheet.SelectedIndexChanged
        Try
            ' Setting SelectedIndex in GetExcelSheetNames also raises this event, so choosing an
            ' Excel file loads the grid here as well as in BindImportedFileData.
            If cbWorksheet.Text.Trim <> "" Then Call PopulateDataGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the path back from lblFileName, refreshes sheet names for Excel files and then loads
    ''' the grid.
    ''' </summary>
    Private Sub BindImportedFileData()
        Try
            dgvResults.DataSource = Nothing
            ' This also removes the columns FormatGridView added.
            dgvResults.Columns.Clear()
            Dim objfi As New System.IO.FileInfo(lblFileName.Text.Trim)
            If objfi.Exists Then
                ' Any other extension, including .csv, skips the sheet lookup and goes straight to
                ' PopulateDataGrid.
                If objfi.Extension.ToLower = ".xls" Then
                    Call GetExcelSheetNames(objfi.FullName, ".xls")
                ElseIf objfi.Extension.ToLower = ".xlsx" Then
                    Call GetExcelSheetNames(objfi.FullName, ".xlsx")
                End If
                ' For Excel files this is a second grid load, after the one raised by the sheet
                ' selection.
                Call PopulateDataGrid()
            Else
                MessageBox.Show("File does not exist.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cbWorksheet from the workbook's OleDb schema and selects the first name; returns True
    ''' only when that selection was made here, and BindImportedFileData ignores the result.
    ''' </summary>
    Private Function GetExcelSheetNames(ByVal excelFile As String, ByVal strExtension As String) As Boolean
        Dim objConn As OleDbConnection = Nothing
        Dim dt As DataTable = Nothing
        ' Clearing resets SelectedIndex to -1, so the test below normally passes whenever any
        ' names were found.
        cbWorksheet.Items.Clear()
        Try
            Dim connString As String = ""
            ' Jet opens .xls and ACE opens .xlsx; both strings pass Excel 8.0 as the extended
            ' property.
            If strExtension = ".xls" Then
                ' Connection String.
                connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                  excelFile & ";Extended Properties=Excel 8.0;"
            Else
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                 excelFile & ";Extended Properties=Excel 8.0;"
            End If
            ' Create connection object by using the preceding connection string.
            objConn = New OleDbConnection(connString)
            ' Open connection with the database.
            If objConn.State <> ConnectionState.Open Then
                objConn.Open()
            End If
            ' Get the data table containg the schema guid.
            dt = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

            If dt Is Nothing Then
                Return False
            End If

            ' Add the sheet name to the string array.
            For Each row As DataRow In dt.Rows
                ' Names with spaces come back quoted, so 'My Sheet$' is listed as My Sheet$; every
                ' apostrophe is removed, including any inside a name.
                cbWorksheet.Items.Add(row("TABLE_NAME").ToString.Trim.Replace("'", ""))
            Next

            If cbWorksheet.Items.Count > 0 AndAlso cbWorksheet.SelectedIndex < 0 Then
                ' Raises SelectedIndexChanged, which loads the grid while the connection is still
                ' open.
                cbWorksheet.SelectedIndex = 0
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any failure returns False without a message.
            Return False
        Finally
            ' Runs on every return path; dt is disposed only inside this block, which is reached
            ' only when a connection object exists, the only case in which dt can be set.
            If Not objConn Is Nothing Then
                If Not objConn.State = ConnectionState.Closed Then
                    objConn.Close()
                End If
                objConn.Dispose()
                If Not dt Is Nothing Then dt.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Applies shared styling, then turns off column auto-generation so only the four columns added
    ''' here appear, whatever extra columns the bound table has.
    ''' </summary>
    Private Sub FormatGridView()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = False
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                ' The second argument of each call matches a column name that Import checks for.
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Serial Number", "SerialNumber", 180, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Bin/Bulk", "BinBulk", 220, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Calls StockTakeListForBindStockTake with -1 and the dealer code, keeps its tblStockTake and
    ''' tblStockTakeDepartment, then appends the new stock take and aligns departments.
    ''' </summary>
    Private Sub GetBlindStickTake()
        Dim dsStockInformation As New DataSet
        dsStockInformation = Common.oWS.StockTakeListForBindStockTake(-1, cSession.DealerCode)
        If dsStockInformation IsNot Nothing Then
            ' If a table is absent from the result, the field keeps what it held before, and
            ' SetBlindStockTake works on that.
            If dsStockInformation.Tables("tblStockTake") IsNot Nothing Then dtStockTake = dsStockInformation.Tables("tblStockTake")
            If dsStockInformation.Tables("tblStockTakeDepartment") IsNot Nothing Then dtStockTakeDepartment = dsStockInformation.Tables("tblStockTakeDepartment")
        End If
        SetBlindStockTake()
        SetDepartmentTable()
    End Sub

    ''' <summary>
    ''' Appends one new row with StockTakeID -1, marked started and blind, for the current employee,
    ''' site and location.
    ''' </summary>
    Private Sub SetBlindStockTake()
        Dim drStockTake As DataRow = dtStockTake.NewRow
        drStockTake("StockTakeID") = -1
        ' The row is added before its fields are filled; as the same DataRow object, the later
        ' assignments still land in the table.
        dtStockTake.Rows.Add(drStockTake)
        drStockTake("StockTakeDate") = DateTime.Now
        drStockTake("EmployeeID") = cSession.LogedInEmployeeID
        drStockTake("SiteID") = iSiteID
        ' iLocationID 7 saves 7; the default -1, or 0, saves DBNull.
        drStockTake("LocationID") = IIf(iLocationID > 0, iLocationID, DBNull.Value)
        drStockTake("TaskID") = 0
        drStockTake("bWithDiscrepancies") = False
        drStockTake("ProductCategoryID") = 0
        drStockTake("Note") = ""
        drStockTake("Decription") = ""
        drStockTake("StockTakeStatusID") = 1
        drStockTake("bStarted") = 1
        drStockTake("bBlindStockTake") = True
        drStockTake("bWithDiscrepancies") = False
    End Sub

    ''' <summary>
    ''' Makes department rows match arrDepartmentID: adds a -1 row for each ID not yet present, then
    ''' deletes each current row whose DepartmentID is not listed. With list {3,5} and rows 5 and 7,
    ''' 3 is added and 7 deleted, leaving 3 and 5.
    ''' </summary>
    Private Sub SetDepartmentTable()
        Dim drStockTakeDepartment() As DataRow
        If dtStockTakeDepartment IsNot Nothing Then
            ' A duplicated ID adds only one row, because the Select on the second occurrence finds
            ' the row added for the first.
            For Each iDepartmentID As Integer In arrDepartmentID
                drStockTakeDepartment = dtStockTakeDepartment.Select("DepartmentID =" & iDepartmentID, Nothing, DataViewRowState.CurrentRows)
                If drStockTakeDepartment.Length = 0 Then
                    Dim drStockTakeDepNew As DataRow = dtStockTakeDepartment.NewRow
                    drStockTakeDepNew("StockTakeID") = -1
                    drStockTakeDepNew("DepartmentID") = iDepartmentID
                    drStockTakeDepNew("UpdatedUserID") = cSession.LogedInEmployeeID
                    dtStockTakeDepartment.Rows.Add(drStockTakeDepNew)
                End If
            Next

            ' An empty filter with CurrentRows returns every non-deleted row, including those just
            ' added.
            Dim drStockTake() As DataRow = dtStockTakeDepartment.Select("", Nothing, DataViewRowState.CurrentRows)
            Dim bDeDeleted As Boolean
            If drStockTake.Length > 0 Then
                For Each drStockTakeDepartmentInfo As DataRow In drStockTake
                    bDeDeleted = True
                    For Each iDepartmentID As Integer In arrDepartmentID
                        If iDepartmentID = drStockTakeDepartmentInfo("DepartmentID") Then
                            bDeDeleted = False
                            Exit For
                        End If
                    Next
                    If bDeDeleted Then
                        ' Delete removes a just-added row outright and marks a fetched row
                        ' Deleted, so the save receives it as a deletion.
                        drStockTakeDepartmentInfo.Delete()
                    End If
                Next
            End If
        End If
    End Sub

End Class
