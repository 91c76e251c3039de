' Lets the user pick an .xls file, reads its first sheet into a DataSet through the Jet OLE DB
' provider, drops rows that carry nothing to credit, and sends the rest to
' oWS.SupplierCreditNoteSaveImport. If any returned row has a non-empty Error, it writes an
' "_Error.xls" workbook beside the source file with that Error column. btnBrows_Click must run
' first: it sets sXlsFilepath and calls ReadExcelFile, and Import is enabled only when bFileLoaded
' comes back True. Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Math
Imports Calritro.View.Common
Public Class frmSupplierCreditNotePendingImport
    ''' <summary>
    ''' Set by btnBrows_Click. It is cleared after every import attempt and after a failed load.
    ''' </summary>
    Public sXlsFilepath As String
    ''' <summary>
    ''' Filled by ReadExcelFile as table "tblExcelData" with four extra empty columns. It is the
    ''' payload sent to the service.
    ''' </summary>
    Public mdsImport As DataSet
    Public mdsMain As DataSet
    ''' <summary>
    ''' Becomes True only at the end of a successful ReadExcelFile.
    ''' </summary>
    Dim bFileLoaded As Boolean
    Dim bComplete As Boolean
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim dsTemp As New DataSet
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The result is decided by the returned table's Error column, not by mdsImport.
            dsTemp = oWS.SupplierCreditNoteSaveImport(mdsImport, cSession.LogedInEmployeeID, 0, cSession.DealerCode)
            If dsTemp.Tables(0).Select("Error <> ''").Length > 0 Then
                ' The path shown is built with the same Replace call that ExportToExcel uses, so
                ' the message names the file that gets written.
                MessageBox.Show("The import process has failed due to one or more error(s) in the file." + vbNewLine + vbNewLine + "The file will be saved in the in below location with error codes." + vbNewLine + Strings.Replace(sXlsFilepath, ".xls", "_Error.xls", 1, -1, CompareMethod.Text) & "", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ExportToExcel()
            Else
                MessageBox.Show("File successfully imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmManager.blPendingImportRefresh = True
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success, failure and exception alike, so a new file must be browsed before
            ' importing again.
            Me.Cursor = Cursors.Default : sXlsFilepath = "" : txtImportLocationPath.Text = "" : btnImport.Enabled = False
        End Try
    End Sub


    Private Sub btnBrows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrows.Click
        Dim objFile As New OpenFileDialog()
        ' Cleared before the dialog so that cancelling leaves Import disabled.
        btnImport.Enabled = False : txtImportLocationPath.Text = ""
        objFile.Title = "Select File To Upload"
        objFile.Filter = "Excel Files (*.xls)|*.xls"
        If objFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Application.DoEvents()
        sXlsFilepath = objFile.FileName
        txtImportLocationPath.Text = objFile.FileName
        Application.DoEvents()
        Call ReadExcelFile()
        ' In a single-line If, every colon-separated statement runs only when the load failed.
        If Not bFileLoaded Then sXlsFilepath = "" : txtImportLocationPath.Text = "" : Exit Sub
        btnImport.Enabled = True
    End Sub

#Region "  Function "

    Private Sub ReadExcelFile()
        bFileLoaded = False
        Dim stPath As String = sXlsFilepath
        Me.Cursor = Cursors.WaitCursor
        Dim stProvider As String = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
        Dim stExtended As String = "8.0"
        Dim stSheetName As String = "sheet1$"
        Try
            ' Excel 8.0 selects the .xls format. IMEX=1 makes Jet read mixed-type columns as text.
            Dim conExcel As New OleDbConnection(stProvider & stPath & " '; Extended Properties=""Excel " & stExtended & "; IMEX=1;""")
            ' The sheet must be named Sheet1 and have headers matching these names. Rows with an
            ' empty Credit_Note_Reference are never read.
            Dim adpExcel As New OleDbDataAdapter("SELECT Credit_Note_Reference,  Supplier_Return_Note_Reference, Despatch_Reference, Product_Code, Supplier_Product_Code, IMEI, SIM_Serial, Phone_Number, Expected_Qty, Credited_Qty, Credited_Amount FROM [" & stSheetName & "] WHERE Credit_Note_Reference IS NOT NULL ORDER BY Credit_Note_Reference", conExcel)
            mdsImport = New DataSet
            adpExcel.Fill(mdsImport, "tblExcelData")
            conExcel.Close()
            ' Rows from Fill are Unchanged, so Delete only marks them and the loop can keep going.
            ' AcceptChanges then removes them.
            For Each row As DataRow In mdsImport.Tables("tblExcelData").Rows
                ' For example, an empty or "abc" Credited_Amount drops the row.
                If Not IsNumeric(row.Item("Credited_Amount").ToString) Then
                    row.Delete()
                ElseIf row.Item("IMEI").ToString = "" And row.Item("SIM_Serial").ToString = "" And row.Item("Phone_Number").ToString = "" And Not Val(row.Item("Credited_Qty").ToString) > 0 Then
                    row.Delete()
                End If
            Next
            mdsImport.Tables(0).AcceptChanges()
            ' Exits with bFileLoaded still False. The Finally block still restores the cursor.
            If mdsImport.Tables(0).Rows.Count = 0 Then MessageBox.Show("File contains no valid data to process.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub

            ' These columns are added empty. Only Error is read back, from the service's returned
            ' table.
            mdsImport.Tables(0).Columns.Add("bValid", Type.GetType("System.String"))
            mdsImport.Tables(0).Columns.Add("Error", Type.GetType("System.String"))
            mdsImport.Tables(0).Columns.Add("SupplierReturnItemID", Type.GetType("System.String"))
            mdsImport.Tables(0).Columns.Add("DespatchDetailID", Type.GetType("System.String"))

            bFileLoaded = True
        Catch ex As Exception
            ' Any exception gives this same message and leaves bFileLoaded False.
            MessageBox.Show("File not in the correct format or using by another user.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ExportToExcel()
        Dim oConn As New OleDb.OleDbConnection
        Dim oCmd As New OleDb.OleDbCommand
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim excelWorkSheet As String = "Sheet1"
            ' The replace ignores case and replaces every ".xls" in the path. For example,
            ' C:\notes\credit.xls becomes C:\notes\credit_Error.xls.
            Dim ErrorFilePaths As String = Strings.Replace(sXlsFilepath, ".xls", "_Error.xls", 1, -1, CompareMethod.Text)
            ' Removes an earlier error file so CREATE TABLE starts from a fresh workbook.
            If My.Computer.FileSystem.FileExists(ErrorFilePaths) Then Kill(ErrorFilePaths)

            Dim dsTemp As New DataSet
            ' Calls the service a second time with the same data. The rows written below come from
            ' this result.
            dsTemp = oWS.SupplierCreditNoteSaveImport(mdsImport, cSession.LogedInEmployeeID, 0, cSession.DealerCode)

            oConn.ConnectionString = "Data Source=" + ErrorFilePaths + ";Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=" + "Excel 8.0;"
            oCmd.Connection = oConn
            oConn.Open()
            ' Every column is typed string, and Error is added as the last column.
            oCmd.CommandText = _
                "CREATE TABLE  [" & excelWorkSheet & "] " & _
                "(Credit_Note_Reference string," & _
                "Supplier_Return_Note_Reference string," & _
                "Despatch_Reference string,Product_Code string," & _
                "Supplier_Product_Code string," & _
                "IMEI string," & _
                "SIM_Serial string," & _
                "Phone_Number string," & _
                "Expected_Qty string," & _
                "Credited_Qty string," & _
                "Credited_Amount string,Error string);"
            oCmd.ExecuteNonQuery()

            For Each oRow As DataRow In dsTemp.Tables(0).Rows
                oCmd.CommandType = CommandType.Text
                ' The placeholders are positional, so the parameters below must be added in
                ' exactly this column order.
                Dim InsertQuery As String = "INSERT INTO [" & excelWorkSheet & "$]" & _
                                            " (Credit_Note_Reference,Supplier_Return_Note_Reference,Despatch_Reference,Product_Code,Supplier_Product_Code,IMEI,SIM_Serial,Phone_Number,Expected_Qty,Credited_Qty,Credited_Amount,Error ) VALUES " & _
                                            "(?,?,?,?,?,?,?,?,?,?,?,?);"
                ' The same command is reused for each row, so the previous row's parameters must
                ' go first.
                oCmd.Parameters.Clear()
                ' Single quotes are stripped from every value before it is written.
                oCmd.Parameters.AddWithValue("@Credit_Note_Reference", oRow.Item("Credit_Note_Reference").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Supplier_Return_Note_Reference", oRow.Item("Supplier_Return_Note_Reference").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Despatch_Reference", oRow.Item("Despatch_Reference").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Product_Code", oRow.Item("Product_Code").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Supplier_Product_Code", oRow.Item("Supplier_Product_Code").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@IMEI", oRow.Item("IMEI").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@SIM_Serial", oRow.Item("SIM_Serial").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Phone_Number", oRow.Item("Phone_Number").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Expected_Qty", oRow.Item("Expected_Qty").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Credited_Qty", oRow.Item("Credited_Qty").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Credited_Amount", oRow.Item("Credited_Amount").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@Error", oRow.Item("Error").ToString.Replace("'", String.Empty))

                oCmd.CommandText = InsertQuery
                oCmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' The error is shown but not rethrown, so btnImport_Click still reaches its Finally
            ' block.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Disposing the connection also closes it.
            oConn.Dispose()
            oCmd.Dispose()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region
End Class
