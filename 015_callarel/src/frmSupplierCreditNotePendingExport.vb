' Lets the user filter pending supplier credit notes by supplier reference, supplier and despatch
' reference, search for them, and write the matching items to an .xls workbook through the Jet OLE
' DB provider. Load fills the supplier combo with active suppliers sorted by name. Search calls
' the web service and enables Export only when rows come back. Export calls the same service again
' with whatever the controls hold at that moment, so mdsSearch only gates the button and mdsExport
' supplies the rows written.
Imports Calritro.View.Common
Imports System.Data.OleDb
Public Class frmSupplierCreditNotePendingExport
    Dim mdsSearch, mdsExport As DataSet
    Dim dsSupplier As New DataSet
    ''' <summary>
    ''' After Load, dsSupplier refers to this same merged DataSet, so the instance created for
    ''' dsSupplier above is replaced.
    ''' </summary>
    Dim m_dsSupplier As New DataSet
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ExportToExcel()
        Catch ex As Exception
            ' ExportToExcel catches its own exceptions, so this handler only sees failures that
            ' escape it.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub ExportToExcel()

        Dim oCmd As OleDbCommand = New OleDbCommand
        Dim oConn As OleDbConnection = New OleDbConnection
        Dim strFileName As String
        Dim strSheetName As String
        Dim strSQL As String

        Dim saveFileDialog1 As SaveFileDialog

        Dim strPath As String

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Format gives the day, the abbreviated month name in the current culture and the
            ' four-digit year, appended before the .xls extension.
            strFileName = "SupplierCreditNotePending" & Format(Date.Today, "ddMMMyyyy") & ".xls"
            strSheetName = "Sheet1"

            saveFileDialog1 = New SaveFileDialog()
            saveFileDialog1.Title = "Save File As..."
            saveFileDialog1.FileName = strFileName
            saveFileDialog1.Filter = "XLS (*.xls)|*.xls"
            saveFileDialog1.AddExtension = True
            saveFileDialog1.FilterIndex = 0
            ' Cancelling leaves before any data is fetched, but the Finally block still disposes
            ' the objects and restores the cursor.
            If saveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            strPath = saveFileDialog1.FileName

            ' Removing an existing file makes the CREATE TABLE below start from a new workbook
            ' rather than add to an old one.
            If My.Computer.FileSystem.FileExists(strPath) Then
                Kill(strPath)
            End If
            mdsExport = New DataSet
            ' The export criteria are read again here, so changes made to the controls after
            ' searching affect what is written.
            mdsExport = oWS.SupplierCreditNoteSearchExport(txtSupplierRef.Text.Trim, CType(cmbSupplier.SelectedValue, Integer), txtDespatchRef.Text.Trim, cSession.LogedInSiteID, cSession.DealerCode)

            oConn.ConnectionString = "Data Source=" & strPath & ";Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;"

            oCmd.Connection = oConn

            oConn.Open()

            ' Every header is translated and has its spaces turned into underscores, and every
            ' column is typed as string. The INSERT below must build the same names in the same
            ' order.
            oCmd.CommandText = "CREATE TABLE  [" & strSheetName & "] ( " & _
                                            mCommon.TranslateText("Credit_Note_Reference", "").Replace(" ", "_") & " string," & _
                                  mCommon.TranslateText("Supplier_Return_Note_Reference", "").Replace(" ", "_") & " string," & _
                                  mCommon.TranslateText("Despatch_Reference", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Product_Code", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Supplier_Product_Code", "").Replace(" ", "_") & " string," & _
                                   mCommon.TranslateText("IMEI", "").Replace(" ", "_") & " string," & _
                                   mCommon.TranslateText("SIM_Serial", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Phone_Number", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Expected_Qty", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Credited_Qty", "").Replace(" ", "_") & " string," & _
                                 mCommon.TranslateText("Credited_Amount", "").Replace(" ", "_") & " string);"

            oCmd.ExecuteNonQuery()

            ' CREATE TABLE used [Sheet1], while the INSERT addresses the worksheet as [Sheet1$].
            For Each oDRow As DataRow In mdsExport.Tables("tblSupplierReturnItem").Rows

                oCmd.CommandType = CommandType.Text
                ' The placeholders are positional. The first column and the last two get literal
                ' empty strings, and the eight question marks take the eight parameters below in
                ' the order they are added, whatever their names.
                strSQL = "INSERT INTO [" & strSheetName & "$] (" & mCommon.TranslateText("Credit_Note_Reference", "").Replace(" ", "_") & "," & _
                                  mCommon.TranslateText("Supplier_Return_Note_Reference", "").Replace(" ", "_") & "," & _
                                  mCommon.TranslateText("Despatch_Reference", "").Replace(" ", "_") & "," & _
                                 mCommon.TranslateText("Product_Code", "").Replace(" ", "_") & "," & _
                                 mCommon.TranslateText("Supplier_Product_Code", "").Replace(" ", "_") & "," & _
                                   mCommon.TranslateText("IMEI", "").Replace(" ", "_") & "," & _
                                   mCommon.TranslateText("SIM_Serial", "").Replace(" ", "_") & "," & _
                                 mCommon.TranslateText("Phone_Number", "").Replace(" ", "_") & "," & _
                                 mCommon.TranslateText("Expected_Qty", "").Replace(" ", "_") & "," & _
                                 mCommon.TranslateText("Credited_Qty", "").Replace(" ", "_") & " ," & _
                                 mCommon.TranslateText("Credited_Amount", "").Replace(" ", "_") & " " & _
                                 ") VALUES ('',?,?,?,?,?,?,?,?,'','');"
                oCmd.CommandText = strSQL
                ' The command object is reused for every row, so the previous row's parameters are
                ' cleared first.
                oCmd.Parameters.Clear()
                ' ToString turns a DBNull into an empty string, and apostrophes are removed from
                ' each value before it is written.
                oCmd.Parameters.AddWithValue("@SRNRef", oDRow("SRNRef").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@DespatchRef", oDRow("DespatchRef").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@ProductCode", oDRow("ProductCode").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@SupplierProductCode", oDRow("SupplierProductCode").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@IMEI", oDRow("IMEI").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@SIMSerial", oDRow("SIMSerial").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@PhoneNumber", oDRow("PhoneNumber").ToString.Replace("'", String.Empty))
                oCmd.Parameters.AddWithValue("@ExpectedQuantity", oDRow("ExpectedQuantity").ToString.Replace("'", String.Empty))
                oCmd.ExecuteNonQuery()
            Next

            ' This message is reached only when every row was inserted. An exception part way
            ' through goes to the Catch and leaves the rows already written in the file.
            MessageBox.Show("File successfully exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' This also runs on a cancelled dialog and after a failed Open.
            oConn.Dispose()
            oCmd.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub frmSupplierCreditNotePendingExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tables(0) below relies on the supplier list being the first table of the merged lookup.
        m_dsSupplier.Merge(mCommon.LoadLookUpList(mCommon.LookupList.SupplierList))
        dsSupplier = m_dsSupplier
        Dim dvSupplier As DataView = dsSupplier.Tables(0).DefaultView
        ' Concatenating the Boolean True gives the filter text bIsActive=True, so only active
        ' suppliers are listed.
        dvSupplier.RowFilter = "bIsActive=" & True
        dvSupplier.Sort = "Name"
        With cmbSupplier
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
            ' The display and value members are set before the data source, so the binding uses
            ' Name for text and SupplierID for SelectedValue.
            .DataSource = dvSupplier
        End With
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Export stays disabled unless this search returns rows, so a failed or empty search
            ' always leaves it off.
            btnSearch.Enabled = False
            btnExport.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            mdsSearch = New DataSet
            mdsSearch = oWS.SupplierCreditNoteSearchExport(txtSupplierRef.Text.Trim, CType(cmbSupplier.SelectedValue, Integer), txtDespatchRef.Text.Trim, cSession.LogedInSiteID, cSession.DealerCode)
            ' If the returned DataSet lacks this table, Tables returns Nothing and the Catch
            ' reports the resulting exception.
            If mdsSearch.Tables("tblSupplierReturnItem").Rows.Count > 0 Then
                btnExport.Enabled = True
            Else
                mCommon.MsgBox("No records found for the selected criteria.", MsgBoxStyle.Critical, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            ' Only Search is re-enabled here; Export's state was decided by the row count above.
            btnSearch.Enabled = True
        End Try

    End Sub
End Class
