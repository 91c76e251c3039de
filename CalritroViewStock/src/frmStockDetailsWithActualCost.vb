' Shows goods-received batches for one product at one site with their actual cost. The user can
' expand a batch into per-location rows and export trackable-level detail to CSV. Load fetches the
' summary from the web service and adds one blank grid row per record, and the RowsAdded handler
' fills each new row from the shared dtView table. Clicking the column 0 glyph swaps dtView for
' that batch's location detail, sets mbRefreshing and the row range, then inserts child rows that
' RowsAdded fills in detail mode. Clicking column 6 fetches detail for the row's GRN and location
' and writes it through CsvField.
Imports Calritro.View.Common

Public Class frmStockDetailsWithActualCost
#Region "Structures"
    ''' <summary>
    ''' Groups the site, product and item status values that also key the service calls below.
    ''' </summary>
    Public Structure StockSummary
        Public SiteID As Integer
        Public ProductID As Integer
        Public ItemStaus As Integer
    End Structure
#End Region

#Region "Variables"
    ''' <summary>
    ''' Glyphs for column 0: PLUS marks a collapsed batch, MINUS an expanded one and BLANK a child
    ''' location row. The click handler decides by the cell's Tag string, not by which image is
    ''' shown.
    ''' </summary>
    Private PLUS As New Bitmap(WinResourceFile.ss_sub_plus_16)
    Private MINUS As New Bitmap(WinResourceFile.ss_sub_minus_16)
    Private BLANK As New Bitmap(WinResourceFile.blank)
    Private FontNormal As New Font("Tahoma", 7)
    Private FontBold As New Font("Tahoma", 7, FontStyle.Bold)
    Private iProductID As Integer
    Private iSiteID As Integer
    Private iItemStatus As Integer
    ''' <summary>
    ''' Inclusive grid index range of the child rows inserted so far during an expand; RowsAdded
    ''' walks it to pick which detail record the newest row receives.
    ''' </summary>
    Private miFromRowIndex As Integer
    Private miToRowIndex As Integer
    ''' <summary>
    ''' dsResults starts as the summary dataset, but TableToView replaces it with each fetched
    ''' detail dataset. dtView is the table RowsAdded reads from: the summary during load, and the
    ''' clicked batch's detail after an expand click.
    ''' </summary>
    Private dsResults As DataSet
    Private dtView As DataTable
    ''' <summary>
    ''' -1 means no batch row has been clicked yet.
    ''' </summary>
    Private miClickedRow As Integer = -1
    ''' <summary>
    ''' False makes RowsAdded fill a summary row indexed by grid row; True makes it fill a child
    ''' location row, and RowsAdded clears it afterwards.
    ''' </summary>
    Private mbRefreshing As Boolean = False
#End Region

#Region "Methods"
    ''' <summary>
    ''' Only stores the filter values; nothing is fetched until Load.
    ''' </summary>
    Public Sub New(ByVal ItemStatus As Integer, ByVal SiteID As Integer, ByVal ProductID As Integer)
        MyBase.New()
        InitializeComponent()
        Me.iItemStatus = ItemStatus
        Me.iSiteID = SiteID
        Me.iProductID = ProductID
    End Sub
#End Region

#Region "Form Handlers"
    Private Sub frmStockDetailsWithActualCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mCommon.GridStyling(dgvDetails)
            dgvDetails.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' dtView must be set before any row is added, because each Add below triggers
            ' RowsAdded, which reads dtView by the new row's index.
            dsResults = Common.Common.oWS.StockActualCostSummaryWithGrn(iSiteID, iProductID, iItemStatus, cSession.DealerCode)
            dtView = dsResults.Tables("tblStockWithActualCost")

            If Not dsResults Is Nothing Then
                If Not dsResults.Tables("tblStockWithActualCost") Is Nothing AndAlso dsResults.Tables("tblStockWithActualCost").Rows.Count > 0 Then
                    Dim RowIndex As Integer
                    For Each row As DataRow In dsResults.Tables("tblStockWithActualCost").Rows
                        RowIndex = 0
                        ' Adds an empty row; RowsAdded fills grid row n from dtView row n, so grid
                        ' order matches table order.
                        dgvDetails.Rows.Add(New DataGridViewRow)
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fires once per appended or inserted row, both during Load and during an expand.
    ''' </summary>
    Private Sub dgvDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvDetails.RowsAdded
        Try
            Dim RowIndex As Integer = 0
            Dim dgvr As DataGridViewRow = dgvDetails.Rows(e.RowIndex)
            Dim dgvc As New DataGridViewTextBoxCell
            If miClickedRow >= 0 Then
                dgvc = dgvDetails.Rows(miClickedRow).Cells(1)
            End If
            Dim dgvp As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)
            ' Summary mode: the grid row index is used directly as the dtView row index, which
            ' holds while rows are appended in table order at load.
            If mbRefreshing = False Then
                dgvp.Value = PLUS
                ' The EXPAND tag is what the click handler checks to expand this row.
                dgvp.Tag = "EXPAND"

                dgvr.Cells(1).Value = dtView.Rows(e.RowIndex)("Reference")
                dgvr.Cells(1).Tag = dtView.Rows(e.RowIndex)("Reference")
                dgvr.Cells(1).Style.Font = FontBold

                dgvr.Cells(2).Value = dtView.Rows(e.RowIndex)("DateReceived")
                dgvr.Cells(2).Tag = dtView.Rows(e.RowIndex)("DateReceived")
                dgvr.Cells(2).Style.Font = FontBold
                dgvr.Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleRight

                dgvr.Cells(3).Value = dtView.Rows(e.RowIndex)("Qty")
                dgvr.Cells(3).Tag = dtView.Rows(e.RowIndex)("Qty")
                dgvr.Cells(3).Style.Font = FontBold
                dgvr.Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The shown value carries the currency symbol, while Tag keeps the raw cost.
                dgvr.Cells(4).Value = cSession.CurrencySymbol & dtView.Rows(e.RowIndex)("ActualCost")
                dgvr.Cells(4).Tag = dtView.Rows(e.RowIndex)("ActualCost")
                dgvr.Cells(4).Style.Font = FontBold
                dgvr.Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleRight

                dgvr.Cells(5).Value = dtView.Rows(e.RowIndex)("Stockage")
                dgvr.Cells(5).Tag = dtView.Rows(e.RowIndex)("Stockage")
                dgvr.Cells(5).Style.Font = FontBold
                dgvr.Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                dgvr.Cells(6).Value = "Export"
                dgvr.Cells(6).Tag = "Export"
                dgvr.Cells(6).Style.Font = FontBold


                ' The expand and export clicks read GRNID back from column 7's Tag.
                dgvr.Cells(7).Value = dtView.Rows(e.RowIndex)("GRNID")
                dgvr.Cells(7).Tag = dtView.Rows(e.RowIndex)("GRNID")
                dgvr.Cells(7).Style.Font = FontBold

            ElseIf mbRefreshing = True Then
                RowIndex = 0
                ' The loop writes every record in the range into the same new row, so the last
                ' write wins. With a batch at grid row 4, the first insert has range 5 to 5 and
                ' gets record 0; the second has range 5 to 6 and ends with record 1. So the row at
                ' 4 + k holds detail record k - 1.
                For f As Integer = Me.miFromRowIndex To Me.miToRowIndex
                    dgvp.Value = BLANK
                    ' The BLANK tag makes the click handler ignore the glyph on child rows.
                    dgvp.Tag = "BLANK"
                    '=================================================
                    '                   Reference
                    '=================================================
                    dgvr.Cells(1).Value = ("     " + dtView.Rows(RowIndex)("LocationName"))
                    dgvr.Cells(1).Tag = dtView.Rows(RowIndex)("LocationName")
                    '=================================================
                    '                   Qty
                    '=================================================
                    dgvr.Cells(3).Value = dtView.Rows(RowIndex)("Qty")
                    dgvr.Cells(3).Tag = dtView.Rows(RowIndex)("Qty")
                    dgvr.Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    '=================================================
                    '                   Export
                    '=================================================
                    dgvr.Cells(6).Value = "Export"
                    dgvr.Cells(6).Tag = "Export"
                    '================================================
                    '                  GRN ID
                    '================================================
                    dgvr.Cells(7).Value = dtView.Rows(RowIndex)("GRNID")
                    dgvr.Cells(7).Tag = dtView.Rows(RowIndex)("GRNID")
                    dgvr.Cells(7).Style.Font = FontBold
                    '================================================
                    '              Location ID
                    '================================================
                    dgvr.Cells(8).Value = dtView.Rows(RowIndex)("LocationID")
                    ' Column 8's Tag supplies the location to the export; only child rows set it.
                    dgvr.Cells(8).Tag = dtView.Rows(RowIndex)("LocationID")
                    dgvr.Cells(8).Style.Font = FontBold
                    '================================================
                    '              Location Name
                    '================================================
                    dgvr.Cells(9).Value = dtView.Rows(RowIndex)("LocationName")
                    dgvr.Cells(9).Tag = dtView.Rows(RowIndex)("LocationName")
                    dgvr.Cells(9).Style.Font = FontBold

                    RowIndex += 1
                Next
                ' Cleared here, so the click handler must set it again before each insert.
                mbRefreshing = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            ' Header clicks report row -1.
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = 0 Then
                Dim RowIndex As Integer = 0
                Dim dgrText As DataGridViewTextBoxCell = dgvDetails.Rows(e.RowIndex).Cells(7)
                Dim dgrImage As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)
                ' Child rows carry BLANK, so only summary rows expand or collapse.
                If Not dgrImage.Tag Is Nothing AndAlso dgrImage.Tag <> "BLANK" Then
                    miClickedRow = e.RowIndex
                    If Not dgrText.Tag Is Nothing Then
                        ' Fetches the clicked batch's per-location rows and makes them the table
                        ' RowsAdded reads; Nothing means the fetch failed and the error was
                        ' already shown.
                        dtView = TableToView(iSiteID, iProductID, CInt(dgrText.Tag), iItemStatus)
                        If dtView Is Nothing Then Exit Sub
                        RowIndex = dtView.Rows.Count
                        If RowIndex > 0 Then
                            If dgrImage.Tag = "EXPAND" Then
                                dgrImage.Value = MINUS
                                dgrImage.Tag = "COLLAPS"
                                ' From starts just below the clicked row and To is advanced before
                                ' each insert, so each new row goes directly below the previous
                                ' child.
                                Me.miFromRowIndex = e.RowIndex + 1
                                Me.miToRowIndex = e.RowIndex
                                For f As Integer = 0 To RowIndex - 1
                                    Me.miToRowIndex += 1
                                    ' Set inside the loop because RowsAdded clears it after
                                    ' filling each row.
                                    Me.mbRefreshing = True
                                    dgvDetails.Rows.Insert(miToRowIndex, New DataGridViewRow)
                                Next
                            Else
                                ' Removing at the same index repeatedly works because the rows
                                ' below shift up. The count removed is the detail count just
                                ' fetched, so it must equal what was inserted on expand.
                                miToRowIndex = e.RowIndex + 1
                                For f As Integer = 0 To RowIndex - 1
                                    dgvDetails.Rows.RemoveAt(Me.miToRowIndex)
                                Next
                                dgrImage.Value = PLUS
                                dgrImage.Tag = "EXPAND"
                            End If
                        End If
                    End If
                End If
            ElseIf e.ColumnIndex = 6 Then
                Dim sfdResult As New SaveFileDialog
                Dim GRNID As DataGridViewTextBoxCell = dgvDetails.Rows(e.RowIndex).Cells(7)
                Dim LocationID As DataGridViewTextBoxCell = dgvDetails.Rows(e.RowIndex).Cells(8)

                ' The service call runs before the save dialog, even if the user then cancels. On
                ' a summary row column 8 is never filled, so its Tag is Nothing and CInt turns it
                ' into 0.
                Dim dsResult As DataSet = Common.Common.oWS.StockActualCostTrackableLevelDetail(iSiteID, iProductID, CInt(GRNID.Tag), CInt(LocationID.Tag), iItemStatus, cSession.DealerCode)

                With sfdResult
                    .DefaultExt = "txt"
                    .Filter = "CSV files (*.csv)|*.csv"
                    .FilterIndex = 1
                End With

                If sfdResult.ShowDialog = DialogResult.Cancel Then
                    Exit Sub
                Else
                    Dim TrimmedFileName As String = Trim(sfdResult.FileName)
                    Dim sw As New System.IO.StreamWriter(TrimmedFileName)
                    ' The header names six columns, matching the six fields per record that the
                    ' loop below separates.
                    sw.WriteLine(mCommon.TranslateText("Trackable Number", "") & ", " & mCommon.TranslateText("Actual Cost", "") & ", " & mCommon.TranslateText("Date of GRN", "") & ", " & mCommon.TranslateText("Product Department", "") & ", " & mCommon.TranslateText("Location", "") & ", " & mCommon.TranslateText("Bin/Bulk", ""))
                    'With grid headings as first line in excel file write records to text file. 
                    For Each row As DataRow In dsResult.Tables(0).Rows
                        Dim intColumn As Integer = 0
                        For Each col As DataColumn In dsResult.Tables(0).Columns
                            sw.Write(CsvField(row(intColumn)))
                            ' A comma follows every field except index 5, so a six-column record
                            ' ends without a trailing comma.
                            If intColumn <> 5 Then
                                sw.Write(",")
                            End If
                            intColumn = intColumn + 1 'increment intColumn
                        Next
                        ' Each record ends with the writer's newline.
                        sw.Write(sw.NewLine)
                    Next

                    sw.Close()
                    MessageBox.Show("Exported Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first table of the detail dataset for one GRN, or Nothing after showing the
    ''' error. It replaces the form-level dsResults, so later calls clone the schema of the last
    ''' detail result.
    ''' </summary>
    Private Function TableToView(ByVal SiteID As Integer, ByVal ProductID As Integer, ByVal GRNID As Integer, ByVal iItemStatus As Integer) As DataTable
        Try
            Dim dtColoured As New DataTable
            If dtColoured.Columns.Count = 0 Then
                ' A new DataTable has no columns, so the schema is cloned from the current
                ' dsResults; the clone carries no rows.
                dtColoured = dsResults.Tables(0).Clone
            End If
            ' Because the clone is empty, Select finds no row for the GRN and the detail is
            ' fetched from the service.
            If Not dtColoured Is Nothing AndAlso dtColoured.Select("GRNID=" & GRNID).Length = 0 Then
                ' Uses the form's site and product fields, not the SiteID and ProductID
                ' parameters; item status comes from the parameter, which shadows the field of the
                ' same name.
                dsResults = Common.Common.oWS.StockActualCostDetailWithLocation(iSiteID, iProductID, GRNID, iItemStatus, cSession.DealerCode)
                dtColoured.Merge(dsResults.Tables(0))
            Else
                dsResults.Tables.Clear()
                dsResults.Merge(dtColoured.Select("GRNID=" & GRNID))
            End If
            Return dsResults.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Quotes a value only when it holds a comma, quote, CR or LF, doubling inner quotes: a,"b
    ''' becomes "a,""b"". Other values are written as they are, and Nothing or DBNull becomes an
    ''' empty string.
    ''' </summary>
    Private Function CsvField(ByVal value As Object) As String
        Dim s As String = Convert.ToString(value)
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & s.Replace("""", """""") & """"
        End If
        Return s
    End Function

#End Region


End Class
