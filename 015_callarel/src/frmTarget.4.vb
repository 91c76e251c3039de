' Fills a site-by-month target grid and keeps its totals. MapSiteLevelTarget copies the monthly
' rows of tblSiteChannelTarget into tblSiteTarget. Each site gets a pair of rows, the first for
' Target and the second for TargetConnection, and each pair is then stamped with the site's SiteID
' as OwnerID. The two total routines turn empty month cells into zero, and the whole-table routine
' also sums the months into any zero Total. CreateSiteGridColumnStyle lays out fixed, unsortable
' columns and BindSiteDataGridView shows the table's default view. tblSiteTarget must already hold
' two rows per site before mapping runs.
Option Compare Text

Imports callarel.mCommon

Partial Public Class frmTarget
    Inherits callarel.frmBase

#Region "Site Level Target Code"
    ''' <summary>
    ''' Walks the source rows and, on each new SiteID, handles all of that site's Month&gt;0 rows at
    ''' once, writing into the pair that starts at iRowCount. A site is seen as new only when its
    ''' SiteID differs from the row before, so each site's rows must be adjacent; a site that
    ''' reappears after another would be mapped again into the next pair. Any failure, such as
    ''' indexing past the last row of tblSiteTarget, jumps to the catch, leaving later pairs
    ''' unmapped and the OwnerID pass not run.
    ''' </summary>
    Private Sub MapSiteLevelTarget(ByVal iYear As Integer, ByVal iChannelID As Integer)
        Try
            ' Starting at 0 makes the first row count as a new site; a site whose SiteID is 0
            ' would match this value and never be mapped.
            Dim iPrevOwnerID As Integer = 0
            Dim iCurrentOwnerID As Integer = 0
            ' Index of the first row of the current site's pair in tblSiteTarget; it advances by
            ' two per site.
            Dim iRowCount As Integer = 0

            For Each drContact As DataRow In mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows
                iCurrentOwnerID = drContact("SiteID")

                If iCurrentOwnerID <> iPrevOwnerID Then
                    ' The month data comes from this filtered array, not from the outer loop,
                    ' which only finds site changes. Example: site 7 with rows for months 1 and 2
                    ' and Target 100 and 120 puts 100 in Jan and 120 in Feb of the pair's first
                    ' row.
                    Dim drChildContact() As DataRow = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("[Month]>0 and SiteID=" & iCurrentOwnerID)
                    Dim j As Integer = 0
                    Dim drNextContact As DataRow
                    Dim drNext_NextContact As DataRow
                    Dim iMonth As Integer
                    While j < drChildContact.Length
                        drNextContact = drChildContact(j)

                        drNext_NextContact = mdsSiteDataGridView.Tables("tblSiteTarget").Rows(iRowCount)
                        iMonth = IIf(IsDBNull(drNextContact("Month")), 0, drNextContact("Month"))
                        ' Total is overwritten for each month row of the site, so the pair keeps
                        ' the TotalTarget of the last row in the array; a DBNull total becomes 0,
                        ' which CalculateSiteLevelTotalTarget later replaces with the month sum.
                        drNext_NextContact("Total") = CDec(IIf(IsDBNull(drNextContact("TotalTarget")), 0, drNextContact("TotalTarget")))

                        ' Target and NoOfDays are copied as they stand, DBNull included, whereas
                        ' the connection row below turns a DBNull TargetConnection into 0. A month
                        ' outside 1 to 12 matches no case and only the Total is written.
                        Select Case iMonth
                            Case 1
                                drNext_NextContact("Jan") = drNextContact("Target")
                                drNext_NextContact("DaysJan") = drNextContact("NoOfDays")
                            Case 2
                                drNext_NextContact("Feb") = drNextContact("Target")
                                drNext_NextContact("DaysFeb") = drNextContact("NoOfDays")
                            Case 3
                                drNext_NextContact("Mar") = drNextContact("Target")
                                drNext_NextContact("DaysMar") = drNextContact("NoOfDays")

                            Case 4
                                drNext_NextContact("Apr") = drNextContact("Target")
                                drNext_NextContact("DaysApr") = drNextContact("NoOfDays")
                            Case 5
                                drNext_NextContact("May") = drNextContact("Target")
                                drNext_NextContact("DaysMay") = drNextContact("NoOfDays")
                            Case 6
                                drNext_NextContact("Jun") = drNextContact("Target")
                                drNext_NextContact("DaysJun") = drNextContact("NoOfDays")
                            Case 7
                                drNext_NextContact("Jul") = drNextContact("Target")
                                drNext_NextContact("DaysJul") = drNextContact("NoOfDays")
                            Case 8
                                drNext_NextContact("Aug") = drNextContact("Target")
                                drNext_NextContact("DaysAug") = drNextContact("NoOfDays")

                            Case 9
                                drNext_NextContact("Sep") = drNextContact("Target")
                                drNext_NextContact("DaysSep") = drNextContact("NoOfDays")
                            Case 10
                                drNext_NextContact("Oct") = drNextContact("Target")
                                drNext_NextContact("DaysOct") = drNextContact("NoOfDays")
                            Case 11
                                drNext_NextContact("Nov") = drNextContact("Target")
                                drNext_NextContact("DaysNov") = drNextContact("NoOfDays")
                            Case 12
                                drNext_NextContact("Dec") = drNextContact("Target")
                                drNext_NextContact("DaysDec") = drNextContact("NoOfDays")
                        End Select

                        ' The pair's second row takes the connection figures for the same month,
                        ' with the same NoOfDays.
                        drNext_NextContact = mdsSiteDataGridView.Tables("tblSiteTarget").Rows(iRowCount + 1)
                        drNext_NextContact("Total") = CDec(IIf(IsDBNull(drNextContact("TotalTargetConnection")), 0, drNextContact("TotalTargetConnection")))
                        Select Case iMonth
                            Case 1
                                drNext_NextContact("Jan") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysJan") = drNextContact("NoOfDays")
                            Case 2
                                drNext_NextContact("Feb") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysFeb") = drNextContact("NoOfDays")
                            Case 3
                                drNext_NextContact("Mar") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysMar") = drNextContact("NoOfDays")

                            Case 4
                                drNext_NextContact("Apr") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysApr") = drNextContact("NoOfDays")
                            Case 5
                                drNext_NextContact("May") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysMay") = drNextContact("NoOfDays")
                            Case 6
                                drNext_NextContact("Jun") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysJun") = drNextContact("NoOfDays")
                            Case 7
                                drNext_NextContact("Jul") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysJul") = drNextContact("NoOfDays")
                            Case 8
                                drNext_NextContact("Aug") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysAug") = drNextContact("NoOfDays")

                            Case 9
                                drNext_NextContact("Sep") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysSep") = drNextContact("NoOfDays")
                            Case 10
                                drNext_NextContact("Oct") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysOct") = drNextContact("NoOfDays")
                            Case 11
                                drNext_NextContact("Nov") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysNov") = drNextContact("NoOfDays")
                            Case 12
                                drNext_NextContact("Dec") = IIf(IsDBNull(drNextContact("TargetConnection")), 0, drNextContact("TargetConnection"))
                                drNext_NextContact("DaysDec") = drNextContact("NoOfDays")
                        End Select

                        iPrevOwnerID = iCurrentOwnerID
                        j += 1
                    End While

                    ' The pair is skipped even when the site had no Month>0 rows, so the grid rows
                    ' keep their one-to-one order with the sites; the site's further rows take no
                    ' pair of their own.
                    iRowCount += 2
                    iPrevOwnerID = iCurrentOwnerID
                End If
            Next

            ' Matches pairs to sites by position alone, starting again at row 0, so the OwnerIDs
            ' line up with the first pass only when the SiteChannelTargetID=0 rows give the sites
            ' in the same order the pairs were filled.
            Dim iNewOwnerID As Integer = 0
            iPrevOwnerID = 0
            Dim iOwnerRowIndex As Integer = 0
            Dim Children2() As DataRow = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("SiteChannelTargetID=0")

            For Each drContact As DataRow In Children2
                iNewOwnerID = drContact("SiteID")
                Dim drNext_NextContact As DataRow

                ' As in the first pass, only a change from the previous row starts a new pair, so
                ' adjacent rows of one site stamp a single pair.
                If iNewOwnerID <> iPrevOwnerID Then
                    drNext_NextContact = mdsSiteDataGridView.Tables("tblSiteTarget").Rows(iOwnerRowIndex)
                    drNext_NextContact("OwnerID") = iNewOwnerID
                    drNext_NextContact = mdsSiteDataGridView.Tables("tblSiteTarget").Rows(iOwnerRowIndex + 1)
                    drNext_NextContact("OwnerID") = iNewOwnerID
                    iPrevOwnerID = iNewOwnerID
                    iOwnerRowIndex += 2
                End If
            Next

        Catch ex As Exception
            ' Rows written before the failure keep their new values.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each DBNull month with 0 and fills Total with the month sum only where Total is 0,
    ''' so a nonzero total taken from TotalTarget or TotalTargetConnection is kept even when it
    ''' differs from the months. Example: Jan 100, Feb 120, other months DBNull and Total 0 give
    ''' Total 220.
    ''' </summary>
    Private Sub CalculateSiteLevelTotalTarget()
        For Each drTBTV As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Rows
            If IsDBNull(drTBTV("Jan")) Then drTBTV("Jan") = 0
            If IsDBNull(drTBTV("Feb")) Then drTBTV("Feb") = 0
            If IsDBNull(drTBTV("Mar")) Then drTBTV("Mar") = 0
            If IsDBNull(drTBTV("Apr")) Then drTBTV("Apr") = 0
            If IsDBNull(drTBTV("May")) Then drTBTV("May") = 0
            If IsDBNull(drTBTV("Jun")) Then drTBTV("Jun") = 0
            If IsDBNull(drTBTV("Jul")) Then drTBTV("Jul") = 0
            If IsDBNull(drTBTV("Aug")) Then drTBTV("Aug") = 0
            If IsDBNull(drTBTV("Sep")) Then drTBTV("Sep") = 0
            If IsDBNull(drTBTV("Oct")) Then drTBTV("Oct") = 0
            If IsDBNull(drTBTV("Nov")) Then drTBTV("Nov") = 0
            If IsDBNull(drTBTV("Dec")) Then drTBTV("Dec") = 0
            If drTBTV("Total") = 0 Then
                drTBTV("Total") = drTBTV("Jan") + drTBTV("Feb") + drTBTV("Mar") + drTBTV("Apr") + _
                  drTBTV("May") + drTBTV("Jun") + drTBTV("Jul") + drTBTV("Aug") + _
                  drTBTV("Sep") + drTBTV("Oct") + drTBTV("Nov") + drTBTV("Dec")
            End If
        Next
        ' Redraws the grid so the new zeros and totals show.
        dgvSite.Refresh()
    End Sub
    ''' <summary>
    ''' Single-row counterpart: it only replaces DBNull months with 0 and, unlike the whole-table
    ''' version, leaves Total untouched. The index goes straight into tblSiteTarget.Rows, so it
    ''' relies on the grid showing table rows in their own order, which the unsortable columns and
    ''' the absent new-row placeholder help keep.
    ''' </summary>
    Private Sub CalculateSiteLevelTotalTarget_RowLevel(ByVal iRowIndex As Integer)
        ' -1 means no data row, so the call does nothing.
        If iRowIndex = -1 Then Exit Sub
        Dim drTBTV As DataRow
        drTBTV = mdsSiteDataGridView.Tables("tblSiteTarget").Rows(iRowIndex)
        If IsDBNull(drTBTV("Jan")) Then drTBTV("Jan") = 0
        If IsDBNull(drTBTV("Feb")) Then drTBTV("Feb") = 0
        If IsDBNull(drTBTV("Mar")) Then drTBTV("Mar") = 0
        If IsDBNull(drTBTV("Apr")) Then drTBTV("Apr") = 0
        If IsDBNull(drTBTV("May")) Then drTBTV("May") = 0
        If IsDBNull(drTBTV("Jun")) Then drTBTV("Jun") = 0
        If IsDBNull(drTBTV("Jul")) Then drTBTV("Jul") = 0
        If IsDBNull(drTBTV("Aug")) Then drTBTV("Aug") = 0
        If IsDBNull(drTBTV("Sep")) Then drTBTV("Sep") = 0
        If IsDBNull(drTBTV("Oct")) Then drTBTV("Oct") = 0
        If IsDBNull(drTBTV("Nov")) Then drTBTV("Nov") = 0
        If IsDBNull(drTBTV("Dec")) Then drTBTV("Dec") = 0
        dgvSite.Refresh()
    End Sub
    ''' <summary>
    ''' Styling is applied first; binding to the default view then makes the grid follow edits,
    ''' additions and deletions in tblSiteTarget.
    ''' </summary>
    Private Sub BindSiteDataGridView()
        mCommon.GridStyling2(dgvSite)
        dgvSite.DataSource = mdsSiteDataGridView.Tables("tblSiteTarget").DefaultView
    End Sub

    ''' <summary>
    ''' Replaces every grid column with a fixed set: Total, the twelve months, then the Link and
    ''' TargetType link columns.
    ''' </summary>
    Private Sub CreateSiteGridColumnStyle()
        Try
            ' With auto-generation off, only the columns added below appear, even though
            ' tblSiteTarget also carries Days and OwnerID columns.
            dgvSite.AutoGenerateColumns = False
            dgvSite.EnableHeadersVisualStyles = False
            dgvSite.RowHeadersVisible = True
            dgvSite.ScrollBars = ScrollBars.Both
            ' No new-row placeholder, so each grid row is a real table row and the row pairs stay
            ' in step with the table indices.
            dgvSite.AllowUserToAddRows = False

            With dgvSite.Columns
                .Clear()

                ' Each column is unsortable, so a header click cannot reorder rows and break the
                ' two-rows-per-site layout or the row indices the total routines use.
                .Add(AddDataGridViewColumn("Total", "Total", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Jan", "Jan", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Feb", "Feb", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Mar", "Mar", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Apr", "Apr", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("May", "May", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))

                .Add(AddDataGridViewColumn("Jun", "Jun", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Jul", "Jul", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Aug", "Aug", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Sep", "Sep", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Oct", "Oct", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Nov", "Nov", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))
                .Add(AddDataGridViewColumn("Dec", "Dec", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))

                .Add(AddDataGridViewColumn("", "Link", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.LinkLabelColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0))

                .Add(AddDataGridViewColumn("", "TargetType", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.LinkLabelColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0, , , -1, False))
            End With

            ' Row headers are widened before FormatSiteHeaderRows runs on them.
            dgvSite.RowHeadersWidth = 150
            FormatSiteHeaderRows()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
