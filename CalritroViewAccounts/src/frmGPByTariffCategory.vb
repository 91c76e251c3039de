' Shows gross profit per employee or per site, split by tariff category and by equipment versus
' non-equipment sales, in a grid whose column headers are painted in three tiers, and exports the
' grid to CSV. Load fills the filter lists; Search sends the dates and filters to the reports web
' service, puts the flat results into a temporary table and passes it to FIllData. FIllData pivots
' that table into the form-level dtRptData, with one row per group and four columns per tariff,
' and binds the grid to it. The Paint, CellPainting, Scroll and ColumnWidthChanged handlers and
' the export all depend on that column layout and on the tariff names held in arrTariff.
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.wsReports
Imports Calritro.View.Common.Common

Public Class frmGPByTariffCategory

    ''' <summary>
    ''' Filled by LoadLookups with the session's site, channel and network tables; it lives as long
    ''' as the form.
    ''' </summary>
    Private dsData As New DataSet
    Private dtEmp As New DataTable
    Private dtTariff As New DataTable
    ''' <summary>
    ''' Pivoted report shown in the grid: GroupID (primary key), GroupName, TotalGP, TotalCount,
    ''' then four columns per tariff. Its schema is removed in btnSearch and rebuilt in FIllData on
    ''' every search.
    ''' </summary>
    Private dtRptData As New DataTable
    ''' <summary>
    ''' The group-by choice captured at search time, 0 for employee and 1 for site, so the grid
    ''' header and the export header match the loaded data even if the combo is changed later.
    ''' </summary>
    Private intGroupByType As Integer
    ''' <summary>
    ''' Has one more slot than there are tariffs, because ReDim takes an upper bound and not a
    ''' count. The paint and export loops only read the first n entries.
    ''' </summary>
    Private arrTariff As String() 'name of tariffs

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmGPByTariffCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLookups()
    End Sub

    Private Sub cmbDatePeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDatePeriod.SelectedIndexChanged
        Dim dtFromDate As Date = Date.Now 'First date of the month
        Dim dtToDate As Date = Date.Now 'Last date of the month

        Try
            ' Moves back Day - 1 days to reach the first of the month. For 15 March, that is 14
            ' days back, which gives 1 March.
            dtFromDate = dtFromDate.AddDays((dtFromDate.Day - 1) * -1)
            dtToDate = dtToDate.AddMonths(1)
            ' Adds one month, then moves back by the new day number, which lands on the last day
            ' of the current month. For 15 March, 15 April minus 15 days gives 31 March.
            dtToDate = dtToDate.AddDays(dtToDate.Day * -1)

            ' Index 0 is today and index 1 is this month; both check and lock the pickers. Index 2
            ' is a specific range, which leaves the pickers unchecked and editable until the user
            ' ticks them.
            If cmbDatePeriod.SelectedIndex = -1 Then
                CheckDatePicker(False)
            ElseIf cmbDatePeriod.SelectedIndex = 0 Then
                'set date to today
                CheckDatePicker(True)
                dtpFromDate.Value = Date.Now
                dtpToDate.Value = Date.Now
            ElseIf cmbDatePeriod.SelectedIndex = 1 Then
                'set date for this month
                CheckDatePicker(True)
                dtpFromDate.Value = dtFromDate
                dtpToDate.Value = dtToDate
            ElseIf cmbDatePeriod.SelectedIndex = 2 Then
                'set date for specific
                dtpToDate.Value = Date.Today
                dtpFromDate.Value = Date.Today
                CheckDatePicker(False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim dtFDate As Date
        Dim dtTDate As Date

        Dim dtTable As New DataTable

        Dim GroupID As DataColumn = New DataColumn("GroupID")
        Dim GrouName As DataColumn = New DataColumn("GroupName")
        Dim TariffID As DataColumn = New DataColumn("ProductCategoryID")
        Dim TariffName As DataColumn = New DataColumn("ProductCategoryName")
        Dim WithEqu As DataColumn = New DataColumn("withEquipment")
        Dim dcGP As DataColumn = New DataColumn("GP")
        Dim dcCount As DataColumn = New DataColumn("Count")

        Try
            ' Leftover schema from an earlier search is removed here so that FIllData can add a
            ' fresh GroupID key and new tariff columns.
            If dtRptData.Columns.Count > 0 Then
                dtRptData.Clear()
                ' The key is cleared first because a DataTable column that belongs to the primary
                ' key cannot be removed.
                dtRptData.PrimaryKey = Nothing
                dtRptData.Columns.Remove("GroupID")
                dtRptData.Columns.Clear()

                ' Restores the single-row header height, since FIllData triples it on every load.
                ' Without this, repeated searches would keep growing the header.
                dgvGPbyTariffCategory.ColumnHeadersHeight = 23
            End If

            'get the select date
            If dtpFromDate.Checked = True Then
                dtFDate = dtpFromDate.Value.Date
            Else
                ' An unchecked picker sends 1 January 1800 as the date, and the service receives
                ' that value in place of a date bound.
                dtFDate = #1/1/1800#
            End If

            If dtpToDate.Checked = True Then
                ' The end date is stretched to 23:59:59 so that sales made at any time on the last
                ' day are included.
                dtTDate = New Date(dtpToDate.Value.Year, dtpToDate.Value.Month, dtpToDate.Value.Day, 23, 59, 59)
            Else
                dtTDate = #1/1/1800#
            End If

            'create table for datasource
            dtTable.Columns.Add("GroupID").DefaultValue = 0
            dtTable.Columns.Add("GroupName").DefaultValue = 0
            dtTable.Columns.Add("ProductCategoryID").DefaultValue = 0
            dtTable.Columns.Add("ProductCategoryName").DefaultValue = 0
            dtTable.Columns.Add("withEquipment").DefaultValue = 0
            ' GP and Count are typed so that Compute can sum them in FIllData. The other columns
            ' default to String, which is why GroupID filters there are quoted.
            dtTable.Columns.Add("GP", Type.GetType("System.Decimal")).DefaultValue = 0 'Total GP
            dtTable.Columns.Add("Count", Type.GetType("System.Int32")).DefaultValue = 0 'Total Count

            Dim oAuth As New wsReports.Authentication
            oAuth.DealerCode = cSession.DealerCode
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password

            ' The value is stored in the field before the call so that FIllData and the export
            ' later label the first column to match.
            intGroupByType = cmbGroupBy.SelectedIndex

            ' A channel, network or site value of 0 comes from the "<< All >>" rows that
            ' LoadLookups inserts at the top of each list.
            Dim arrGPbyTariff As Object() = Calritro.View.Common.Common.oWsReports.GPbyTariffCategoryReport(dtFDate, dtTDate, CInt(cmbChannel.SelectedValue), _
                                                                                    CInt(cmbNetwork.SelectedValue), CInt(cmbSite.SelectedValue), _
                                                                                    intGroupByType, oAuth).BusinessObjectList
            For Each objGpTariff As GPbyTariffCategoryReport In arrGPbyTariff
                dtTable.Rows.Add(objGpTariff.GroupID, objGpTariff.GroupName, objGpTariff.ProductCategoryID, _
                                objGpTariff.ProductCategoryName, objGpTariff.withEquipment, _
                                objGpTariff.GP, objGpTariff.Count)
            Next

            ' With no result rows the grid is emptied here. FIllData then binds nothing, because
            ' dtRptData also ends with no rows.
            If dtTable.Rows.Count = 0 Then
                dgvGPbyTariffCategory.DataSource = Nothing
                dgvGPbyTariffCategory.Rows.Clear()
                dgvGPbyTariffCategory.Columns.Clear()
            End If

            ' Clears any sort still set on the table bound earlier before the new columns and rows
            ' are filled in.
            If DirectCast(dgvGPbyTariffCategory.DataSource, DataTable) IsNot Nothing Then
                DirectCast(dgvGPbyTariffCategory.DataSource, DataTable).DefaultView.Sort = String.Empty
            End If

            ' dtRptData receives copies of the data through Merge and new rows, so the temporary
            ' table can be discarded afterwards.
            FIllData(dtTable)

            dtTable.Clear()
            dtTable.Columns.Clear()
            dtTable = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Draws the upper two tiers of the header over the area that CellPainting leaves blank. With
    ''' two tariffs there are 12 columns: pairs start at indexes 2, 4, 6, 8 and 10, and tariff
    ''' blocks start at 4 and 8.
    ''' </summary>
    Private Sub dgvGPbyTariffCategory_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvGPbyTariffCategory.Paint

        Dim strHeaders As String() = {"Total", "Equipment", "Non-Equipment"}

        Dim sf As StringFormat
        Dim sfr As StringFormat
        Dim rectHeader As Rectangle
        Dim rectTariff As Rectangle
        Dim intI As Integer
        Dim intJ As Integer
        Dim intT As Integer
        Dim intK As Integer

        Try

            ' Nothing is drawn while no report is loaded.
            If dtRptData.Rows.Count = 0 Then
                Exit Sub
            End If

            'Paint header for total GP and total Count for equipment and non-equipment
            For intI = 2 To dtRptData.Columns.Count - 2 Step 2

                ' Row index -1 gives the header cell of the first column in the pair. The
                ' rectangle is widened to cover both columns plus the border pixel.
                rectHeader = dgvGPbyTariffCategory.GetCellDisplayRectangle(intI, -1, True)

                rectHeader.X -= 1
                rectHeader.Y += 0
                rectHeader.Width = rectHeader.Width * 2 + 1
                ' With a tripled header of 69 pixels, this band is 44 pixels tall and its label
                ' sits at the bottom. The tariff strip drawn next covers the top 23 pixels.
                rectHeader.Height = CInt(rectHeader.Height / 2 + 10) ' the rest of the header height

                Using brBack As New SolidBrush(dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.BackColor)
                    e.Graphics.FillRectangle(brBack, rectHeader)
                End Using
                ControlPaint.DrawBorder(e.Graphics, rectHeader, Color.RoyalBlue, ButtonBorderStyle.Solid)

                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Far

                ' For an Integer, "= Nothing" means zero. intT therefore runs 0, 1, 2, 1, 2, and
                ' so on, which labels the pairs Total, Equipment, Non-Equipment, Equipment and
                ' onward, matching the GP_1/Count_1 then GP_0/Count_0 order per tariff.
                If intT = Nothing Then
                    intT = 0
                ElseIf intT Mod 2 <> 0 Then
                    intT = 1
                Else
                    intT = 2
                End If

                'Align Right for Total GP and Total Count
                dgvGPbyTariffCategory.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Using brFore As New SolidBrush(dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.ForeColor)
                    e.Graphics.DrawString(strHeaders(intT), dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.Font, brFore, rectHeader, sf)
                End Using
                sf.Dispose()
                ' The lowest header tier shows only GP or Count. This includes the two total
                ' columns, whose bound names are TotalGP and TotalCount.
                dgvGPbyTariffCategory.Columns.Item(intI).HeaderText = "GP"
                dgvGPbyTariffCategory.Columns.Item(intI + 1).HeaderText = "Count"

                intT += 1

            Next

            ' Each tariff spans four columns starting at index 4. intK walks arrTariff in the same
            ' order FIllData added the tariff columns, so each name lands above its own block.
            For intJ = 4 To dtRptData.Columns.Count - 4 Step 4

                rectTariff = dgvGPbyTariffCategory.GetCellDisplayRectangle(intJ, -1, True)

                rectTariff.X -= 1
                rectTariff.Y += 0
                rectTariff.Width = rectTariff.Width * 4 + 1
                ' One third of the header height, drawn after the pair bands so that it sits on
                ' top of their upper part.
                rectTariff.Height = CInt(rectTariff.Height / 3) ' divide the remaining space equally


                'fill back color
                Using brBack As New SolidBrush(dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.BackColor)
                    e.Graphics.FillRectangle(brBack, rectTariff)
                End Using

                'draw a border
                ControlPaint.DrawBorder(e.Graphics, rectTariff, Color.RoyalBlue, ButtonBorderStyle.Solid)

                'StringFormat (text alignment)
                sfr = New StringFormat
                sfr.Alignment = StringAlignment.Center
                sfr.LineAlignment = StringAlignment.Center

                Using brFore As New SolidBrush(dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.ForeColor)
                    e.Graphics.DrawString(arrTariff(intK), dgvGPbyTariffCategory.ColumnHeadersDefaultCellStyle.Font, brFore, rectTariff, sfr)
                End Using
                sfr.Dispose()

                intK += 1
            Next

            ' Group names are left aligned, while the Paint handler right-aligns the grid's
            ' default cells.
            dgvGPbyTariffCategory.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The custom header bands are tied to column positions, so the top half of the grid is
    ''' repainted whenever a width changes.
    ''' </summary>
    Private Sub dgvGPbyTariffCategory_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvGPbyTariffCategory.ColumnWidthChanged
        Dim myRectangle As System.Drawing.Rectangle = dgvGPbyTariffCategory.DisplayRectangle
        myRectangle.Height = CInt(dgvGPbyTariffCategory.ColumnHeadersHeight / 2)
        dgvGPbyTariffCategory.Invalidate(myRectangle)
    End Sub

    ''' <summary>
    ''' Header cells draw their background and then their text only in the lower half, leaving room
    ''' above for the tiers painted in the Paint handler.
    ''' </summary>
    Private Sub dgvGPbyTariffCategory_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvGPbyTariffCategory.CellPainting

        If e.RowIndex = -1 And e.ColumnIndex >= -1 Then
            e.PaintBackground(e.ClipBounds, False)
            Dim rLowerHalf As Rectangle = e.CellBounds
            ' The half height is used as the Y value, so the text box starts halfway down the
            ' header row.
            rLowerHalf.Y = CInt(e.CellBounds.Height / 2)
            rLowerHalf.Height = CInt(e.CellBounds.Height / 2)
            e.PaintContent(rLowerHalf)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Scrolling moves the columns under the painted bands, so the header area is invalidated in
    ''' order to redraw them.
    ''' </summary>
    Private Sub dgvGPbyTariffCategory_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvGPbyTariffCategory.Scroll
        Dim myRectangle As System.Drawing.Rectangle = dgvGPbyTariffCategory.DisplayRectangle

        myRectangle.Height = CInt(dgvGPbyTariffCategory.ColumnHeadersHeight / 2)

        dgvGPbyTariffCategory.Invalidate(myRectangle)
    End Sub

    ''' <summary>
    ''' Writes dtRptData as comma-separated text in grid order, without the hidden GroupID column.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim ExportDialog As New SaveFileDialog
        Dim selectedIndex As Integer
        Dim fPath As String
        Dim fOutput As System.IO.StreamWriter = Nothing

        Dim intI As Integer
        Dim dtRow As DataRow
        Dim dtColumns As DataColumn

        Dim strData As String

        Try
            ' MsgBox is used here and not MessageBox, and it shows OK and Cancel buttons; either
            ' button just ends the export.
            If dtRptData.Rows.Count = 0 Then
                MsgBox("No data to export", MsgBoxStyle.Information + MsgBoxStyle.OkCancel)
                Exit Sub
            Else
                With ExportDialog
                    .DefaultExt = "csv"
                    .Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                    .FilterIndex = 1
                End With
            End If

            If ExportDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

            fPath = Trim(ExportDialog.FileName)
            fOutput = New System.IO.StreamWriter(fPath)

            'create header
            If intGroupByType = 0 Then
                ' The group column label follows the grouping used for the last search.
                fOutput.Write(TranslateText("Employee", "") & ",")
            ElseIf intGroupByType = 1 Then
                fOutput.Write(TranslateText("Site", "") & ",")
            End If

            fOutput.Write(TranslateText("Total GP", "") & ",")
            fOutput.Write(TranslateText("Total Count", "") & ",")
            ' Length - 2 is the last filled slot of arrTariff, so every tariff gets four headings,
            ' in the same order as its four data columns.
            For intI = 0 To arrTariff.Length - 2
                fOutput.Write(arrTariff(intI) & " " & TranslateText("Equipment GP", "") & ",")
                fOutput.Write(arrTariff(intI) & " " & TranslateText("Equipment Count", "") & ",")
                fOutput.Write(arrTariff(intI) & " " & TranslateText("Non-Equipment GP", "") & ",")
                fOutput.Write(arrTariff(intI) & " " & TranslateText("Non-Equipment Count", "") & ",")
            Next

            fOutput.Write(fOutput.NewLine)

            ' Every line, including the header, ends with a trailing comma after its last value.
            For Each dtRow In dtRptData.Rows
                selectedIndex = 1
                For Each dtColumns In dtRptData.Columns
                    If dtColumns.Ordinal = 0 Then
                        Continue For
                    End If
                    ' selectedIndex starts at 1 and advances once per non-key column, so it always
                    ' points at the column being visited. Missing values become 0 and the currency
                    ' prefix added in FIllData is stripped. For example, "$ 12.5" becomes " 12.5".
                    strData = Replace(IIf(IsDBNull(dtRow(selectedIndex)), 0, dtRow(selectedIndex)).ToString, cSession.CurrencySymbol, "")
                    ' Values containing a comma or quote are wrapped in quotes with inner quotes
                    ' doubled, in the usual CSV way.
                    If strData.Contains(",") OrElse strData.Contains("""") Then strData = """" & strData.Replace("""", """""") & """"
                    fOutput.Write(String.Format("{0}", strData))
                    fOutput.Write(",")
                    selectedIndex = selectedIndex + 1
                Next

                fOutput.Write(fOutput.NewLine)
            Next

            fOutput.Close()
            MessageBox.Show("Exported Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The writer is also closed when the write fails partway, so the file is not left
            ' open.
            If fOutput IsNot Nothing Then fOutput.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the three filter combos, each with a "&lt;&lt; All &gt;&gt;" entry of ID 0 at the top,
    ''' and sets the default period and grouping.
    ''' </summary>
    Private Sub LoadLookups()
        Dim tblSiteList As DataTable
        Dim tblChannelList As DataTable
        Dim tblNetworkList As DataTable
        Dim dtRow As DataRow

        Try

            ' Setting index 1 raises SelectedIndexChanged, which fills the pickers with the
            ' current month.
            cmbDatePeriod.SelectedIndex = 1
            cmbGroupBy.SelectedIndex = 0

            'cmbSite
            dsData.Merge(Calritro.View.Common.cSession.SiteList)
            ' The site and channel lists are bound to copies, so the inserted "<< All >>" row
            ' stays out of the table held in dsData.
            tblSiteList = dsData.Tables("tblSite").Copy
            dtRow = tblSiteList.NewRow
            dtRow.Item("SiteID") = 0
            dtRow.Item("Name") = mCommon.TranslateText("<< All >>", "")
            dtRow.Item("bIsActive") = 1
            tblSiteList.Rows.InsertAt(dtRow, 0)

            ' The "<< All >>" row is marked active so that it survives this filter.
            tblSiteList.DefaultView.RowFilter = "bIsActive = 1 "
            With cmbSite
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
                .DataSource = tblSiteList.DefaultView
            End With
            dtRow = Nothing

            'cmbChannel
            dsData.Merge(cSession.ChannelList)
            tblChannelList = dsData.Tables("tblChannel").Copy
            dtRow = tblChannelList.NewRow
            dtRow.Item("ChannelID") = 0
            dtRow.Item("Name") = mCommon.TranslateText("<< All >>", "")
            tblChannelList.Rows.InsertAt(dtRow, 0)

            With cmbChannel
                .DisplayMember = "Name"
                .ValueMember = "ChannelID"
                .DataSource = tblChannelList.DefaultView
            End With
            dtRow = Nothing

            'cmbNetwork
            dsData.Merge(cSession.NetworksList)
            ' Unlike sites and channels, the network list is the dataset's own table, so its "<<
            ' All >>" row is inserted into dsData itself.
            tblNetworkList = dsData.Tables("tblNetwork")
            dtRow = tblNetworkList.NewRow
            dtRow.Item("NetworkID") = 0
            dtRow.Item("Name") = mCommon.TranslateText("<< All >>", "")
            tblNetworkList.Rows.InsertAt(dtRow, 0)
            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = tblNetworkList.DefaultView
            End With
            dtRow = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True checks and disables both pickers for a preset period. False unchecks them and lets the
    ''' user pick, and an unchecked picker makes btnSearch send the 1800 date.
    ''' </summary>
    Private Sub CheckDatePicker(ByVal blnValue As Boolean)
        Try
            dtpFromDate.Checked = blnValue
            dtpToDate.Checked = blnValue

            dtpFromDate.Enabled = If(blnValue = True, False, True)
            dtpToDate.Enabled = If(blnValue = True, False, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pivots the flat result rows, one per group, tariff and equipment flag, into dtRptData with
    ''' one row per group, and binds and formats the grid.
    ''' </summary>
    Private Sub FIllData(ByRef dtData As DataTable)
        Dim intI As Integer
        Dim dcProductpKey(1) As DataColumn
        Dim dcGroupID As DataColumn

        Try
            ' Only true after btnSearch has stripped the schema or on first use. GroupID becomes
            ' the key that Rows.Find relies on below.
            If dtRptData.Columns.Count = 0 Then
                dcGroupID = New DataColumn("GroupID")

                dtRptData.Columns.Add(dcGroupID)

                dcProductpKey(0) = dcGroupID
                dtRptData.PrimaryKey = dcProductpKey
            End If

            ' Distinct group rows. Their totals are stored as text so that a currency symbol can
            ' be shown, or 0 when the sum is zero or null.
            dtEmp = dtData.DefaultView.ToTable(True, "GroupID", "GroupName")
            dtEmp.Columns.Add("TotalGP").DefaultValue = 0 'Total GP by employee
            dtEmp.Columns.Add("TotalCount").DefaultValue = 0 'Total Count by employee

            'Total GP and total Count by employee
            Dim drEmpRow As DataRow
            Dim objGP As Object
            Dim objNum As Object

            For Each drEmpRow In dtEmp.Rows
                ' GroupID is a String column, so the filter value is quoted, for example "GroupID
                ' = '5'".
                objGP = dtData.Compute("Sum(GP)", "GroupID = '" & drEmpRow("GroupID") & "'")
                objNum = dtData.Compute("Sum(Count)", "GroupID = '" & drEmpRow("GroupID") & "'")

                drEmpRow("TotalGP") = IIf(IsDBNull(objGP), 0, IIf(objGP = 0, 0, cSession.CurrencySymbol & " " & objGP.ToString))
                drEmpRow("TotalCount") = objNum
            Next

            dtTariff = dtData.DefaultView.ToTable(True, "ProductCategoryID", "ProductCategoryName")

            ' Merge adds the GroupName, TotalGP and TotalCount columns after GroupID, and one row
            ' per group keyed on GroupID.
            dtRptData.Merge(dtEmp)

            ' Sized by upper bound, so three tariffs give four slots.
            ReDim arrTariff(dtTariff.Rows.Count)

            For Each drTariff As DataRow In dtTariff.Rows
                ' Four untyped columns per tariff: GP and Count with equipment (1), then GP and
                ' Count without (0). Tariff 7 gives GP_1_7, Count_1_7, GP_0_7 and Count_0_7.
                dtRptData.Columns.Add("GP_1_" & drTariff("ProductCategoryID"))
                dtRptData.Columns.Add("Count_1_" & drTariff("ProductCategoryID"))
                dtRptData.Columns.Add("GP_0_" & drTariff("ProductCategoryID"))
                dtRptData.Columns.Add("Count_0_" & drTariff("ProductCategoryID"))

                arrTariff(intI) = drTariff("ProductCategoryName")
                intI = intI + 1
            Next

            Dim drData As DataRow
            Dim drRow As DataRow

            For Each drData In dtData.Rows

                ' The row always exists here, because dtEmp was built from these same rows.
                drRow = dtRptData.Rows.Find(drData("GroupID")) 'find the row using the primary key

                ' Rows whose flag is neither 1 nor 0 are not placed. Combinations absent from the
                ' data stay DBNull, and the export writes those as 0.
                If drData("withEquipment") = 1 Then
                    ' A null or zero GP is stored as plain 0. Any other GP value is stored as the
                    ' currency symbol, a space and the amount.
                    If IIf(IsDBNull(drData("GP")), 0, drData("GP")) = 0 Then
                        drRow.Item("GP_1_" & drData("ProductCategoryID")) = IIf(IsDBNull(drData("GP")), 0, drData("GP"))
                    Else
                        drRow.Item("GP_1_" & drData("ProductCategoryID")) = cSession.CurrencySymbol & " " & IIf(IsDBNull(drData("GP")), 0, drData("GP"))
                    End If
                    drRow.Item("Count_1_" & drData("ProductCategoryID")) = drData("Count")
                ElseIf drData("withEquipment") = 0 Then
                    If IIf(IsDBNull(drData("GP")), 0, drData("GP")) = 0 Then
                        drRow.Item("GP_0_" & drData("ProductCategoryID")) = IIf(IsDBNull(drData("GP")), 0, drData("GP"))
                    Else
                        drRow.Item("GP_0_" & drData("ProductCategoryID")) = cSession.CurrencySymbol & " " & IIf(IsDBNull(drData("GP")), 0, drData("GP"))
                    End If

                    drRow.Item("Count_0_" & drData("ProductCategoryID")) = drData("Count")
                End If
            Next

            GridStyling(dgvGPbyTariffCategory)

            If dtRptData.Rows.Count = 0 Then
                dgvGPbyTariffCategory.DataSource = Nothing
                dgvGPbyTariffCategory.Rows.Clear()
                dgvGPbyTariffCategory.Columns.Clear()
            Else
                dgvGPbyTariffCategory.DataSource = dtRptData

                With dgvGPbyTariffCategory
                    Dim colIndex As Integer
                    For colIndex = 0 To .Columns.Count - 1
                        .Columns(colIndex).Width = 100
                    Next

                    ' GroupID is hidden and the group name column is made wider for names.
                    .Columns(0).Visible = False
                    .Columns(1).Width = 200
                    If intGroupByType = 0 Then
                        .Columns(1).HeaderText = TranslateText("Employee", "")
                        .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
                    ElseIf intGroupByType = 1 Then
                        .Columns(1).HeaderText = TranslateText("Site", "")
                        .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                    .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                    ' Triples the header height to make room for the tariff and equipment tiers.
                    .ColumnHeadersHeight = .ColumnHeadersHeight * 3
                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
                    .AllowUserToResizeColumns = False
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                End With
            End If

            If dgvGPbyTariffCategory.RowCount > 0 Then

                ' Freezes and highlights the first group row so it stays in view when the grid
                ' scrolls.
                FreezeBand(dgvGPbyTariffCategory.Rows(0))
            End If

            For Each dgvColumn As DataGridViewColumn In dgvGPbyTariffCategory.Columns
                dgvColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The service URL is set during construction, before Load and any search call the report
    ''' service.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetBusinessServiceURL(1)
    End Sub

    ''' <summary>
    ''' Frozen bands stay in place when the grid scrolls. The bold AliceBlue style replaces the
    ''' band's default cell style.
    ''' </summary>
    Private Sub FreezeBand(ByVal band As DataGridViewBand)

        band.Frozen = True
        Dim cellStyle As New DataGridViewCellStyle
        With cellStyle
            .BackColor = Color.AliceBlue
            .ForeColor = Color.Black
            .Font = New Font(dgvGPbyTariffCategory.Font, FontStyle.Bold)
        End With
        band.DefaultCellStyle = cellStyle
    End Sub

End Class
