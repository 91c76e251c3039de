' Lets the user filter products by name, department, category and site, then edit the minimum,
' maximum and minimum reorder quantities for every product at every site in one grid. SearchResult
' takes the service rows, one per product and site, and pivots them into dtResult: one row per
' product, with a block of five columns for each site. FormatGridView builds the grid columns from
' dtResult. The Paint, CellPainting, Scroll and ColumnWidthChanged handlers together draw a
' two-level header, with site names in the top half and column titles in the bottom half.
' Quantities can be typed in or pasted from the clipboard, and SaveChanges copies them back into
' dsResult and sends only the changed rows. Option Compare Text makes the string comparisons on
' column names and characters case-insensitive.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Data.DataTable
Imports System.ComponentModel
Imports System.IO
Imports Calritro.View.Common

#End Region

Public Class frmProductStockLevels

#Region "Const"
    ''' <summary>
    ''' Table names looked up in the datasets the service returns; the stock-level table is read by
    ''' SearchResult and written back by SaveChanges.
    ''' </summary>
    Private Const TBL_SITE As String = "tblSite"
    Private Const TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL As String = "tblProductSiteStockLevel"
#End Region

#Region " Private variables "

    ''' <summary>
    ''' Holds the service rows exactly as returned, one per product and site. SaveChanges writes
    ''' edits into these rows so that GetChanges yields only the rows that changed.
    ''' </summary>
    Dim dsResult As DataSet 'dataset for the result 
    ''' <summary>
    ''' The pivoted table bound to the grid. Cell edits and pastes land here first, and the
    ''' site-name band in the header is read from its first row.
    ''' </summary>
    Dim dtResult As DataTable 'datatable for the result 

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Departments must be bound before categories, because BindCategoryList filters by the
    ''' department combo's current selection.
    ''' </summary>
    Private Sub LoadLookupData()
        Try
            BindSiteList()
            BindDepartmentList()
            BindCategoryList()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the sites and puts a "Not Set" row with SiteID 0 at index 0, so the default selection
    ''' passes 0 to the search. If the service returns Nothing, the DataSource line throws and the
    ''' catch shows the message.
    ''' </summary>
    Private Sub BindSiteList()
        Try
            Dim dsSite As DataSet = oWS.SiteList(0, cSession.DealerCode)
            Dim drSite As DataRow
            If dsSite IsNot Nothing Then
                drSite = dsSite.Tables(TBL_SITE).NewRow
                drSite.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
                drSite.Item("SiteID") = 0
                dsSite.Tables(TBL_SITE).Rows.InsertAt(drSite, 0)
            End If
            With cmbSite
                .DataSource = dsSite.Tables(TBL_SITE)
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as BindSiteList: a "Not Set" entry with DepartmentID 0 comes first, and
    ''' BindCategoryList treats index 0 as "no department".
    ''' </summary>
    Private Sub BindDepartmentList()
        Try
            Dim dsDepartment As DataSet = oWS.DepartmentList(cSession.DealerCode)
            Dim drDepartment As DataRow
            If dsDepartment IsNot Nothing Then
                drDepartment = dsDepartment.Tables("tblDepartment").NewRow
                drDepartment.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
                drDepartment.Item("DepartmentID") = 0
                dsDepartment.Tables("tblDepartment").Rows.InsertAt(drDepartment, 0)
            End If
            With cmbDepartment
                .DataSource = dsDepartment.Tables("tblDepartment")
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches every category and removes, on the client, those outside the chosen department. A
    ''' bound DataTable shows its default view, which hides rows marked deleted, so the deleted
    ''' categories drop out of the combo. Runs again on every department change.
    ''' </summary>
    Private Sub BindCategoryList()
        Try
            Dim DepartmentID As Integer = 0
            ' Index 0 is the "Not Set" placeholder, so DepartmentID stays 0 and no categories are
            ' filtered out.
            If cmbDepartment.SelectedIndex > 0 Then
                DepartmentID = cmbDepartment.SelectedValue
            End If
            Dim dsCategories As DataSet = oWS.ProductCategoryTangibleList(0, 0, 0, cSession.DealerCode, False)
            If dsCategories IsNot Nothing Then
                If DepartmentID <> 0 Then
                    For Each dr As DataRow In dsCategories.Tables(0).Rows
                        If dr.Item("DepartmentID") <> DepartmentID Then
                            dr.Delete()
                        End If
                    Next
                End If
                Dim drCategory As DataRow
                ' The placeholder is added after filtering, so it survives whatever department is
                ' chosen.
                drCategory = dsCategories.Tables("tblProductCategory").NewRow
                drCategory.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
                drCategory.Item("ProductCategoryID") = 0
                dsCategories.Tables("tblProductCategory").Rows.InsertAt(drCategory, 0)
            End If
            With cmbProductCategory
                .DataSource = dsCategories.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Format gridview
    Private Sub FormatGridView(ByVal dtResult As DataTable)
        Try
            mCommon.GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .Columns.Clear()
                .ColumnHeadersHeight = 20
                .RowHeadersVisible = False
                'To increase the Column headers height to show the Two Level Header Text
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
                ' 20 × 4 gives an 80-pixel header. CellPainting draws the titles in the lower 40
                ' pixels, and dgvResults_Paint draws the site names in the upper 40.
                .ColumnHeadersHeight = .ColumnHeadersHeight * 4
                .AutoGenerateColumns = False
                ' With no rows, the grid is left with no columns at all.
                If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                    For Each column As DataColumn In dtResult.Columns
                        Dim txtResultColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
                        Select Case column.ColumnName
                            Case "ProductName"
                                txtResultColumn.HeaderText = "Product Name"
                                txtResultColumn.Name = "ProductName"
                                txtResultColumn.DataPropertyName = "ProductName"
                                txtResultColumn.ReadOnly = True
                                txtResultColumn.Width = 220
                                txtResultColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomLeft
                            Case Else
                                ' Per-site columns are named prefix_SiteID. The text before the
                                ' first underscore picks the header; for example,
                                ' "MinReorderQty_12" gives "Min Reorder Qty". ProductID has no
                                ' underscore, so it gets no binding here and is only hidden below.
                                If column.ColumnName.IndexOf("_") > 0 Then
                                    txtResultColumn.Name = column.ColumnName
                                    txtResultColumn.DataPropertyName = column.ColumnName
                                    Select Case column.ColumnName.Substring(0, column.ColumnName.IndexOf("_"))
                                        Case "MinQty"
                                            txtResultColumn.HeaderText = "Minimum Qty"
                                        Case "MaxQty"
                                            txtResultColumn.HeaderText = "Maximum Qty"
                                        Case "MinReorderQty"
                                            txtResultColumn.HeaderText = "Min Reorder Qty"
                                    End Select
                                    txtResultColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                    txtResultColumn.Width = 80
                                End If
                                'Hide the ID and name columns
                                If column.ColumnName.StartsWith("SiteID") OrElse column.ColumnName.StartsWith("ProductID") OrElse column.ColumnName.StartsWith("ProductName") OrElse column.ColumnName.StartsWith("SiteName") Then
                                    txtResultColumn.ReadOnly = True
                                    txtResultColumn.Visible = False
                                End If
                        End Select
                        dgvResults.Columns.Add(txtResultColumn)
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks each pivoted row column by column, in the order SearchResult built them: ProductID
    ''' first, then for each site SiteID, SiteName, MinReorderQty, MinQty and MaxQty. Because MaxQty
    ''' is the last column of each site block, the site ID and all three quantities for that block
    ''' are already read when the MaxQty case runs, so the compare-and-write happens there.
    ''' </summary>
    Private Sub SaveChanges()
        Try
            Dim iRowNo As Integer = 0
            Dim iMaxQty, iMinQty, iMinReorderQty, iProductID, iSiteID As Integer
            For Each dr As DataRow In dtResult.Rows
                ' Reset for each row so that values from the previous product cannot carry over.
                iMaxQty = 0
                iMinQty = 0
                iMinReorderQty = 0
                iProductID = 0
                iSiteID = 0
                For i As Integer = 0 To dr.ItemArray.Length - 1
                    If dtResult.Columns(i).ColumnName.StartsWith("MaxQty") _
                            OrElse dtResult.Columns(i).ColumnName.StartsWith("MinQty") _
                            OrElse dtResult.Columns(i).ColumnName.StartsWith("MinReorderQty") _
                             OrElse dtResult.Columns(i).ColumnName.StartsWith("SiteID") Then
                        ' Only names with an underscore reach this Substring; ProductID has none
                        ' and is handled in the ElseIf branch, where Substring with IndexOf = -1
                        ' would throw.
                        Select Case dtResult.Columns(i).ColumnName.Substring(0, dtResult.Columns(i).ColumnName.IndexOf("_"))
                            Case "MaxQty"
                                iMaxQty = IIf(IsDBNull(dr.Item(dtResult.Columns(i).ColumnName)), 0, dr.Item(dtResult.Columns(i).ColumnName))
                                If dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID).Length > 0 Then
                                    Dim drStock As DataRow = dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID)(0)
                                    ' Compares against the source row, treating DBNull as 0 on
                                    ' both sides, and writes only on a difference. Unchanged
                                    ' source rows keep their state and stay out of GetChanges.
                                    If IIf(IsDBNull(drStock.Item("MaxQty")), 0, drStock.Item("MaxQty")) <> iMaxQty _
                                            OrElse IIf(IsDBNull(drStock.Item("MinQty")), 0, drStock.Item("MinQty")) <> iMinQty _
                                            OrElse IIf(IsDBNull(drStock.Item("MinReorderQty")), 0, drStock.Item("MinReorderQty")) <> iMinReorderQty Then
                                        dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID)(0).Item("MaxQty") = iMaxQty
                                        dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID)(0).Item("MinQty") = iMinQty
                                        dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID)(0).Item("MinReorderQty") = iMinReorderQty
                                        ' Each changed row is stamped with the logged-in employee
                                        ' before it is sent.
                                        dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Select("ProductID=" & iProductID & "AND SiteID=" & iSiteID)(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    End If
                                End If
                            Case "MinQty"
                                iMinQty = IIf(IsDBNull(dr.Item(dtResult.Columns(i).ColumnName)), 0, dr.Item(dtResult.Columns(i).ColumnName))
                            Case "MinReorderQty"
                                iMinReorderQty = IIf(IsDBNull(dr.Item(dtResult.Columns(i).ColumnName)), 0, dr.Item(dtResult.Columns(i).ColumnName))
                            Case "SiteID"
                                iSiteID = IIf(IsDBNull(dr.Item(dtResult.Columns(i).ColumnName)), 0, dr.Item(dtResult.Columns(i).ColumnName))
                        End Select
                    ElseIf dtResult.Columns(i).ColumnName.StartsWith("ProductID") Then
                        Select Case dtResult.Columns(i).ColumnName
                            Case "ProductID"
                                iProductID = IIf(IsDBNull(dr.Item(dtResult.Columns(i).ColumnName)), 0, dr.Item(dtResult.Columns(i).ColumnName))
                        End Select
                    End If
                Next
                iRowNo = iRowNo + 1
            Next
            ' Sends nothing when no row changed. Only the changed rows go to the service.
            If dsResult.GetChanges IsNot Nothing Then
                oWS.ProductSiteLevelStockUpdate(dsResult.GetChanges, cSession.DealerCode)
            End If
        Catch ex As Exception
            ' Rethrown so that btnSave_Click shows the error and skips its success message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the stock rows for the chosen filters and pivots them into dtResult. The combos pass
    ''' 0 when their placeholder is selected. The pivot expects rows to be grouped by ProductID, and
    ''' every product to list the same sites in the same order as the first product. A site missing
    ''' from the first product's columns makes the column lookup throw, and the catch reports it.
    ''' </summary>
    Private Sub SearchResult()
        Try
            dtResult = New DataTable
            dsResult = oWS.ProductSiteLevelStockSearch(txtProductName.Text.Trim(), cmbDepartment.SelectedValue, cmbProductCategory.SelectedValue, _
                                                       cmbSite.SelectedValue, cSession.DealerCode)
            If dsResult IsNot Nothing AndAlso dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL) IsNot Nothing Then
                ' Add columns
                Dim dRow As DataRow
                Dim iProductID As Integer = 0
                Dim dCol As New DataColumn
                Dim bLoadHeader As Boolean = False
                ' First pass builds the columns from the first product's rows only. The first row
                ' adds ProductID, ProductName and one site block; each later row of the same
                ' product adds another site block; the first change of product exits. Example:
                ' rows (P5,S1),(P5,S2),(P9,S1) give ProductID, ProductName, then
                ' SiteID_1…MaxQty_1, then SiteID_2…MaxQty_2.
                For Each dr As DataRow In dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Rows
                    ' iProductID starts at 0, so the first row always takes the Else branch unless
                    ' its ProductID is 0.
                    If iProductID = dr("ProductID") Then
                        dtResult.Columns.Add(String.Format("SiteID_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("SiteName_{0}", dr("SiteID").ToString), Type.GetType("System.String"))
                        dtResult.Columns.Add(String.Format("MinReorderQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("MinQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("MaxQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                    Else
                        If bLoadHeader Then Exit For
                        dtResult.Columns.Add("ProductID", Type.GetType("System.Int32"))
                        dtResult.Columns.Add("ProductName", Type.GetType("System.String"))
                        dtResult.Columns.Add(String.Format("SiteID_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("SiteName_{0}", dr("SiteID").ToString), Type.GetType("System.String"))
                        dtResult.Columns.Add(String.Format("MinReorderQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("MinQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        dtResult.Columns.Add(String.Format("MaxQty_{0}", dr("SiteID").ToString), Type.GetType("System.Int32"))
                        bLoadHeader = True
                    End If
                    iProductID = dr.Item("ProductID")
                Next
                iProductID = 0
                ' Second pass fills the data. A change of ProductID starts a new row and adds it
                ' to the table at once; later rows of that product fill their site block in that
                ' same row. DBNull quantities become 0.
                For Each dr As DataRow In dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Rows
                    If iProductID = dr("ProductID") Then
                        dRow.Item(String.Format("SiteID_{0}", dr("SiteID").ToString)) = dr.Item("SiteID")
                        dRow.Item(String.Format("SiteName_{0}", dr("SiteID").ToString)) = dr.Item("SiteName")
                        dRow.Item(String.Format("MinReorderQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MinReorderQty")), 0, dr.Item("MinReorderQty"))
                        dRow.Item(String.Format("MinQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MinQty")), 0, dr.Item("MinQty"))
                        dRow.Item(String.Format("MaxQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MaxQty")), 0, dr.Item("MaxQty"))
                    Else
                        dRow = dtResult.NewRow
                        dRow.Item("ProductID") = dr.Item("ProductID")
                        dRow.Item("ProductName") = dr.Item("ProductName")
                        dRow.Item(String.Format("SiteID_{0}", dr("SiteID").ToString)) = dr.Item("SiteID")
                        dRow.Item(String.Format("SiteName_{0}", dr("SiteID").ToString)) = dr.Item("SiteName")
                        dRow.Item(String.Format("MinReorderQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MinReorderQty")), 0, dr.Item("MinReorderQty"))
                        dRow.Item(String.Format("MinQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MinQty")), 0, dr.Item("MinQty"))
                        dRow.Item(String.Format("MaxQty_{0}", dr("SiteID").ToString)) = IIf(IsDBNull(dr.Item("MaxQty")), 0, dr.Item("MaxQty"))
                        dtResult.Rows.Add(dRow)
                    End If
                    iProductID = dr.Item("ProductID")
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Pastes clipboard values into the grid starting at the current cell. False (paste to this
    ''' column) writes the first field of each clipboard line into the current column and moves down
    ''' one row per line. True (paste to this row) spreads the fields of each line across the
    ''' columns of the current row. Every value is filtered through RepalceEx, stripped of the
    ''' currency symbol, and written only if it is numeric. The catch only restores the cursor.
    ''' </summary>
    Private Sub PasteRows(Optional ByVal PasteRows As Boolean = False)
        Try
            Dim intCurrentRowIndex As Integer = dgvResults.CurrentCell.RowIndex
            Dim intCurrentColumnIndex As Integer = dgvResults.CurrentCell.ColumnIndex
            Dim DataObj As IDataObject = Clipboard.GetDataObject()

            Me.Cursor = cSession.BusyMousePointer
            ' CSV data is preferred; otherwise the plain-text branch below is used.
            If DataObj.GetDataPresent(DataFormats.CommaSeparatedValue) Then

                Using CSVReader As New StreamReader(CType(DataObj.GetData(DataFormats.CommaSeparatedValue, True), Stream))
                ' Reading continues while Peek returns a character code above zero.
                While CSVReader.Peek > 0

                    Dim CSVLine As String = CSVReader.ReadLine
                    If PasteRows = False Then

                        ' Stops once the target row runs past the last grid row.
                        If intCurrentRowIndex + 1 > dgvResults.Rows.Count Then Exit While
                        ' Quoted commas are merged first, so Split(",") yields one entry per CSV
                        ' field.
                        Dim CSVLine_Split As String = SplitDelimitedLine(CSVLine, ",", Chr(34))
                        Dim CSVLine_Split_Each() As String = Split(CSVLine_Split, ",")
                        If dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).ReadOnly = False Then
                            Dim strDummy As String = ""
                            strDummy = RepalceEx(CSVLine_Split_Each(0).ToString)
                            strDummy = Replace(strDummy.ToString, cSession.CurrencySymbol, "")
                            If IsNumeric(strDummy) Then
                                dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).Value = strDummy
                                dgvResults.CurrentCell = dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex)
                            End If
                        End If
                    Else
                        Dim CSVLine_Split As String = SplitDelimitedLine(CSVLine, ",", Chr(34))
                        Dim CSVLine_Split_Each() As String = Split(CSVLine_Split, ",")
                        Dim iColumn As Integer = 0
                        ' Each line starts again at the column that was current.
                        Dim iSaveColumnIndex As Integer = intCurrentColumnIndex
                        For iColumn = 0 To CSVLine_Split_Each.Length - 1
                            If iSaveColumnIndex <= dgvResults.Columns.Count - 1 Then
                                ' A read-only cell here is the hidden SiteID of the next site
                                ' block. Adding 2 skips it and its SiteName. Example: after
                                ' writing MaxQty_1 at column 6, the index becomes 7 (SiteID_2),
                                ' which is read-only, so it jumps to 9 (MinReorderQty_2).
                                If dgvResults.Rows(intCurrentRowIndex).Cells(iSaveColumnIndex).ReadOnly = True Then
                                    iSaveColumnIndex += 2
                                End If

                                If Not dgvResults.Rows(intCurrentRowIndex).Cells(iSaveColumnIndex) Is Nothing Then
                                    If dgvResults.Rows(intCurrentRowIndex).Cells(iSaveColumnIndex).ReadOnly = False Then
                                        Dim strDummy As String = ""
                                        strDummy = RepalceEx(CSVLine_Split_Each(iColumn).ToString)
                                        strDummy = Replace(strDummy.ToString, cSession.CurrencySymbol, "")
                                        If IsNumeric(strDummy) Then
                                            dgvResults.Rows(intCurrentRowIndex).Cells(iSaveColumnIndex).Value = strDummy
                                            dgvResults.CurrentCell = dgvResults.Rows(intCurrentRowIndex).Cells(iSaveColumnIndex)
                                        End If
                                    End If
                                    iSaveColumnIndex += 1
                                End If
                            Else
                                Exit For
                            End If
                        Next
                    End If
                    ' Advances the row in both modes, so a multi-line paste to this row fills
                    ' successive rows, each starting at the same column.
                    intCurrentRowIndex += 1
                End While
                End Using
            Else
                ' It must be text that was copied
                Dim strDummy As IDataObject
                strDummy = Clipboard.GetDataObject()
                With strDummy
                    If .GetDataPresent(DataFormats.Text) = True Then
                        Dim strData As String = strDummy.GetData(DataFormats.Text)
                        ' Splitting on carriage return alone leaves a line feed at the start of
                        ' every piece after the first; the Substring(1) calls below drop it.
                        Dim strArr() As String = strData.Split(Chr(13))
                        Dim RowsCopied As Integer = 0
                        For Each Str As String In strArr
                            If PasteRows = False Then
                                If intCurrentRowIndex + 1 > dgvResults.Rows.Count Then Exit For
                                If RowsCopied > 0 Then Str = Str.Substring(1)
                                If dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).ReadOnly = False Then
                                    Dim strDummy1 As String = ""
                                    strDummy1 = RepalceEx(Str.ToString)
                                    strDummy1 = Replace(strDummy1.ToString, cSession.CurrencySymbol, "")
                                    If IsNumeric(strDummy1) Then
                                        dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).Value = strDummy1
                                        dgvResults.CurrentCell = dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex)
                                    End If
                                End If
                                intCurrentRowIndex += 1
                            Else
                                ' In plain-text mode each line is a single value. Row paste
                                ' therefore moves one column per line instead of one row per line,
                                ' with the same skip of 2 over read-only cells.
                                If intCurrentColumnIndex + 1 > dgvResults.Columns.Count Then Exit For
                                If dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).ReadOnly = True Then intCurrentColumnIndex += 2
                                If RowsCopied > 0 Then Str = Str.Substring(1)
                                If dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).ReadOnly = False Then
                                    Dim strDummy1 As String = ""
                                    strDummy1 = RepalceEx(Str.ToString)
                                    strDummy1 = Replace(strDummy1.ToString, cSession.CurrencySymbol, "")
                                    If IsNumeric(strDummy1) Then
                                        dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex).Value = strDummy1
                                        dgvResults.CurrentCell = dgvResults.Rows(intCurrentRowIndex).Cells(intCurrentColumnIndex)
                                    End If
                                End If
                                intCurrentColumnIndex += 1
                            End If
                            RowsCopied += 1
                        Next
                    End If
                End With
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Walks the line one character at a time and returns the fields joined by commas. The
    ''' qualifier toggles a quoted state and is itself dropped. Outside quotes, a delimiter ends the
    ''' field. Inside quotes, the first delimiter is dropped, and a second one (DelimCount &gt; 1)
    ''' forces a split. Example: "1,234",5 becomes 1234,5, so a number with thousand separators
    ''' stays one field.
    ''' </summary>
    Private Function SplitDelimitedLine(ByVal CurrentLine As String, ByVal Delimiter As String, ByVal Qualifier As String) As String
        Dim ColStr As Char
        Dim mCol As New Collection
        Dim OutPut As String = ""
        Dim DelimCount As Integer = 0
        Dim DelimNext As Boolean = True
        Dim j As Integer = 0
        Dim CurWord As String = ""
        Dim kk As Integer
        For kk = 1 To Len(CurrentLine)
            ColStr = Mid$(CurrentLine, kk, 1)
            ' The qualifier is tested before the delimiter, so a character matching both is
            ' treated as a quote.
            Select Case ColStr
                Case Qualifier
                    If DelimNext Then
                        DelimNext = False
                    Else
                        DelimNext = True
                    End If
                Case Delimiter
                    DelimCount += 1
                    If DelimCount > 1 Then
                        DelimNext = True
                    End If
                    If DelimNext = True Then
                        OutPut = OutPut & CurWord & ","
                        CurWord = ""
                        j = j + 1
                        DelimCount = 0
                    End If
                Case Else
                    CurWord = CurWord & ColStr
            End Select
        Next kk
        ' The text after the last delimiter is appended without a trailing comma.
        OutPut = OutPut & CurWord
        Return OutPut
    End Function

    'To replace characters
    Private Function RepalceEx(ByVal str As String) As String
        Try
            Dim strReturn As String = ""
            Dim chrCurrent As Char
            Dim strAllowedChars As String = "123456789.0-" & cSession.CurrencySymbol
            For i As Integer = 1 To Len(str)
                chrCurrent = Mid$(str, i, 1)
                If InStr(strAllowedChars, chrCurrent.ToString, CompareMethod.Text) > 0 Then
                    strReturn = strReturn & chrCurrent.ToString
                Else
                    strReturn = strReturn & " "
                End If
            Next
            Return strReturn
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Form events"

    Private Sub frmProductStockLevels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadLookupData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmProductStockLevels_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Both tables are disposed on close, whether or not a search ran.
            If dsResult IsNot Nothing Then dsResult.Dispose()
            If dtResult IsNot Nothing Then dtResult.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws the top half of the header as one band per site, with the site name read from the
    ''' first data row. Columns 0–3 are ProductID, ProductName and the first hidden SiteID and
    ''' SiteName, so the first band starts at column 4 (MinReorderQty). It spans that column plus
    ''' twice the width of column iCol+2 (MaxQty), which covers all three visible quantity columns.
    ''' </summary>
    Private Sub dgvResults_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvResults.Paint
        Try
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                Dim arrlstSiteName As ArrayList = New ArrayList
                Dim dr As DataRow = dtResult.Rows(0)
                For Each col As DataColumn In dtResult.Columns
                    If col.ColumnName.StartsWith("SiteName") Then
                        arrlstSiteName.Add(dr(col.ColumnName).ToString)
                    End If
                Next
                Dim iIndex As Integer = 0
                For iCol As Integer = 4 To dtResult.Columns.Count - 1
                    Dim colHeaderBounds As Rectangle = dgvResults.GetCellDisplayRectangle(iCol, -1, True)
                    Dim wid As Integer = dgvResults.GetCellDisplayRectangle(iCol + 2, -1, True).Width
                    ' Inset by 1 pixel on each side so the border sits inside the header. With
                    ' three 80-pixel columns the width is 80 + 160 − 2 = 238, and the height is 80
                    ' / 2 − 2 = 38.
                    colHeaderBounds.X = colHeaderBounds.X + 1
                    colHeaderBounds.Y = colHeaderBounds.Y + 1
                    colHeaderBounds.Width = colHeaderBounds.Width + (wid * 2) - 2
                    colHeaderBounds.Height = (colHeaderBounds.Height / 2) - 2
                    Using bgBrush As New SolidBrush(dgvResults.ColumnHeadersDefaultCellStyle.BackColor)
                        e.Graphics.FillRectangle(bgBrush, colHeaderBounds)
                    End Using
                    ControlPaint.DrawBorder(e.Graphics, colHeaderBounds, Color.RoyalBlue, ButtonBorderStyle.Solid)
                    Using format As New StringFormat, fgBrush As New SolidBrush(dgvResults.ColumnHeadersDefaultCellStyle.ForeColor)
                        format.Alignment = StringAlignment.Center
                        format.LineAlignment = StringAlignment.Center
                        e.Graphics.DrawString(CType(arrlstSiteName.Item(iIndex), String), _
                                        dgvResults.ColumnHeadersDefaultCellStyle.Font, fgBrush, _
                                        colHeaderBounds, format)
                    End Using
                    ' Together with the loop's own step of 1 this advances 5 columns, one site
                    ' block. Example: 4, then 9, then 14, matching the MinReorderQty column of
                    ' each site and the site name at iIndex 0, 1, 2.
                    iCol = iCol + 4
                    iIndex += 1
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Search
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Order matters: the grid is unbound before FormatGridView clears and rebuilds its
            ' columns, then bound to the new dtResult.
            Cursor = Cursors.WaitCursor
            SearchResult()
            dgvResults.DataSource = Nothing
            FormatGridView(dtResult)
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                dgvResults.DataSource = dtResult
            Else
                MessageBox.Show("No search result found.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Save runs only after a search has returned rows. The success message is reached only
            ' if SaveChanges does not throw.
            If dsResult IsNot Nothing AndAlso dsResult.Tables(TBL_PRODUCT_SITE_LEVEL_STOCK_LEVEL).Rows.Count > 0 Then
                Cursor = Cursors.WaitCursor
                SaveChanges()
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The site bands are painted by hand, so a width change only redraws the top half of the
    ''' header area, where the bands sit.
    ''' </summary>
    Private Sub dgvResults_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvResults.ColumnWidthChanged
        Dim r As Rectangle = Me.dgvResults.DisplayRectangle
        r.Height = Me.dgvResults.ColumnHeadersHeight / 2
        Me.dgvResults.Invalidate(r)
    End Sub

    Private Sub dgvResults_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvResults.CellPainting
        'Paints the column header text in the lower half of the header
        If e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then
            Dim r2 As Rectangle = e.CellBounds
            r2.Y = r2.Y + e.CellBounds.Height / 2
            r2.Height = e.CellBounds.Height / 2
            e.PaintBackground(r2, True)
            e.PaintContent(r2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Horizontal scrolling moves the columns, so the top header half is invalidated to redraw the
    ''' bands in their new positions.
    ''' </summary>
    Private Sub dgvResults_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvResults.Scroll
        Dim r As Rectangle = Me.dgvResults.DisplayRectangle
        r.Height = Me.dgvResults.ColumnHeadersHeight / 2
        Me.dgvResults.Invalidate(r)
    End Sub

    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResults.DataError
        Try
            Dim strHeaderText As String = dgvResults.Columns(e.ColumnIndex).HeaderText
            ' Columns are matched by the header texts set in FormatGridView, so changing those
            ' texts changes which columns show this numeric-value message.
            If strHeaderText.StartsWith("Minimum") OrElse strHeaderText.StartsWith("Maximum") OrElse strHeaderText.StartsWith("Min Reorder") Then
                MessageBox.Show(String.Format("Please enter a numeric value for {0}.", strHeaderText), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds categories so that only the chosen department's categories are offered.
    ''' </summary>
    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            BindCategoryList()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' MultiSelect is switched on only for the select-all copy and then restored to the single
    ''' selection set in FormatGridView. Header text is included in the copied data.
    ''' </summary>
    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            Cursor = Cursors.WaitCursor
            dgvResults.MultiSelect = True
            dgvResults.SelectAll()
            dgvResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Clipboard.SetDataObject(Me.dgvResults.GetClipboardContent(), True)
            dgvResults.ClearSelection()
            dgvResults.MultiSelect = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to paste when the current column is the one the grid is sorted by. Otherwise it
    ''' pastes along the row. Any exception is swallowed.
    ''' </summary>
    Private Sub PasteToThisRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToThisRowToolStripMenuItem.Click
        Try
            Dim dataGridcolumn As DataGridViewColumn = dgvResults.SortedColumn
            If Not dataGridcolumn Is Nothing Then
                If dataGridcolumn.Name = dgvResults.Columns(dgvResults.CurrentCell.ColumnIndex).Name Then
                    MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            PasteRows(True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sorted-column check as the row paste, then pastes down the current column.
    ''' </summary>
    Private Sub PastToThisColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToThisColumnToolStripMenuItem.Click
        Try
            Dim dataGridcolumn As DataGridViewColumn = dgvResults.SortedColumn
            If Not dataGridcolumn Is Nothing Then
                If dataGridcolumn.Name = dgvResults.Columns(dgvResults.CurrentCell.ColumnIndex).Name Then
                    MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            PasteRows()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current cell to the right-clicked cell so that PasteRows starts there, and offers
    ''' the paste menu only on editable quantity cells.
    ''' </summary>
    Private Sub dgvResults_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgvResults.CellContextMenuStripNeeded
        Try
            dgvResults.CurrentCell = dgvResults(e.ColumnIndex, e.RowIndex)
            If dgvResults.CurrentCell.ReadOnly = False Then
                e.ContextMenuStrip = CMpaste
            Else
                e.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region
End Class
