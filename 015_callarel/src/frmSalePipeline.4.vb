' Shows a sale-pipeline gross-profit table in a detail grid and a one-row summary grid.
' btnSearch_Click fetches results from the web service for the chosen channel, adds one blank
' detail row per row of tblSalePipeLineSearch, then fills the summary row with running totals and
' GPCategory tags. Clicking the image column of a detail row expands it by inserting one blank row
' per employee record from TableToView, or collapses it by removing them. Clicking a tagged value
' cell in either grid opens frmSalePipeLineDetail for that cell's channel, employee and stage.
' IniSettings must run first, because it binds the channel list, styles the columns, attaches the
' RowsAdded handler and creates the summary row that searches write into.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSalePipeline
    Inherits callarel.frmBase

    ''' <summary>
    ''' Carried in a grid cell's Tag so a click can rebuild the detail query. Summary cells always
    ''' use EmployeeID 0 with the selected channel, so their drill-down covers the whole channel, or
    ''' every channel for ChannelID 0.
    ''' </summary>
    Structure GPCategory
        Public ChannelID As Integer
        Public EmployeeID As Integer
        Public ColumnType As mCommon.SalePipeLineType
    End Structure

    ''' <summary>
    ''' Handles both single and double clicks on the details grid. Column 0 toggles a row's
    ''' expansion. Any other column except 1, 9 and 12 opens the drill-down form when its cell
    ''' carries a GPCategory tag.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick, dgvDetails.CellDoubleClick
        Try

            Dim imagecell As DataGridViewImageCell
            Dim dtcell As DataGridViewTextBoxCell
            Dim RowCount As Integer

            ' RowIndex -1 is the column header row, which has no data cells to act on.
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 0 Then
                ' =========================== External Expanding starts here  ==========================
                RowCount = 0
                ' Cell 1's Tag holds the channel ID handed to TableToView. A row without that tag
                ' gets RowCount 0, so the click changes nothing.
                dtcell = dgvDetails.Rows(e.RowIndex).Cells(1)
                imagecell = dgvDetails.Rows(e.RowIndex).Cells(0)
                If Not imagecell.Tag Is Nothing Then
                    ' Under Option Compare Text these tag comparisons ignore case. BLANK marks
                    ' rows that can never expand.
                    If imagecell.Tag = "BLANK" Then Exit Sub
                    ' miClickedRow and dtView are set before any insert, so they already hold this
                    ' row and its employee table when RowsAdded is raised for each inserted row.
                    miClickedRow = e.RowIndex
                    If Not dtcell.Tag Is Nothing Then
                        dtView = TableToView(dtcell.Tag)
                        If Not dtView Is Nothing Then RowCount = dtView.Rows.Count
                    End If

                    If RowCount > 0 Then

                        ' Expanding row 3 with 2 employee rows inserts blank rows at 4 and 5. That
                        ' leaves miFromRowIndex at 4 and miToRowIndex at 5 as the child range.
                        If imagecell.Tag = "EXPAND" Then
                            imagecell.Value = MINUS
                            imagecell.Tag = "COLLAPS"
                            miFromRowIndex = e.RowIndex + 1
                            miToRowIndex = e.RowIndex
                            For i As Integer = 0 To RowCount - 1
                                miToRowIndex = miToRowIndex + 1
                                dgvDetails.Rows.Insert(miToRowIndex, New DataGridViewRow)
                            Next

                        Else
                            ' Collapsing removes at the same index RowCount times, because each
                            ' removal shifts the next child row up. This relies on TableToView
                            ' returning the same count as when the row was expanded, which holds
                            ' while dsSearch is unchanged.
                            miToRowIndex = e.RowIndex + 1
                            For i As Integer = 0 To RowCount - 1
                                dgvDetails.Rows.RemoveAt(miToRowIndex)
                            Next
                            imagecell.Value = PLUS
                            imagecell.Tag = "EXPAND"
                        End If

                    End If
                End If
            ElseIf Not e.ColumnIndex = 1 And Not e.ColumnIndex = 9 And Not e.ColumnIndex = 12 Then
                If Not dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                    ' The Tag is unboxed to GPCategory. Any failure here or while the detail form
                    ' runs is reported by the Catch below as a message box.
                    Dim Cat As GPCategory = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
                    Dim frmSale As New frmSalePipeLineDetail(Cat.ColumnType, Cat.ChannelID, Cat.EmployeeID, mbUseDealerPriceasCost)
                    frmSale.SalestarOwner = Me
                    ' The detail form is shown modally and disposed as soon as ShowDialog returns,
                    ' so each click builds a fresh instance.
                    frmSale.StartPosition = FormStartPosition.CenterParent : frmSale.ShowDialog() : frmSale.Dispose()
                End If
            End If

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same drill-down as the details grid. The summary grid has no expand handling, so
    ''' column 0 is treated like any other value column.
    ''' </summary>
    Private Sub dgvSummary_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSummary.CellClick, dgvSummary.CellDoubleClick
        Try

            If e.RowIndex = -1 Then Exit Sub

            ' Columns 1, 9 and 12 never open the detail form. Column 1 holds the TOTAL label, and
            ' btnSearch_Click never fills 9 or 12.
            If Not e.ColumnIndex = 1 And Not e.ColumnIndex = 9 And Not e.ColumnIndex = 12 Then
                If Not dgvSummary.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                    Dim Cat As GPCategory = dgvSummary.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
                    Dim frmSale As New frmSalePipeLineDetail(Cat.ColumnType, Cat.ChannelID, Cat.EmployeeID, mbUseDealerPriceasCost)
                    frmSale.SalestarOwner = Me
                    frmSale.StartPosition = FormStartPosition.CenterParent : frmSale.ShowDialog() : frmSale.Dispose()
                End If
            End If

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds both grids for the selected channel. The permission result is passed to the web
    ''' service rather than stopping the search.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try

            Dim VerifyAuthority As Boolean = True

            VerifyAuthority = mCommon.EmployeeAccessPermited(mCommon.AppActions.SalePipeLineViewGP, 0)

            ' The totals are zeroed here and read back into the summary row once the detail rows
            ' are added. Only the row-adding loop runs in between, so any non-zero total comes
            ' from work done while those rows are added.
            dTotalIncompletedGP = 0
            dApprovalPendingGP = 0
            dPOPendingGP = 0
            dStockAllocationPendingGP = 0
            dDespatchPendingGP = 0
            dConnectionPendingGP = 0
            dPipeLineGPTotal = 0
            dPreFullfiledGP = 0
            dCurFullfiledGP = 0
            dPreCancelGPTotal = 0
            dCurCancelGPTotal = 0

            miFromRowIndex = 0
            miToRowIndex = 0
            ' A value of -1 means no row has been clicked since this search.
            miClickedRow = -1

            ' mbRemoveing is True only for the duration of the Clear, and mbRefreshing likewise
            ' only around the search and row-adding below.
            mbRemoveing = True : dgvDetails.Rows.Clear() : mbRemoveing = False
            mCommon.GridStyling(Me.dgvDetails)
            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            mbRefreshing = True
            mbUseDealerPriceasCost = chkUseDealerPriceasCost.Checked
            ' ChannelID 0 is the <All Channels> entry from ChannelList. It searches with the third
            ' argument False and shows the expand column. A real channel searches with True, hides
            ' column 0 and widens the name column from 185 to 200.
            If cboChannel.SelectedValue = 0 Then
                mbDirect = False
                dsSearch = Common.oWS.SalePipeLineSearch(cboChannel.SelectedValue, mbUseDealerPriceasCost, False, cSession.DealerCode, VerifyAuthority)
                Me.dgvDetails.Columns(0).Visible = True
                Me.dgvSummary.Columns(0).Visible = True
                Me.dgvDetails.Columns(1).Width = 185
                Me.dgvSummary.Columns(1).Width = 185
            Else
                mbDirect = True
                dsSearch = Common.oWS.SalePipeLineSearch(cboChannel.SelectedValue, mbUseDealerPriceasCost, True, cSession.DealerCode, VerifyAuthority)
                Me.dgvDetails.Columns(0).Visible = False
                Me.dgvSummary.Columns(0).Visible = False
                Me.dgvDetails.Columns(1).Width = 200
                Me.dgvSummary.Columns(1).Width = 200
            End If

            If Not dsSearch Is Nothing Then
                If Not dsSearch.Tables("tblSalePipeLineSearch") Is Nothing AndAlso dsSearch.Tables("tblSalePipeLineSearch").Rows.Count > 0 Then
                    ' dtView points at the result table before rows are added, so it is current
                    ' when RowsAdded fires. Expanding a row later repoints it at an employee
                    ' table.
                    dtView = dsSearch.Tables("tblSalePipeLineSearch")
                    Dim i As Integer = 0
                    For Each drv As DataRow In dsSearch.Tables("tblSalePipeLineSearch").Rows
                        ' Only blank rows are added here, one per result row. If the search
                        ' returns Nothing or no rows, the grid stays empty and the summary below
                        ' shows zeros.
                        dgvDetails.Rows.Add(New DataGridViewRow)
                    Next
                End If
            End If

            mbRefreshing = False

            ' Each value is rounded to a whole amount by Decimal.Round, which sends halves to even
            ' (2.5 becomes 2, 3.5 becomes 4). It is then prefixed with the session currency symbol
            ' through the #0 pattern, so 1234.6 with "$" shows "$1235". Row 0 must already exist,
            ' which IniSettings ensures.
            dgvSummary.Rows(0).Cells(2).Value = Format(Decimal.Round(dTotalIncompletedGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat1 As New GPCategory : Cat1.ChannelID = cboChannel.SelectedValue : Cat1.EmployeeID = 0 : Cat1.ColumnType = mCommon.SalePipeLineType.Incomplete : dgvSummary.Rows(0).Cells(2).Tag = Cat1
            dgvSummary.Rows(0).Cells(3).Value = Format(Decimal.Round(dApprovalPendingGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat2 As New GPCategory : Cat2.ChannelID = cboChannel.SelectedValue : Cat2.EmployeeID = 0 : Cat2.ColumnType = mCommon.SalePipeLineType.ApprovalPending : dgvSummary.Rows(0).Cells(3).Tag = Cat2
            dgvSummary.Rows(0).Cells(4).Value = Format(Decimal.Round(dPOPendingGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat3 As New GPCategory : Cat3.ChannelID = cboChannel.SelectedValue : Cat3.EmployeeID = 0 : Cat3.ColumnType = mCommon.SalePipeLineType.POPending : dgvSummary.Rows(0).Cells(4).Tag = Cat3
            dgvSummary.Rows(0).Cells(5).Value = Format(Decimal.Round(dStockAllocationPendingGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat4 As New GPCategory : Cat4.ChannelID = cboChannel.SelectedValue : Cat4.EmployeeID = 0 : Cat4.ColumnType = mCommon.SalePipeLineType.StockAllocationPending : dgvSummary.Rows(0).Cells(5).Tag = Cat4
            dgvSummary.Rows(0).Cells(6).Value = Format(Decimal.Round(dDespatchPendingGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat5 As New GPCategory : Cat5.ChannelID = cboChannel.SelectedValue : Cat5.EmployeeID = 0 : Cat5.ColumnType = mCommon.SalePipeLineType.DespatchPending : dgvSummary.Rows(0).Cells(6).Tag = Cat5
            dgvSummary.Rows(0).Cells(7).Value = Format(Decimal.Round(dConnectionPendingGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat6 As New GPCategory : Cat6.ChannelID = cboChannel.SelectedValue : Cat6.EmployeeID = 0 : Cat6.ColumnType = mCommon.SalePipeLineType.ConnectionPending : dgvSummary.Rows(0).Cells(7).Tag = Cat6
            ' Column 8 holds the AllPipeLine total, the column IniSettings colours blue. Columns
            ' 13 and 14, coloured red, hold the cancelled totals.
            dgvSummary.Rows(0).Cells(8).Value = Format(Decimal.Round(dPipeLineGPTotal, 0), cSession.CurrencySymbol & "#0") : Dim Cat7 As New GPCategory : Cat7.ChannelID = cboChannel.SelectedValue : Cat7.EmployeeID = 0 : Cat7.ColumnType = mCommon.SalePipeLineType.AllPipeLine : dgvSummary.Rows(0).Cells(8).Tag = Cat7
            dgvSummary.Rows(0).Cells(10).Value = Format(Decimal.Round(dPreFullfiledGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat8 As New GPCategory : Cat8.ChannelID = cboChannel.SelectedValue : Cat8.EmployeeID = 0 : Cat8.ColumnType = mCommon.SalePipeLineType.PreviousFulFilled : dgvSummary.Rows(0).Cells(10).Tag = Cat8
            dgvSummary.Rows(0).Cells(11).Value = Format(Decimal.Round(dCurFullfiledGP, 0), cSession.CurrencySymbol & "#0") : Dim Cat9 As New GPCategory : Cat9.ChannelID = cboChannel.SelectedValue : Cat9.EmployeeID = 0 : Cat9.ColumnType = mCommon.SalePipeLineType.CurrentFulFilled : dgvSummary.Rows(0).Cells(11).Tag = Cat9
            dgvSummary.Rows(0).Cells(13).Value = Format(Decimal.Round(dPreCancelGPTotal, 0), cSession.CurrencySymbol & "#0") : Dim Cat10 As New GPCategory : Cat10.ChannelID = cboChannel.SelectedValue : Cat10.EmployeeID = 0 : Cat10.ColumnType = mCommon.SalePipeLineType.PreviousCanceled : dgvSummary.Rows(0).Cells(13).Tag = Cat10
            dgvSummary.Rows(0).Cells(14).Value = Format(Decimal.Round(dCurCancelGPTotal, 0), cSession.CurrencySymbol & "#0") : Dim Cat11 As New GPCategory : Cat11.ChannelID = cboChannel.SelectedValue : Cat11.EmployeeID = 0 : Cat11.ColumnType = mCommon.SalePipeLineType.CurrentCanceled : dgvSummary.Rows(0).Cells(14).Tag = Cat11

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Any exception raised while closing is swallowed without a message.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

#Region "Methods"
    ''' <summary>
    ''' The checkbox starts from the session setting and is visible only when VerifyUserRight(158,
    ''' 2, ...) returns True. Its caption follows the company's bDistributor flag, with DBNull
    ''' treated as False, and keeps its designer text when the company table has no rows.
    ''' </summary>
    Private Sub SetControls()
        Try

            chkUseDealerPriceasCost.Checked = cSession.UseDealerPriceasCost
            chkUseDealerPriceasCost.Visible = frmUserRightsValidate.VerifyUserRight(158, 2, cSession.LogedInEmployeeID, False)
            If Not cSession.CompanyData.Tables(0) Is Nothing AndAlso cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drv As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                If CBool(IIf(IsDBNull(drv("bDistributor")), False, drv("bDistributor"))) = True Then
                    chkUseDealerPriceasCost.Text = Calritro.View.Common.mCommon.TranslateText("Use dealer price as cost.", "")
                Else
                    chkUseDealerPriceasCost.Text = Calritro.View.Common.mCommon.TranslateText("Use special price as cost.", "")
                End If
            End If

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' The order matters here. ChannelList must bind the combo before InitialSearch sets
    ''' SelectedValue, and the summary row must exist before InitialSearch can reach
    ''' btnSearch_Click.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Pipeline_Text"), "")
            SetControls()
            ChannelList()
            mCommon.GridStyling(dgvDetails)
            mCommon.GridStyling(dgvSummary)

            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' This is attached with AddHandler rather than a Handles clause, so RowsAdded is
            ' handled only after this line has run. Every row btnSearch_Click adds is raised after
            ' it.
            AddHandler dgvDetails.RowsAdded, AddressOf dgvDetails_RowsAdded

            ' Column 0, the expand image column, keeps its designer style. The styles go on each
            ' CellTemplate, so they apply to cells created afterwards, including the summary row
            ' added below.
            For Each Col As DataGridViewColumn In dgvDetails.Columns
                If Col.Index > 0 Then
                    Col.CellTemplate.Style.Font = Me.FontNormal
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                    If Col.Index = 1 Then
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        If Col.Index = 8 Then
                            Col.CellTemplate.Style.ForeColor = Color.Blue
                        ElseIf Col.Index = 13 Or Col.Index = 14 Then
                            Col.CellTemplate.Style.ForeColor = Color.Red
                        End If
                    End If
                End If
            Next
            For Each Col As DataGridViewColumn In dgvSummary.Columns
                If Col.Index > 0 Then
                    Col.CellTemplate.Style.Font = Me.FontBold
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                    If Col.Index = 1 Then
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        If Col.Index = 8 Then
                            Col.CellTemplate.Style.ForeColor = Color.Blue
                        ElseIf Col.Index = 13 Or Col.Index = 14 Then
                            Col.CellTemplate.Style.ForeColor = Color.Red
                        End If
                    End If
                End If
            Next
            ' The single summary row is created once here. btnSearch_Click writes into Rows(0) and
            ' never clears this grid.
            dgvSummary.Rows.Add(New DataGridViewRow)
            dgvSummary.Rows(0).Cells(1).Value = "TOTAL"
            InitialSearch()

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the logged-in employee's DefaultChannelID, treating DBNull as 0, and runs a search
    ''' for that channel automatically.
    ''' </summary>
    Private Sub InitialSearch()
        Try

            Dim iChannelId As Integer
            Dim drv As DataRow

            If Not cSession.EmployeeData Is Nothing Then
                If Not cSession.EmployeeData.Tables(0) Is Nothing AndAlso cSession.EmployeeData.Tables(0).Select("EmployeeID =" & cSession.LogedInEmployeeID).Length > 0 Then

                    drv = cSession.EmployeeData.Tables(0).Select("EmployeeID =" & cSession.LogedInEmployeeID)(0)
                    iChannelId = IIf(IsDBNull(drv("DefaultChannelID")), 0, drv("DefaultChannelID"))
                    ' In a single-line If, both statements after Then are conditional. With no
                    ' default channel the combo is left alone and no search runs until the user
                    ' clicks Search.
                    If iChannelId > 0 Then cboChannel.SelectedValue = iChannelId : btnSearch_Click(Nothing, Nothing)

                End If
            End If

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an &lt;All Channels&gt; row with ChannelID 0 at the top of the session's tblChannel
    ''' before binding. That row supplies the 0 value btnSearch_Click treats as every channel.
    ''' </summary>
    Private Sub ChannelList()
        Try
            Dim dr As DataRow
            Dim ds As DataSet = cSession.ChannelList
            dr = ds.Tables("tblChannel").NewRow
            dr("ChannelID") = 0
            dr("Name") = "<All Channels>"
            ds.Tables("tblChannel").Rows.InsertAt(dr, 0)
            cboChannel.DataSource = ds.Tables("tblChannel").DefaultView
            cboChannel.DisplayMember = "Name"
            cboChannel.ValueMember = "ChannelID"
        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the employee rows of dsSearch for one channel as a separate table, which the expand
    ''' click counts to decide how many child rows to insert or remove.
    ''' </summary>
    Private Function TableToView(ByVal ChannelID As Integer) As DataTable
        Try
            If ChannelID > 0 And Not dsSearch Is Nothing Then
                If Not dsSearch.Tables("tblSalePipeLineSearchForEmployee") Is Nothing AndAlso dsSearch.Tables("tblSalePipeLineSearchForEmployee").Select("ChannelID =" & ChannelID).Length > 0 Then
                    Dim ds As New DataSet()
                    ' Merging the selected rows into a new DataSet creates a table named like the
                    ' source that holds only those rows. For ChannelID 7 the filter is "ChannelID
                    ' =7".
                    ds.Merge(dsSearch.Tables("tblSalePipeLineSearchForEmployee").Select("ChannelID =" & ChannelID))
                    Return ds.Tables("tblSalePipeLineSearchForEmployee")
                End If
            End If
            ' Nothing covers ChannelID 0 or below, no search result, a missing employee table or
            ' no matching rows. The caller treats Nothing as zero rows.
            Return Nothing
        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return Nothing
        End Try
    End Function
#End Region

End Class
