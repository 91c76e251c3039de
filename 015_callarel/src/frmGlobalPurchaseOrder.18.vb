' Exports the purchase-order grid dgvDetails to a CSV or Excel file, and fills that grid's cost,
' quantity and ASN columns from a mapping table. The grid is a parent/child list: a row whose
' bHeader cell is "True" holds a product's code, name, supplier cost and supplier, and the "False"
' rows after it hold stock, name and purchase quantity per site or order. Both exports flatten
' this into one output row per child, repeating the parent's fields, and merge each parent with
' its first child. setANSDataset rebuilds the grid first; setANSQuantityAndCost then searches it.
' Option Compare Text makes the = checks against "True" and "False" ignore case.
Option Compare Text

Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Writes one comma-separated line per exported row. Embedded commas in text fields become
    ''' spaces, because the output has no quoting to protect them.
    ''' </summary>
    Public Sub ExportTo_CSV()
        ' ------------------------------CSV EXPORT
        Cursor = Cursors.WaitCursor
        Dim sd As SaveFileDialog = New SaveFileDialog()
        Dim writer As StreamWriter = Nothing
        Try
            With sd
                .DefaultExt = "csv"
                .Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .FilterIndex = 0
            End With

            ' The dialog is created without an initial path. Cancelling ends the export before any
            ' file is opened; the Finally block also restores the cursor.
            If sd.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            Dim sExportTo As String = ""
            sExportTo = Trim(sd.FileName)

            ' The StreamWriter path constructor creates the file or overwrites an existing one.
            writer = New StreamWriter(sExportTo)
            ' IsCreateForSite changes only the sixth and seventh titles. The data written below is
            ' the same for both header sets.
            If IsCreateForSite Then
                writer.Write("Product Code,")
                writer.Write("Name,")
                writer.Write("Price,")
                writer.Write("Supplier,")
                writer.Write("Qty In Stock,")
                writer.Write("Site,")
                writer.Write("Qty / Site")

                writer.Write(vbNewLine)
            Else
                writer.Write("Product Code,")
                writer.Write("Name,")
                writer.Write("Price,")
                writer.Write("Supplier,")
                writer.Write("Qty In Stock,")
                writer.Write("Sale Order Reference,")
                writer.Write("Qty")

                writer.Write(vbNewLine)
            End If

            Dim rowCounter As Integer

            Dim parentIndex As Integer
            ' rowCounter is advanced inside the loop when a parent is merged with its child, so
            ' that child is not visited a second time.
            For rowCounter = 0 To dgvDetails.RowCount - 1
                Dim strLine As New StringBuilder()

                ' A parent row starts a new group. Its index is remembered so later children of
                ' the same group can repeat its four leading fields.
                If dgvDetails.Rows(rowCounter).Cells("bHeader").Value.ToString = "True" Then
                    parentIndex = rowCounter
                    'displays parent row
                    strLine.Append(dgvDetails.Rows(rowCounter).Cells("ProductCode").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    strLine.Append(dgvDetails.Rows(rowCounter).Cells("Name").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    ' The cost is formatted with two decimals in the current culture, and then any
                    ' comma becomes a dot. So 1234.5 becomes "1234.50", and a culture that writes
                    ' "1234,50" also ends up as "1234.50".
                    strLine.Append(Format(dgvDetails.Rows(rowCounter).Cells("SupplierCost").Value, "###0.00").ToString().Replace(",", "."))
                    strLine.Append(",")
                    strLine.Append(dgvDetails.Rows(rowCounter).Cells("SupplierName").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    ' If the next row is a child, its stock, name and quantity go on the parent's
                    ' line. A parent with no child gets a line with only its four fields and a
                    ' trailing comma.
                    If rowCounter + 1 < dgvDetails.RowCount AndAlso dgvDetails.Rows(rowCounter + 1).Cells("bHeader").Value.ToString = "False" Then
                        strLine.Append(dgvDetails.Rows(rowCounter + 1).Cells("QtyInStock").Value.ToString())
                        strLine.Append(",")
                        strLine.Append(dgvDetails.Rows(rowCounter + 1).Cells("Name").Value.ToString().Replace(",", " "))
                        strLine.Append(",")
                        strLine.Append(dgvDetails.Rows(rowCounter + 1).Cells("PurchaseQty").Value.ToString())
                        strLine.Append(",")

                        rowCounter = rowCounter + 1

                    End If

                    writer.Write(strLine.ToString())
                    writer.Write(vbNewLine)

                Else
                    'diplays child row
                    strLine.Append(dgvDetails.Rows(parentIndex).Cells("ProductCode").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    strLine.Append(dgvDetails.Rows(parentIndex).Cells("Name").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    strLine.Append(Format(dgvDetails.Rows(parentIndex).Cells("SupplierCost").Value, "###0.00").ToString().Replace(",", "."))
                    strLine.Append(",")
                    strLine.Append(dgvDetails.Rows(parentIndex).Cells("SupplierName").Value.ToString().Replace(",", " "))
                    strLine.Append(",")
                    If dgvDetails.Rows(rowCounter).Cells("bHeader").Value.ToString = "False" Then
                        strLine.Append(dgvDetails.Rows(rowCounter).Cells("QtyInStock").Value.ToString())
                        strLine.Append(",")
                        strLine.Append(dgvDetails.Rows(rowCounter).Cells("Name").Value.ToString().Replace(",", " "))
                        strLine.Append(",")
                        strLine.Append(dgvDetails.Rows(rowCounter).Cells("PurchaseQty").Value.ToString())
                        strLine.Append(",")
                    End If


                    writer.Write(strLine.ToString())
                    writer.Write(vbNewLine)
                End If
            Next

            ' The file is closed before the success message. The Finally block closes it again,
            ' which does nothing to a StreamWriter that is already closed.
            writer.Close()
            mCommon.MsgBox("Data exported successfully", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
        Finally
            If writer IsNot Nothing Then writer.Close()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds an .xls workbook through the Jet OLE DB provider. CREATE TABLE makes the sheet, and
    ''' one INSERT per output row fills it, following the same parent/child merge as the CSV export.
    ''' </summary>
    Public Sub ExportTo_Excel()
        ' ------------------------------ EXCEL EXPORT
        Cursor = Cursors.WaitCursor
        Dim filename_with_path As String
        Dim MyConnection As OleDbConnection = New OleDbConnection()
        Dim MyCommand As OleDbCommand = New OleDbCommand()
        Dim MySQL
        Dim TableName As String = "Sheet1"
        Dim sd As New SaveFileDialog

        Try
            '--------------------------------------- BUILD TABLE
            sd.Title = "Save File As..."
            sd.FileName = filename_with_path
            sd.Filter = "XLS (*.xls)|*.xls"
            sd.AddExtension = True
            sd.FilterIndex = 0

            If sd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            filename_with_path = sd.FileName

            ' Any existing file is deleted first, because CREATE TABLE for Sheet1 would otherwise
            ' hit a workbook that already has that sheet.
            If My.Computer.FileSystem.FileExists(filename_with_path) = True Then
                Kill(filename_with_path)
            End If

            ' The Jet 4.0 provider with Excel 8.0 properties treats the file path as a database.
            ' Opening the connection creates the workbook file.
            MyConnection.ConnectionString = "Data Source=" & filename_with_path & ";" & _
             "Provider=Microsoft.Jet.OLEDB.4.0;" & _
             "Extended Properties=Excel 8.0;"

            MyCommand.Connection = MyConnection
            MyConnection.Open()
            MySQL = New StringBuilder()

            If IsCreateForSite Then
                ' Column titles pass through mCommon.TranslateText, so the sheet headers can
                ' differ from the fixed English CSV headers.
                MySQL.Append("CREATE TABLE [" & TableName & "](")
                MySQL.Append("[" & mCommon.TranslateText("Product Code", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Name", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Price", "") & "] number,")
                MySQL.Append("[" & mCommon.TranslateText("Supplier", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Qty In Stock", "") & "] number,")
                MySQL.Append("[" & mCommon.TranslateText("Site", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Qty / Site", "") & "] number")
                MySQL.Append(")")
            Else
                MySQL.Append("CREATE TABLE [" & TableName & "](")
                MySQL.Append("[" & mCommon.TranslateText("Product Code", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Name", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Price", "") & "] number,")
                MySQL.Append("[" & mCommon.TranslateText("Supplier", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Qty In Stock", "") & "] number,")
                MySQL.Append("[" & mCommon.TranslateText("Sale Order Reference", "") & "] string,")
                MySQL.Append("[" & mCommon.TranslateText("Qty", "") & "] number")
                MySQL.Append(")")
            End If

            MyCommand.CommandType = CommandType.Text
            MyCommand.CommandText = MySQL.ToString()
            MyCommand.ExecuteNonQuery()

            '--------------------------------------- INSERT CONTENT
            Dim rowCounter As Integer, parentIndex As Integer
            For rowCounter = 0 To dgvDetails.RowCount - 1

                MySQL = New StringBuilder()

                'displays values on row
                MySQL.Append("INSERT INTO [" & TableName & "] VALUES (")

                ' Every value is written as a quoted literal with each single quote doubled, so a
                ' value a'b is sent as 'a''b'.
                If dgvDetails.Rows(rowCounter).Cells("bHeader").Value.ToString = "True" Then
                    parentIndex = rowCounter
                    'displays parent row
                    MySQL.Append("'")
                    MySQL.Append(dgvDetails.Rows(rowCounter).Cells("ProductCode").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(dgvDetails.Rows(rowCounter).Cells("Name").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(Format(dgvDetails.Rows(rowCounter).Cells("SupplierCost").Value, "###0.00").ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(dgvDetails.Rows(rowCounter).Cells("SupplierName").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    ' When the next row is a child, its three values complete the parent's INSERT.
                    ' rowCounter then skips that child, as in the CSV export.
                    If rowCounter + 1 < dgvDetails.RowCount AndAlso dgvDetails.Rows(rowCounter + 1).Cells("bHeader").Value.ToString = "False" Then
                        MySQL.Append(dgvDetails.Rows(rowCounter + 1).Cells("QtyInStock").Value.ToString().Replace("'", "''"))
                        MySQL.Append("','")
                        MySQL.Append(dgvDetails.Rows(rowCounter + 1).Cells("Name").Value.ToString().Replace("'", "''"))
                        MySQL.Append("','")
                        MySQL.Append(dgvDetails.Rows(rowCounter + 1).Cells("PurchaseQty").Value.ToString().Replace("'", "''"))
                        MySQL.Append("')")

                        rowCounter = rowCounter + 1

                    Else
                        ' With no child, the text ends in "','". Removing the last quote leaves
                        ' "',", so the statement finishes as "...SupplierName',NULL,NULL,NULL)"
                        ' and fills the three child columns with NULL.
                        MySQL.Remove(MySQL.Length - 1, 1)
                        MySQL.Append("NULL,NULL,NULL)")
                    End If

                Else
                    'display child row
                    MySQL.Append("'")
                    ' Later children repeat the fields of the parent at parentIndex, which was set
                    ' by the most recent header row.
                    MySQL.Append(dgvDetails.Rows(parentIndex).Cells("ProductCode").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(dgvDetails.Rows(parentIndex).Cells("Name").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(Format(dgvDetails.Rows(parentIndex).Cells("SupplierCost").Value, "###0.00").ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    MySQL.Append(dgvDetails.Rows(parentIndex).Cells("SupplierName").Value.ToString().Replace("'", "''"))
                    MySQL.Append("','")
                    If dgvDetails.Rows(rowCounter).Cells("bHeader").Value.ToString = "False" Then
                        MySQL.Append(dgvDetails.Rows(rowCounter).Cells("QtyInStock").Value.ToString().Replace("'", "''"))
                        MySQL.Append("','")
                        MySQL.Append(dgvDetails.Rows(rowCounter).Cells("Name").Value.ToString().Replace("'", "''"))
                        MySQL.Append("','")
                        MySQL.Append(dgvDetails.Rows(rowCounter).Cells("PurchaseQty").Value.ToString().Replace("'", "''"))
                        MySQL.Append("')")
                    End If

                End If

                MyCommand.CommandType = CommandType.Text
                MyCommand.CommandText = MySQL.ToString()
                ' Each row is inserted at once on the open connection. An exception stops the
                ' loop, leaves the rows already inserted in the file, and shows the message.
                MyCommand.ExecuteNonQuery()
            Next

            mCommon.MsgBox("Data exported successfully", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
        Finally
            MyConnection.Dispose()
            MyCommand.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads a selected set of sites and products into the grid, and then applies the mapped
    ''' quantities and costs. dtMap is not checked for Nothing here.
    ''' </summary>
    Private Sub setANSDataset(ByVal dtLocations As DataTable, ByVal dtProducts As DataTable, ByVal dtMap As DataTable)
        If dtLocations Is Nothing Or dtProducts Is Nothing Then Exit Sub

        ' The issuing-site selection is forced to index 1 before the grid is rebuilt.
        If cmbIssuingSite.SelectedIndex <> 1 Then
            cmbIssuingSite.SelectedIndex = 1
        End If

        ' These form fields are what the btnSiteSelect_Click handler is given to work from. They
        ' must be set before it is called.
        dtSelectedSites = dtLocations
        dtSelectedProducts = dtProducts

        ' The click handler runs with bShowSiteSelect False, and the flag is restored right after.
        ' Any branch inside the handler that depends on it sees False only for this call.
        bShowSiteSelect = False
        btnSiteSelect_Click(Nothing, Nothing)
        bShowSiteSelect = True

        ' Pending window messages are processed so the rebuilt grid is in place before the values
        ' are written into it.
        Application.DoEvents()

        setANSQuantityAndCost(dtMap)
    End Sub

    ''' <summary>
    ''' For each mapping row, scans every grid row. It sets the supplier cost on the matching
    ''' product's header rows, and the quantity, store code, product code and order number on child
    ''' rows whose site and product both match.
    ''' </summary>
    Private Sub setANSQuantityAndCost(ByVal dtMap As DataTable)
        Dim rowCtr As Integer = 0, _
            rowCount As Integer, _
            productID As String = "", _
            siteID As String = "", _
            purchaseQty As String = "", _
            cost As String = "", _
            purchaseQtyUpdated As Boolean = False, _
            costUpdated As Boolean = False, _
            rowProductID As Integer = -1, _
            rowSiteID As Integer = -1, _
            rowPurchaseQty As Integer = -1, _
            rowSupplierCost As Integer = -1, _
            rowASNStoreCode As Integer = -1, _
            rowASNProductCode As Integer = -1, _
            rowASNFileKey As Integer = -1, _
            rowASNOrderNumber As Integer = -1, _
            strStoreCode As String = "", _
            strFileKey As String = "", _
            strProductCode As String = "", _
            strOrderNumber As String

        ' Column positions come from getHeaderIndex, so the grid's column order does not have to
        ' be fixed here.
        rowSiteID = getHeaderIndex(HeaderType.SiteID)
        rowProductID = getHeaderIndex(HeaderType.ProductID)
        rowPurchaseQty = getHeaderIndex(HeaderType.PurchaseQty)
        rowSupplierCost = getHeaderIndex(HeaderType.SupplierCost)

        rowASNStoreCode = getHeaderIndex(HeaderType.ASNStoreCode)
        rowASNFileKey = getHeaderIndex(HeaderType.ASNFileKey)
        rowASNProductCode = getHeaderIndex(HeaderType.ASNProductCode)
        rowASNOrderNumber = getHeaderIndex(HeaderType.ASNOrderNumber)

        ' Select() with no filter returns all rows of dtMap, in table order.
        For Each rowData As DataRow In dtMap.Select()
            productID = rowData.Item("PID").ToString
            siteID = rowData.Item("SiteID").ToString
            purchaseQty = rowData.Item("TotQuantity").ToString
            cost = rowData.Item("SupplierCost").ToString
            purchaseQtyUpdated = False
            costUpdated = False
            strStoreCode = rowData.Item("SupplierSiteCode").ToString
            strFileKey = rowData.Item("ASNFileKey").ToString
            strProductCode = rowData.Item("ProductCode").ToString
            strOrderNumber = rowData.Item("ASNOrderNumber").ToString

            For rowCtr = 0 To dgvDetails.RowCount - 1
                ' Product IDs are compared after ToLower, so "P1" in the grid matches "p1" in the
                ' map. Double.Parse uses the current culture and throws on an empty or non-numeric
                ' cost.
                If dgvDetails.Item(rowProductID, rowCtr).Value.ToString.ToLower.Equals(productID.ToLower) AndAlso _
                    CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                    dgvDetails.Item(rowSupplierCost, rowCtr).Value = Double.Parse(cost)
                    costUpdated = True
                End If

                ' Quantity is only written to child rows. For example, a map row with PID p1 and
                ' SiteID s2 updates the child whose site is S2 under product P1, and it leaves
                ' other sites' quantities as they were.
                If dgvDetails.Item(rowSiteID, rowCtr).Value.ToString.ToLower.Equals(siteID.ToLower) AndAlso _
                    dgvDetails.Item(rowProductID, rowCtr).Value.ToString.ToLower.Equals(productID.ToLower) Then
                    If Not CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                        dgvDetails.Item(rowPurchaseQty, rowCtr).Value = Double.Parse(purchaseQty)
                        purchaseQtyUpdated = True
                    End If
                End If

                If dgvDetails.Item(rowSiteID, rowCtr).Value.ToString.ToLower.Equals(siteID.ToLower) AndAlso _
                    dgvDetails.Item(rowProductID, rowCtr).Value.ToString.ToLower.Equals(productID.ToLower) Then
                    If Not CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                        dgvDetails.Item(rowASNStoreCode, rowCtr).Value = strStoreCode
                    End If
                End If

                ' The file key is set on every child row, whatever its site or product. After the
                ' outer loop, every child holds the ASNFileKey of the last map row.
                If Not CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                    dgvDetails.Item(rowASNFileKey, rowCtr).Value = Convert.ToString(strFileKey)
                End If

                If dgvDetails.Item(rowSiteID, rowCtr).Value.ToString.ToLower.Equals(siteID.ToLower) AndAlso _
                    dgvDetails.Item(rowProductID, rowCtr).Value.ToString.ToLower.Equals(productID.ToLower) Then
                    If Not CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                        dgvDetails.Item(rowASNProductCode, rowCtr).Value = strProductCode
                    End If
                End If

                If dgvDetails.Item(rowSiteID, rowCtr).Value.ToString.ToLower.Equals(siteID.ToLower) AndAlso _
                    dgvDetails.Item(rowProductID, rowCtr).Value.ToString.ToLower.Equals(productID.ToLower) Then
                    If Not CBool(dgvDetails.Rows(rowCtr).Cells("bHeader").Value) Then
                        dgvDetails.Item(rowASNOrderNumber, rowCtr).Value = strOrderNumber
                    End If
                End If

                If purchaseQtyUpdated And costUpdated Then
                End If
            Next
        Next

        ' Repaints the grid so the values written cell by cell above are shown.
        dgvDetails.Refresh()
    End Sub
End Class
