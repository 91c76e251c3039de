' Collects trackable numbers for a single despatch detail line into the in-memory table
' mdtSelectBatch, which the grid shows through its DefaultView. Numbers arrive either one at a
' time from the scan text box or in bulk from the first column of an Excel worksheet. Both paths
' stop adding once the row count reaches the line's QtyOutstandingLine. The Load handler must
' build the table's columns before LoadData binds the grid to it. Rows flagged with Select = 1 can
' be removed, and Save passes the added rows to the owning frmDespatchN and closes. Option Compare
' Text makes plain string comparisons in this file case-insensitive.
Option Compare Text
Imports salestar.View.Common
Imports System.Globalization
Imports System.IO
Imports System.Data.OleDb
Imports System
Imports System.Data
Imports System.text
Public Class frmDespatchNScanItem
#Region "declaration"
    ''' <summary>
    ''' Identify the despatch line being filled; both are copied onto every collected row and used
    ''' to look up its outstanding quantity.
    ''' </summary>
    Dim iProductID, iDespatchDetailID As Integer
    ''' <summary>
    ''' Table supplied by the caller; Rows.Find in LoadData needs it to have a single-column primary
    ''' key holding DespatchDetailID values.
    ''' </summary>
    Dim dtDespatchDetail As DataTable
    ''' <summary>
    ''' Holds the collected numbers. Nothing here calls AcceptChanges, so every row still present
    ''' stays in the Added state, which is what Save relies on.
    ''' </summary>
    Dim mdtSelectBatch As New DataTable("tblScan")
    Dim CountAll As Integer
    Dim isiteID As Integer
    Dim sCode As String
    Dim sName As String
    Dim bExitSelectAll As Boolean = False
    ''' <summary>
    ''' Set when a file is chosen and read again each time a worksheet is picked, so it must be
    ''' assigned before the combo box is filled.
    ''' </summary>
    Dim msXlsFilepath As String = ""
#End Region

#Region "constructor"
    ''' <summary>
    ''' Only stores the context; grid setup and table schema wait for the Load event.
    ''' </summary>
    Public Sub New(ByVal siteID As Integer, ByVal productid As Integer, ByVal DespatchDetailID As Integer, ByVal dtDespatchDetail As DataTable)
        MyBase.New()
        isiteID = siteID
        iProductID = productid
        iDespatchDetailID = DespatchDetailID
        Me.dtDespatchDetail = dtDespatchDetail
        sName = Me.Name
        InitializeComponent()
    End Sub
#End Region

#Region "private function"
    ''' <summary>
    ''' Only the two columns added here are shown, because AutoGenerateColumns is off even though
    ''' the bound table has six columns.
    ''' </summary>
    Private Sub LoadData()

        Try
            dgvSelectItemsScan.AllowUserToAddRows = False
            dgvSelectItemsScan.AllowUserToDeleteRows = False
            dgvSelectItemsScan.AutoGenerateColumns = False
            dgvSelectItemsScan.MultiSelect = False
            dgvSelectItemsScan.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSelectItemsScan.AllowUserToResizeColumns = True
            dgvSelectItemsScan.RowHeadersWidth = 22
            dgvSelectItemsScan.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Rows.Find searches by primary key; when no row matches, the label keeps its designer
            ' text.
            Dim row As DataRow = dtDespatchDetail.Rows.Find(iDespatchDetailID)
            If Not IsNothing(row) Then
                lblProdctname.Text = row("ProductName")
            End If

            dgvSelectItemsScan.Columns.Clear()

            ' The second argument matches a column name of mdtSelectBatch, so this check column
            ' pairs with the Int32 Select flag and the next column with TrackableNo.
            dgvSelectItemsScan.Columns.Add(mCommon.AddDataGridViewColumn(" ", "Select", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSelectItemsScan.Columns.Add(mCommon.AddDataGridViewColumn("Trackable Number", "TrackableNo", 270, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' Binding happens after the columns are defined, so the grid only needs the schema,
            ' not any data, to exist at this point.
            dgvSelectItemsScan.DataSource = mdtSelectBatch.DefaultView
            mCommon.GridStyling(dgvSelectItemsScan)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Select is an Int32 holding 0 or 1, not a Boolean, because scan sets it to 1 and btnDelete
    ''' filters on "Select = 1". The Load handler ignores the return value and uses the field
    ''' directly. If an error occurs, the method returns Nothing after showing a message.
    ''' </summary>
    Private Function CreateBatchDataTable() As DataTable
        Try
            With mdtSelectBatch
                .Columns.Clear()
                .Columns.Add("ProductID", Type.GetType("System.Int32"))
                .Columns.Add("TrackableNo", Type.GetType("System.String"))
                .Columns.Add("SiteID", Type.GetType("System.Int32"))
                .Columns.Add("DespatchDetailID", Type.GetType("System.Int32"))
                .Columns.Add("EmployeeID", Type.GetType("System.Int32"))
                .Columns.Add("Select", Type.GetType("System.Int32"))
            End With
            Return mdtSelectBatch
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Accepts only letters, decimal digits, dash and connector punctuation such as underscore. For
    ''' example, "AB-12_x" passes, but "AB 12" fails at the space. An empty string returns True
    ''' because the loop never runs. This check also keeps single quotes out of the TrackableNo
    ''' filter strings that are built later.
    ''' </summary>
    Private Function IsValidScanText(ByVal strScanText As String, Optional ByVal bshowMsg As Boolean = True) As Boolean
        Try
            Dim c As Char
            Dim UC As UnicodeCategory
            For Each c In strScanText
                UC = Char.GetUnicodeCategory(c)
                If UC = UnicodeCategory.ConnectorPunctuation _
                    Or UC = UnicodeCategory.DashPunctuation _
                    Or UC = UnicodeCategory.DecimalDigitNumber _
                    Or UC = UnicodeCategory.LowercaseLetter _
                    Or UC = UnicodeCategory.UppercaseLetter Then
                Else
                    If bshowMsg Then MsgBox("Unrecognised input", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Each call adds at most one row. A number that is already collected is not added again;
    ''' instead its Select flag is set to 1, which marks it for removal.
    ''' </summary>
    Private Sub scan(ByVal sScan As String)
        Try
            Dim rowsFound() As DataRow

            ' Only the first returned row is used, and it supplies the outstanding quantity for
            ' this product and detail line.
            rowsFound = frmDespatchNSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)

            ' The capacity test runs before the duplicate test. With QtyOutstandingLine 5 and five
            ' rows collected, even a rescan of an existing number shows the full message.
            If rowsFound(0)("QtyOutstandingLine") - mdtSelectBatch.Rows.Count = 0 Then
                MsgBox(frmDespatchNSimple.strDespatchFullForItem, MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If mdtSelectBatch.Select("TrackableNo = '" & sScan & "'").Length > 0 Then
                For Each rowTemp As DataRow In mdtSelectBatch.Select("TrackableNo = '" & sScan & "'")
                    rowTemp.Item("Select") = 1
                Next
                Exit Sub
            End If

            Dim row As DataRow = mdtSelectBatch.NewRow

            ' The row is attached before its fields are filled, so the grid shows it as soon as it
            ' is added.
            mdtSelectBatch.Rows.Add(row)
            row("Productid") = iProductID
            row("TrackableNo") = sScan
            row("SiteID") = isiteID
            row("DespatchDetailID") = iDespatchDetailID
            row("EmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            row("Select") = 0

            ' Every path that changes the row count refreshes this label.
            lblMsg.Text = mdtSelectBatch.Rows.Count & " " & TranslateText("Trackable numbers", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    '++ Read excel file.
    Private Sub ReadExcelFile(ByVal sXlsSheetName1 As String, ByVal sXlsFilepath As String)
        ' Uses the Jet 4.0 OLE DB provider with "Excel 8.0" extended properties, which reads the
        ' older .xls format offered by the file dialog.
        Dim strFileName As String = sXlsFilepath
        Dim strProvider As String = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
        Dim strEndProvider As String = " '; Extended Properties=Excel "
        Dim ExcelVersion As String = "8.0"
        Dim sSheetName1 As String = sXlsSheetName1
        ' Any "]" in the sheet name is doubled so the bracketed identifier stays intact. DISTINCT
        ' collapses identical sheet rows before they are examined.
        Dim strSQLSheet As String = "select distinct * from [" & Replace(sSheetName1, "]", "]]") & "]"

        Try
            ' Set up your connection string
            Dim DBConn As OleDbConnection = New OleDbConnection(strProvider & strFileName & strEndProvider & ExcelVersion & ";")
            ' Set Your Query, In this $ sign is very important 
            Dim AdpXls As OleDbDataAdapter = New OleDbDataAdapter(strSQLSheet, DBConn)
            AdpXls.AcceptChangesDuringFill = False
            ' Dataset 
            Dim DsXls As DataSet = New DataSet
            ' Fill Dataset from Connection 
            AdpXls.Fill(DsXls, "tblData")
            ' Close Database or Connection 
            DBConn.Close()
            ' iCount counts every sheet row, including rejected ones. In a 15-row sheet only rows
            ' 1 to 10 are examined, and the loop exits on row 11.
            Dim iCount As Integer = 1
            Dim iRow As Integer = 0
            Dim rowsFound() As DataRow
            ' The outstanding quantity is fetched once, but Rows.Count is re-read for each row, so
            ' the cap tightens as rows are added.
            rowsFound = frmDespatchNSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)

            For Each DRow5 As DataRow In DsXls.Tables("tblData").Rows
                If iCount <= 10 Then
                    '++ set max record here.
                    If (Not IsDBNull(DRow5.Item(0))) AndAlso IsValidScanText(DRow5.Item(0), False) AndAlso _
                    (mdtSelectBatch.Select("TrackableNo = '" & DRow5.Item(0) & "'").Length = 0) AndAlso _
                     rowsFound(0)("QtyOutstandingLine") - mdtSelectBatch.Rows.Count > 0 Then
                        Dim row As DataRow = mdtSelectBatch.NewRow
                        mdtSelectBatch.Rows.Add(row)
                        row("Productid") = iProductID
                        ' Only the first column of the sheet is used. A numeric cell such as 12345
                        ' passes validation as text, while 12.5 is rejected because of the dot.
                        row("TrackableNo") = DRow5.Item(0)
                        row("SiteID") = isiteID
                        row("DespatchDetailID") = iDespatchDetailID
                        row("EmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                        row("Select") = 0
                    End If
                Else
                    Exit For
                End If
                iCount += 1
            Next

            lblMsg.Text = mdtSelectBatch.Rows.Count & " " & TranslateText("Trackable numbers", "")
        Catch ex As Exception

            ' Any failure here, including a wrong sheet or a file the provider cannot open, is
            ' reported as an invalid format.
            MessageBox.Show("Invalid file format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    '++ Load worksheets into combobox.
    Private Sub LoadWorksheets(ByVal sXlsFilepath As String)
        'Fill Worksheet data to Worksheet CombBox  
        Dim cn As OleDbConnection

        ' GetSchema("Tables") lists worksheets and named ranges. Sheet names end in "$" and may be
        ' wrapped in quotes, for example "'My Sheet$'".
        Try
            Dim strFileName As String = sXlsFilepath
            Dim dt As System.Data.DataTable
            dt = New System.Data.DataTable()
            Dim strProvider As String = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
            Dim strEndProvider As String = " '; Extended Properties=Excel "
            Dim ExcelVersion As String = "8.0"

            cn = New OleDbConnection(strProvider & strFileName & strEndProvider & ExcelVersion & ";")
            cn.Open()
            dt = cn.GetSchema("Tables")

            Dim DsDtab As New DataTable

            Dim dr As DataRow
            DsDtab.Columns.Add("WorksheetName")
            DsDtab.Columns.Add("WorksheetValue")

            Dim TableName As String
            Dim TableNameValue As String

            If dt.Rows.Count > 0 Then
                For Each Drow As DataRow In dt.Rows
                    TableName = Drow("TABLE_NAME").ToString()
                    TableNameValue = Drow("TABLE_NAME").ToString()
                    ' The quote-stripped, dollar-trimmed name is used only to skip duplicates. The
                    ' combo box receives the raw TABLE_NAME, which ReadExcelFile then uses as the
                    ' table identifier.
                    TableName = TableName.ToString().Replace("'", String.Empty).Trim()
                    ' With a single schema entry, the last character is dropped without checking
                    ' it. With several entries, only names containing "$" are kept, which leaves
                    ' out names without it.
                    If dt.Rows.Count = 1 Then
                        TableName = TableName.Remove(TableName.Length - 1, 1)
                        If DsDtab.Select("WorksheetName='" & TableName & "'").Length > 0 Then
                        Else
                            dr = DsDtab.NewRow()
                            dr.Item("WorksheetName") = TableName
                            dr.Item("WorksheetValue") = TableNameValue
                            DsDtab.Rows.Add(dr)
                        End If
                    Else
                        If InStr(TableName, "$", CompareMethod.Text) > 0 Then
                            TableName = TableName.Remove(TableName.Length - 1, 1)
                            If DsDtab.Select("WorksheetName='" & TableName & "'").Length > 0 Then
                            Else
                                dr = DsDtab.NewRow()
                                dr.Item("WorksheetName") = TableName
                                dr.Item("WorksheetValue") = TableNameValue
                                DsDtab.Rows.Add(dr)
                            End If
                        End If
                    End If
                Next
            End If
            ' The combo box stays disabled while it is filled. If no name was collected, Rows(0)
            ' throws and the Catch block closes the connection and shows the error.
            cmbWorkSheet.Enabled = False
            If Not IsNothing(DsDtab) Then
                For Each Drow1 As DataRow In DsDtab.Rows
                    cmbWorkSheet.Items.Add(Drow1.Item("WorksheetValue"))
                Next
                cmbWorkSheet.Text = DsDtab.Rows(0).Item("WorksheetValue")
                cmbWorkSheet.Enabled = True
            End If
            cn.Close()
        Catch ex As Exception
            ' cn is still Nothing when the failure happens before the connection is created.
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Event form"

    '++ Cancel button to close this form
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing here passes nothing back to the owner, so collected numbers are discarded.
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' CreateBatchDataTable must run first, since LoadData binds the grid to the table it builds.
    ''' </summary>
    Private Sub frmDespatchNBatchSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CreateBatchDataTable()
            LoadData()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    Private Sub txtScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' The trimmed text replaces the box contents, so surrounding blanks never reach
                ' validation or the table.
                txtScan.Text = txtScan.Text.Trim()
                If txtScan.Text.Length > 0 Then
                    'not to clear text box when scan item is invalid
                    If IsValidScanText(txtScan.Text, True) Then
                        ' The box is cleared only after valid input, even when scan rejects the
                        ' number as full or flags it as a duplicate. Invalid input stays in the
                        ' box for correction.
                        scan(txtScan.Text)
                        txtScan.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    '++ Save button.
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Saving with no rows is refused, and the form stays open.
            If mdtSelectBatch.Rows.Count = 0 Then
                mCommon.MsgBox("Please select trackable number(s) for despatch.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If MessageBox.Show("Do you want to save the despatch with the selected trackable number(s)?", "salestar connect", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' Because rows are never accepted and deleted Added rows leave the table,
                ' GetChanges(Added) returns every row currently listed. The owner receives this
                ' table through IsScanItems.
                CType(SalestarOwner, frmDespatchN).IsScanItems(mdtSelectBatch.GetChanges(DataRowState.Added)) = True
                Me.Close()
            Else
                ' Answering No also closes the form, and the collected rows are dropped.
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If mdtSelectBatch.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Rows are flagged either by ticking the grid check column or by rescanning an
            ' existing number.
            If mdtSelectBatch.Select("Select = 1").Length = 0 Then
                mCommon.MsgBox("Please select trackable number(s) for delete.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If MessageBox.Show("Do you want to remove selected trackable number(s)?", "salestar connect", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                ' The matches are copied into an array first so the table is not enumerated while
                ' rows are removed from it.
                Dim rowsFound() As DataRow = mdtSelectBatch.Select("Select = 1")
                For Each row As DataRow In rowsFound
                    row.Delete()
                Next
            End If

            ' The label is refreshed even when the user answers No, which leaves the count
            ' unchanged.
            lblMsg.Text = mdtSelectBatch.Rows.Count & " " & TranslateText("Trackable numbers", "")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    '++ Import data from file
    Private Sub btnImportFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click
        Try
            Dim sFilePath As String = ""
            '++ Using openfiledialog to select filename when user click browse button.
            Dim oFileDialog As New OpenFileDialog
            oFileDialog.Title = "Select file to import"
            ' Both filter entries allow only .xls, matching the Jet Excel 8.0 connection used for
            ' reading.
            oFileDialog.Filter = "All Connection Import Files (*.xls)|*.xls|Excel Files (*.xls)|*.xls"
            Me.Refresh()
            If oFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Application.DoEvents()
                '++ If user click OK button, assign filename into sFilePath
                sFilePath = oFileDialog.FileName
                Application.DoEvents()
                Dim sFileExtension As String
                sFileExtension = StrReverse(Mid(StrReverse(sFilePath), 1, InStr(StrReverse(sFilePath), ".", CompareMethod.Text) - 1))
                ' Worksheets from a previously chosen file are cleared before the new file's
                ' sheets are listed.
                cmbWorkSheet.Text = ""
                cmbWorkSheet.Items.Clear()

                ' The path is stored before LoadWorksheets runs, so any worksheet selection reads
                ' the newly chosen file.
                msXlsFilepath = sFilePath
                txtFileName.Text = msXlsFilepath

                LoadWorksheets(sFilePath)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every selection imports the sheet again. Numbers already collected are skipped, so
    ''' reselecting a sheet only adds rows that were removed or did not fit before.
    ''' </summary>
    Private Sub cmbWorkSheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWorkSheet.SelectedIndexChanged
        Try
            If cmbWorkSheet.SelectedIndex >= 0 Then
                ReadExcelFile(cmbWorkSheet.Text, msXlsFilepath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
