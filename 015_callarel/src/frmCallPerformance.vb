' Shows call and sales performance for one campaign in a grid, grouped by site, by user group or
' per employee, with a footer of totals. Picking a campaign stores its allocation type and option,
' which CampaignAllocationModeId turns into a mode from 0 to 6; the mode decides which grouping
' radio buttons are enabled and how rows are built and summed. A search fetches a header table and
' a body table from oWS into the shared dsResult, recomputes TotalCallsMade on each body row, then
' calls BindSearchResult, which writes header rows followed by their member rows and sets the
' expand or collapse images. Clicking an image hides or shows a header's member rows, and clicking
' a nonzero count opens a detail dialog.
Option Compare Text

#Region " Imports References "
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Sale
Imports System.Data.SqlClient
#End Region

Public Class frmCallPerformance

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

#Region " Local Constants "

    Private Const TBL_CAMPAIGN_GROUP As String = "tblCampaignGroup"
    Private Const TBL_CAMPAIGN_CATEGORY As String = "tblCampaignCategory"
    ''' <summary>
    ''' Name of the table in dsResult that GetGridColumnSum, GetGridHeaderTable, GetGridHeaderRows
    ''' and GetAllocationModeItems read; BindSearchResult works from the body and header tables
    ''' instead.
    ''' </summary>
    Private Const TBL_PRESALESPIPELINE_SERACH As String = "tblPreSalesPipelineSearch"
    ''' <summary>
    ''' Body table merged into dsResult from PreSalesPipelineBody; one row per employee and group or
    ''' site, whose TotalCallsMade btnSearch_Click overwrites before binding.
    ''' </summary>
    Private Const TBL_PRESALESPIPELINE_BODY As String = "tblPreSalesPipelineBody"
    ''' <summary>
    ''' Header table returned by PreSalesPipelineHeader; each row becomes one header line in the
    ''' grid, keyed by GroupID in user group view or SiteID in site view.
    ''' </summary>
    Private Const TBL_PRESALESPIPELINE_HEADER As String = "tblPreSalesPipelineHeader"

    ''' <summary>
    ''' Values kept in the Tag of each image cell in the Collaps column. BLANK marks a row that
    ''' cannot be toggled, EXPAND marks a header whose members are hidden (plus image), COLLAPS
    ''' marks a header whose members are shown (minus image). dgvResults_CellContentClick reads the
    ''' Tag, not the image, to decide which way to toggle.
    ''' </summary>
    Private Const STR_BLANK As String = "BLANK"
    Private Const STR_EXPAND As String = "EXPAND"
    Private Const STR_COLLAPS As String = "COLLAPS"

#End Region

#Region "Local Variable"
    ''' <summary>
    ''' Filled by btnSearch_Click and read by every row builder and footer routine; it stays Nothing
    ''' until the first search, so those routines throw before then and the error ends up in their
    ''' message box.
    ''' </summary>
    Private dsResult As DataSet
    ''' <summary>
    ''' Stays 0 until a campaign is picked; btnSearch_Click treats 0 as no campaign and falls back
    ''' to allocation type 2 and mode 1.
    ''' </summary>
    Private intCampaignId As Integer = 0
    ''' <summary>
    ''' Type and option are copied from the first row returned by the campaign search dialog; only
    ''' their pair matters, through CampaignAllocationModeId.
    ''' </summary>
    Private intCallListAllocationTypeID As Integer = 0
    Private intCallListAllocationOptionID As Integer = 0
    ''' <summary>
    ''' Each image is a private copy of the resource, or an empty 16 by 16 bitmap when the resource
    ''' is Nothing, so the grid always gets a non-null image to show.
    ''' </summary>
    Private bmPlus As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Private bmMinus As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    Private bmBlank As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
#End Region


#Region " Properties "

    '-- Property to define campaign allocation mode
    Private ReadOnly Property CampaignAllocationModeId() As Short
        Get

            '--Assisted call list allocation
            If intCallListAllocationTypeID = 2 AndAlso intCallListAllocationOptionID = 1 OrElse intCallListAllocationTypeID = 4 AndAlso intCallListAllocationOptionID = 1 OrElse intCallListAllocationTypeID = 4 AndAlso intCallListAllocationOptionID = 0 Then
                ' Type and option pairs map as follows: (2,1), (4,1) and (4,0) give 1; (1,1) gives
                ' 2; (1,2) gives 3; (1,3) gives 4; (2,2) gives 5; (2,3), (3,3) and (3,0) give 6.
                ' AndAlso binds tighter than OrElse, so each pair is tested as a unit; type 4 with
                ' option 0 fails the first two pairs and matches the third, giving 1.
                Return 1

                'Prospect allocation
            ElseIf intCallListAllocationTypeID = 1 AndAlso intCallListAllocationOptionID = 1 Then
                Return 2

            ElseIf intCallListAllocationTypeID = 1 AndAlso intCallListAllocationOptionID = 2 Then
                Return 3

            ElseIf intCallListAllocationTypeID = 1 AndAlso intCallListAllocationOptionID = 3 Then
                Return 4

                'Opportunity allocation
            ElseIf intCallListAllocationTypeID = 2 AndAlso intCallListAllocationOptionID = 2 Then
                Return 5

            ElseIf intCallListAllocationTypeID = 2 AndAlso intCallListAllocationOptionID = 3 OrElse intCallListAllocationTypeID = 3 AndAlso intCallListAllocationOptionID = 3 OrElse intCallListAllocationTypeID = 3 AndAlso intCallListAllocationOptionID = 0 Then
                Return 6

            Else
                ' Any other pair, including the initial 0 and 0, gives mode 0, which enables no
                ' grouping in SetCampaignAllocationModeSettings and falls through every
                ' mode-specific Select Case below.
                Return 0
            End If
        End Get
    End Property


#End Region
#Region "Private Functions"

    Private Function IsValidUser()
        Try
            Dim blnValidUser As Boolean = False
            Dim _drFunctions() As DataRow
            ' Access depends on the logged-in employee having function 278 in the first table of
            ' cSession.EmployeeFunction.
            _drFunctions = cSession.EmployeeFunction.Tables(0).Select("FunctionID=278")
            ' Exactly one matching row counts as access; no match, or the same function listed
            ' twice, returns False.
            blnValidUser = IIf(_drFunctions.Length = 1, True, False)
            Return blnValidUser
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Sums one numeric column of the search table for a footer label. The branch depends on the
    ''' grouping radio button and the mode; in the deduplicating branches a row adds its value only
    ''' when its SiteID or EmployeeID differs from the row just before it, so only back-to-back
    ''' repeats are skipped.
    ''' </summary>
    Private Function GetGridColumnSum(ByVal strColumnName As String) As Integer
        Try
            Dim intReturnedSales As Integer = 0
            If rbnSite.Checked Then
                If (CampaignAllocationModeId Or CampaignAllocationModeId = 6) AndAlso strColumnName = "TotalCallsMade" Then
                    Dim dr As DataRow
                    Dim intSiteId As Integer = 0
                    ' For SiteIDs 5, 5, 7, 5 with TotalCallsMade 10 on each row, rows one, three
                    ' and four are added, giving 30; the ID starts at 0, so the first row always
                    ' counts unless its SiteID is 0.
                    For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                        If intSiteId <> CInt(dr("SiteID")) Then
                            intReturnedSales += CInt(dr(strColumnName).ToString())
                        End If
                        intSiteId = dr("SiteID")
                    Next
                Else
                    Dim dr As DataRow
                    For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                        intReturnedSales += CInt(dr(strColumnName).ToString())
                    Next
                End If
            Else
                If rbnUserGroup.Checked AndAlso CampaignAllocationModeId = 5 Then
                    If strColumnName = "TotalCallsMade" Then
                        Dim dr As DataRow
                        Dim intEmployeeId As Integer = 0
                        ' Same consecutive check keyed by EmployeeID: IDs 3, 3, 4 with 2 calls
                        ' each sum to 4.
                        For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                            If intEmployeeId <> CInt(dr("EmployeeID")) Then
                                intReturnedSales += CInt(dr(strColumnName).ToString())
                            End If
                            intEmployeeId = dr("EmployeeID")
                        Next
                    Else
                        Dim dr As DataRow
                        For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                            intReturnedSales += CInt(dr(strColumnName).ToString())
                        Next
                    End If
                Else
                    Dim dr As DataRow
                    Dim intEmplyeeId As Integer = 0
                    dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).DefaultView.Sort = "EmployeeName ASC"
                    For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                        ' Rows with a blank EmployeeName are skipped. Continue For also skips the
                        ' ID update below, so the previous employee ID is kept across the skipped
                        ' row. And evaluates both sides, so a row missing either field throws and
                        ' the error box is shown.
                        If intEmplyeeId <> CInt(dr("EmployeeID")) And dr("EmployeeName").ToString.Trim <> "" Then
                            intReturnedSales += CInt(dr(strColumnName).ToString())
                        Else
                            Continue For
                        End If
                        intEmplyeeId = dr("EmployeeID")
                    Next
                End If
            End If
            Return intReturnedSales
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds a table with the search table's schema that holds only header rows. Each source row
    ''' is copied with its five counts zeroed, and the copy is added only when the GroupID (user
    ''' group view) or SiteID (site view) changes from the previous row, with the group or site name
    ''' in EmployeeName. Copies that are not added are discarded; with neither radio checked the
    ''' table comes back empty.
    ''' </summary>
    Private Function GetGridHeaderTable() As DataTable
        Try
            Dim intHeaderId As Integer = 0

            Dim tblSearchHeader As DataTable = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Clone

            Dim dr As DataRow
            Dim drHeader As DataRow

            For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                drHeader = tblSearchHeader.NewRow
                drHeader.ItemArray = dr.ItemArray
                drHeader.Item("SalesTaken") = 0
                drHeader.Item("CompletedSales") = 0
                drHeader.Item("CancelledSales") = 0
                drHeader.Item("ReturnedSales") = 0
                drHeader.Item("TotalCallsMade") = 0
                If rbnUserGroup.Checked Then
                    If intHeaderId <> CInt(dr("GroupID")) Then
                        drHeader.Item("bHeader") = True
                        drHeader.Item("EmployeeName") = dr("GroupName")

                        'Add new header row
                        tblSearchHeader.Rows.Add(drHeader)
                    End If
                    intHeaderId = dr("GroupID")
                ElseIf rbnSite.Checked Then
                    If intHeaderId <> CInt(dr("SiteID")) Then
                        drHeader.Item("bHeader") = True
                        drHeader.Item("EmployeeName") = dr("SiteName")

                        'Add new header row
                        tblSearchHeader.Rows.Add(drHeader)
                    End If
                    intHeaderId = dr("SiteID")
                End If
            Next dr
            Return tblSearchHeader
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function GetGridHeaderRows() As DataTable
        ' Returns one header row per distinct group or site name, each a full copy of the first
        ' source row of that name with bHeader set and the name moved into EmployeeName. The
        ' copied counts are that first row's values, not zeros.
        Dim drHeaderTable As DataTable = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Clone
        Dim intPreviousHeaderID As Integer = 0
        Dim strGroupName As String = String.Empty
        If rbnUserGroup.Checked Then
            Dim _drCurrent As DataRow
            Dim drSourceSortedRows() As DataRow
            ' Sorting by GroupName first keeps each group's rows together, so comparing each name
            ' with the previous one finds each group once; within a group the row with the highest
            ' Total for each employee comes first.
            drSourceSortedRows = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Select("", "GroupName ASC,EmployeeID ASC,Total DESC", DataViewRowState.CurrentRows)

            Dim intCounter As Integer = 0
            Do While (intCounter < drSourceSortedRows.Length)
                _drCurrent = drSourceSortedRows(intCounter)
                Dim _drNew As DataRow = drHeaderTable.NewRow
                _drNew.ItemArray = _drCurrent.ItemArray

                ' Option Compare Text makes this comparison ignore case, so "North" and "NORTH"
                ' start only one header. The name starts empty, so rows with a blank group name
                ' never start a header.
                If strGroupName <> _drCurrent("GroupName").ToString.Trim Then
                    _drNew("bHeader") = True
                    _drNew("EmployeeName") = _drCurrent("GroupName")
                    drHeaderTable.Rows.Add(_drNew)
                End If
                strGroupName = _drCurrent("GroupName").ToString.Trim
                intCounter += 1
            Loop

        ElseIf rbnSite.Checked Then
            dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).DefaultView.Sort = "SiteName ASC"
            For Each _drCurrent As DataRow In dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Rows
                Dim _drNew As DataRow = drHeaderTable.NewRow
                _drNew.ItemArray = _drCurrent.ItemArray
                ' Same name-change test on SiteName; the name is updated only when a header is
                ' added, which gives the same result as updating it on every row.
                If strGroupName <> _drCurrent("SiteName").ToString.Trim Then
                    _drNew("bHeader") = True
                    _drNew("EmployeeName") = _drCurrent("SiteName").ToString.Trim
                    If CampaignAllocationModeId = 4 Then
                        _drNew("NotCallCount") = "N/A"
                    End If
                    drHeaderTable.Rows.Add(_drNew)
                    strGroupName = _drCurrent("SiteName").ToString.Trim
                End If
            Next
        End If
        Return drHeaderTable
    End Function

    ''' <summary>
    ''' Get table data for bind data grid view
    ''' </summary>
    ''' <returns>Grid view table</returns>
    ''' <remarks></remarks>
    Private Function GetAllocationModeItems() As DataTable
        ' Builds the grid table from the search table for the checked grouping: under user group
        ' each group header is followed by its employees, under no grouping each employee appears
        ' once, and under site each site header is followed by its named employees. Header rows
        ' come from GetGridHeaderRows; the copies added here keep that table's schema.
        Dim tblCampaign As DataTable = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Clone


        If rbnUserGroup.Checked Then
            Dim tblGroupHeader As DataTable = GetGridHeaderRows()
            If tblGroupHeader IsNot Nothing Then
                Dim drCurrent As DataRow
                For Each drCurrent In tblGroupHeader.Rows
                    Dim drNew As DataRow
                    ' All search rows of this group, in table order; they are compared one after
                    ' another for repeated employees below.
                    Dim drSource() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Select("GroupID=" & drCurrent("GroupID").ToString)
                    drNew = tblCampaign.NewRow
                    drNew.ItemArray = drCurrent.ItemArray
                    drNew.Item("bHeader") = True
                    If CampaignAllocationModeId = 1 Or CampaignAllocationModeId = 2 Then
                        drNew.Item("NotCallCount") = "N/A"
                    End If
                    tblCampaign.Rows.Add(drNew)

                    ' Declared As Object, so each += below is a late-bound addition on a boxed
                    ' value that starts at 0.
                    Dim intTotal As Object = 0
                    Dim intTotalCalls As Object = 0
                    Dim intSalesTaken As Object = 0
                    Dim intCompletedSales As Object = 0
                    Dim intCancelledSales As Object = 0
                    Dim intReturnedSales As Object = 0
                    drCurrent.Item("Total") = 0
                    Dim bExistUser As Boolean = False
                    Dim intPreviousUser As Integer = 0
                    For Each dr As DataRow In drSource
                        ' An employee is added only once in the whole table: if a non-header row
                        ' for that EmployeeID already exists, for example under an earlier group,
                        ' the employee is left out of this group and not counted in its totals.
                        If intPreviousUser <> CInt(dr.Item("EmployeeID")) AndAlso tblCampaign.Select("EmployeeID=" & dr("EmployeeID").ToString & " AND bHeader=False").Length = 0 Then
                            bExistUser = True
                            Dim drNewRow As DataRow = tblCampaign.NewRow
                            drNewRow.ItemArray = dr.ItemArray
                            If CampaignAllocationModeId = 2 Then
                                drNewRow("NotCallCount") = "N/A"
                            End If
                            tblCampaign.Rows.Add(drNewRow)
                            intTotal += CInt(dr.Item("Total"))
                            intTotalCalls += CInt(dr.Item("TotalCallsMade"))
                            intSalesTaken += CInt(dr.Item("SalesTaken"))
                            intCompletedSales += CInt(dr.Item("CompletedSales"))
                            intCancelledSales += CInt(dr.Item("CancelledSales"))
                            intReturnedSales += CInt(dr.Item("ReturnedSales"))
                            ' Adds the member's four sales counts to the header; when at least one
                            ' member was added, the totals written below replace those four values
                            ' with the plain sums of the members.
                            SetGridHeaderColumnSum(drNewRow, drNew)
                        End If
                        intPreviousUser = dr("EmployeeID")
                    Next
                    If bExistUser Then
                        drNew.Item("Total") = intTotal
                        drNew.Item("TotalCallsMade") = intTotalCalls
                        drNew.Item("SalesTaken") = intSalesTaken
                        drNew.Item("CompletedSales") = intCompletedSales
                        drNew.Item("CancelledSales") = intCancelledSales
                        drNew.Item("ReturnedSales") = intReturnedSales
                    Else
                        ' A group with no new members keeps its header in modes 3 and 5 but is
                        ' dropped in modes 1 and 2.
                        If CampaignAllocationModeId = 1 Or CampaignAllocationModeId = 2 Then
                            tblCampaign.Rows.Remove(drNew)
                        End If
                    End If
                Next
            End If
        ElseIf rbnNone.Checked Then
            If CampaignAllocationModeId = 4 Then
                ' Despite its name this holds the previous row's EmployeeID; the -1 start lets the
                ' first row through, and rows with EmployeeID 0 are left out explicitly.
                Dim intTotalCallsMade As Integer = -1
                Dim drCurrentSorted() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Select("", "EmployeeName ASC,Total DESC", DataViewRowState.CurrentRows)
                Dim drSourceCurrent As DataRow
                For Each drSourceCurrent In drCurrentSorted
                    If intTotalCallsMade <> CInt(drSourceCurrent("EmployeeID")) AndAlso CInt(drSourceCurrent("EmployeeID")) <> 0 Then
                        Dim drNewRow As DataRow = tblCampaign.NewRow
                        drNewRow.ItemArray = drSourceCurrent.ItemArray
                        tblCampaign.Rows.Add(drNewRow)
                    End If
                    intTotalCallsMade = drSourceCurrent("EmployeeID")
                Next
            Else
                Dim intEmployeeId As Integer = -1
                ' Sorted by name and then Total descending, so the first row kept for each
                ' employee is the one with the highest Total: rows for one employee with Totals 5
                ' and 9 keep the 9 row.
                Dim drCurrentSorted() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Select("", "EmployeeName ASC,Total DESC", DataViewRowState.CurrentRows)
                Dim drSourceCurrent As DataRow
                For Each drSourceCurrent In drCurrentSorted
                    If intEmployeeId <> CInt(drSourceCurrent("EmployeeID")) Then
                        Dim drNewRow As DataRow = tblCampaign.NewRow
                        drNewRow.ItemArray = drSourceCurrent.ItemArray
                        tblCampaign.Rows.Add(drNewRow)
                    End If
                    intEmployeeId = drSourceCurrent("EmployeeID")

                Next
            End If
        ElseIf rbnSite.Checked Then
            Dim tblSiteHeader As DataTable = GetGridHeaderRows()

            If rbnSite.Checked Then
                Dim drHeaderCurrent As DataRow
                For Each drHeaderCurrent In tblSiteHeader.Rows
                    Dim drNewHeader As DataRow = tblCampaign.NewRow
                    drNewHeader.ItemArray = drHeaderCurrent.ItemArray
                    tblCampaign.Rows.Add(drNewHeader)
                    ' Site rows are matched by name rather than ID; single quotes are doubled so a
                    ' name such as O'Neil stays a valid filter string.
                    Dim drSiteCurrent() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_SERACH).Select("SiteName='" & drHeaderCurrent("SiteName").ToString.Replace("'", "''") & "'")
                    If rbnSite.Checked Then
                        drHeaderCurrent("Total") = 0
                        Dim intTotal As Integer = 0
                        Dim drCurrent As DataRow
                        For Each drCurrent In drSiteCurrent
                            ' Rows with a blank employee name are left out of the site's members
                            ' and out of its Total.
                            If drCurrent("EmployeeName").ToString.Trim = "" Then
                                Continue For
                            Else
                                Dim drNew As DataRow = tblCampaign.NewRow
                                drNew.ItemArray = drCurrent.ItemArray
                                tblCampaign.Rows.Add(drNew)
                                intTotal += CInt(drCurrent.Item("Total"))
                                SetGridHeaderColumnSum(drNew, drNewHeader)
                            End If
                        Next drCurrent
                        ' The header's Total is overwritten with the sum of the members' Totals
                        ' just added.
                        drNewHeader.Item("Total") = intTotal
                    End If
                Next drHeaderCurrent
            End If
        End If

        Return tblCampaign
    End Function

    ''' <summary>
    ''' Enables the grouping radio buttons that fit the current mode and checks a default one. Mode
    ''' 0 matches no case and changes nothing. Setting Checked raises CheckedChanged, which re-runs
    ''' the search when the grid already has rows.
    ''' </summary>
    Private Sub SetCampaignAllocationModeSettings()
        Try
            Select Case Me.CampaignAllocationModeId

                Case 1
                    Me.rbnSite.Enabled = False
                    Me.rbnUserGroup.Enabled = True
                    Me.rbnNone.Enabled = True
                    ' Modes 1 and 2 default to no grouping; site grouping is unavailable.
                    Me.rbnNone.Checked = True

                Case 2
                    Me.rbnSite.Enabled = False
                    Me.rbnUserGroup.Enabled = True
                    Me.rbnNone.Enabled = True
                    Me.rbnNone.Checked = True

                Case 3
                    Me.rbnSite.Enabled = False
                    Me.rbnNone.Enabled = True
                    Me.rbnUserGroup.Enabled = True
                    ' Modes 3 and 5 default to user group grouping; site grouping is unavailable.
                    Me.rbnUserGroup.Checked = True

                Case 4
                    Me.rbnUserGroup.Enabled = False
                    Me.rbnNone.Enabled = True
                    Me.rbnSite.Enabled = True
                    ' Mode 4 defaults to site grouping; user group grouping is unavailable.
                    Me.rbnSite.Checked = True

                Case 5
                    Me.rbnUserGroup.Enabled = True
                    Me.rbnSite.Enabled = False
                    Me.rbnNone.Enabled = True
                    Me.rbnUserGroup.Checked = True

                Case 6
                    Me.rbnUserGroup.Enabled = False
                    Me.rbnNone.Enabled = False
                    Me.rbnSite.Enabled = True
                    ' Mode 6 offers only site grouping.
                    Me.rbnSite.Checked = True

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the member row's SalesTaken, CompletedSales, CancelledSales and ReturnedSales to the
    ''' header row; Total and TotalCallsMade are left alone. If a value cannot be converted, the
    ''' columns already added stay added and the rest are skipped.
    ''' </summary>
    Private Sub SetGridHeaderColumnSum(ByVal drSource As DataRow, ByRef drHeader As DataRow)
        Try
            drHeader.Item("SalesTaken") = CInt(drHeader.Item("SalesTaken")) + CInt(drSource.Item("SalesTaken"))
            drHeader.Item("CompletedSales") = CInt(drHeader.Item("CompletedSales")) + CInt(drSource.Item("CompletedSales"))
            drHeader.Item("CancelledSales") = CInt(drHeader.Item("CancelledSales")) + CInt(drSource.Item("CancelledSales"))
            drHeader.Item("ReturnedSales") = CInt(drHeader.Item("ReturnedSales")) + CInt(drSource.Item("ReturnedSales"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindPeriods()
        Try
            ' The item order must match the Case numbers in cbPeriod_SelectedIndexChanged. Setting
            ' SelectedIndex to 0 raises that event, which sets both date pickers to today.
            cbPeriod.Items.Add("Today")
            cbPeriod.Items.Add("Yesterday")
            cbPeriod.Items.Add("This month")
            cbPeriod.Items.Add("Specified Range")
            cbPeriod.SelectedIndex = 0

            Dim dt As DataTable
            dt = oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            Dim drNetwork As DataRow
            ' A NetworkID 0 row is put at the top as the translated All entry and selected, so the
            ' search sends 0 unless the user picks a network.
            drNetwork = dt.NewRow
            drNetwork("NetworkID") = 0
            drNetwork("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dt.Rows.InsertAt(drNetwork, 0)
            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = dt.DefaultView
                .SelectedValue = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetGridViewFooter()
        Try
            ' Each label gets the Integer sum converted to text; a sum that fails shows its error
            ' and leaves that label with an empty value.
            lnkNoOfCalls.Text = GetGridColumnSum("TotalCallsMade")
            lnkSalesTaken.Text = GetGridColumnSum("SalesTaken")
            lnkCompletedSales.Text = GetGridColumnSum("CompletedSales")
            lnkCancelledSales.Text = GetGridColumnSum("CancelledSales")
            lnkReturnedSales.Text = GetGridColumnSum("ReturnedSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FormatGridView()
        Try
            ' GridStyling runs first so the settings below take precedence over it.
            GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                ' With auto-generation off, only the columns added below appear, bound by the
                ' property names passed to AddDataGridViewColumn.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    .Clear()
                    ' Column order is used by index elsewhere: column 0 is the expand or collapse
                    ' image that dgvResults_CellContentClick toggles, column 2 holds calls and is
                    ' not clickable, and columns 3 to 6 are the sales links it maps to detail
                    ' queries.
                    .Add(AddDataGridViewColumn("", "Collaps", 50, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Site/Employee", "EmployeeName", 195, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("No. of Calls", "TotalCallsMade", 80, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Sales Taken", "SalesTaken", 80, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Completed Sales", "CompletedSales", 120, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Cancelled Sales", "CancelledSales", 120, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Returned Sales", "ReturnedSales", 110, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

                    ' The last four columns carry EmployeeID, the header flag, SiteID and GroupID;
                    ' the click and image code reads them by column name.
                    .Add(AddDataGridViewColumn("EmployeeID", "EmployeeID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("bHeader", "bHeader", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("SiteID", "SiteID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("GroupID", "GroupID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))


                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every header row the minus image with the COLLAPS tag, meaning its members are shown,
    ''' and every other row the blank image with the BLANK tag so it cannot be toggled.
    ''' </summary>
    Private Sub SetRowHeaderImage()
        Try
            Dim drCollapsRow As DataGridViewRow
            For Each drCollapsRow In dgvResults.Rows
                Dim dgvImageCell As DataGridViewImageCell = drCollapsRow.Cells("Collaps")
                Dim bHeader As Boolean = drCollapsRow.Cells("bHeader").Value
                If bHeader Then
                    dgvImageCell.Value = Me.bmMinus

                    dgvImageCell.Tag = STR_COLLAPS
                Else
                    dgvImageCell.Value = Me.bmBlank
                    dgvImageCell.Tag = STR_BLANK
                End If
            Next drCollapsRow
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Bind search result to  grid view
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindSearchResult()
        'Storing  Allocation mode ID currently in use
        Dim intAllocationMode As Integer
        Try
            ' The mode is read once here so the row building, the footer and the images all use
            ' the same value.
            intAllocationMode = CampaignAllocationModeId
            If rbnSite.Checked Or rbnUserGroup.Checked Then

                ''--- Display result grouped by 
                Dim tblResult As DataTable = dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Clone
                ' Modes 1, 2, 3 and 5 fill rows only under user group grouping, and modes 4 and 6
                ' only under site grouping; any other pairing leaves tblResult empty, so the grid
                ' shows no rows.
                Select Case intAllocationMode

                    Case 1, 2, 3, 5
                        If rbnUserGroup.Checked Then
                            For Each drHeader As DataRow In dsResult.Tables(TBL_PRESALESPIPELINE_HEADER).Rows
                                Dim drTargetHeader As DataRow = tblResult.NewRow
                                ' The group name goes into EmployeeName so it shows in the
                                ' Site/Employee column. All counts start at 0. The loop below
                                ' then adds each member row, so a header with members at 3 and
                                ' 4 shows 7.
                                drTargetHeader("EmployeeName") = drHeader("GroupName").ToString
                                drTargetHeader("SalesTaken") = 0
                                drTargetHeader("CompletedSales") = 0
                                drTargetHeader("CancelledSales") = 0
                                drTargetHeader("ReturnedSales") = 0
                                drTargetHeader("TotalAllocatedCalls") = drHeader("TotalAllocatedCalls")
                                drTargetHeader("TotalCallsMade") = 0
                                drTargetHeader("bHeader") = True
                                drTargetHeader("GroupID") = drHeader("GroupID")
                                drTargetHeader("SiteID") = drHeader("SiteID")

                                tblResult.Rows.Add(drTargetHeader)

                                ' Members are matched to the header by GroupID and added in body
                                ' table order straight after it.
                                Dim drSource() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("GroupID=" & drHeader("GroupID").ToString)
                                Dim intIndex As Integer = 0
                                While intIndex < drSource.Length
                                    Dim drSourceCurrent As DataRow = drSource(intIndex)
                                    Dim drNewRow As DataRow = tblResult.NewRow
                                    drNewRow.ItemArray = drSourceCurrent.ItemArray
                                    tblResult.Rows.Add(drNewRow)

                                    ' The Object items are added late-bound; a member with DBNull
                                    ' in any of these columns makes the addition throw, and the
                                    ' error box ends the binding.
                                    drTargetHeader("SalesTaken") = drTargetHeader("SalesTaken") + drSourceCurrent("SalesTaken")
                                    drTargetHeader("CompletedSales") = drTargetHeader("CompletedSales") + drSourceCurrent("CompletedSales")
                                    drTargetHeader("CancelledSales") = drTargetHeader("CancelledSales") + drSourceCurrent("CancelledSales")
                                    drTargetHeader("ReturnedSales") = drTargetHeader("ReturnedSales") + drSourceCurrent("ReturnedSales")
                                    drTargetHeader("TotalCallsMade") = drTargetHeader("TotalCallsMade") + drSourceCurrent("TotalCallsMade")

                                    intIndex = intIndex + 1
                                End While
                            Next

                        End If

                    Case 4, 6
                        If rbnSite.Checked Then
                            For Each drHeader As DataRow In dsResult.Tables(TBL_PRESALESPIPELINE_HEADER).Rows
                                Dim drTargetHeader As DataRow = tblResult.NewRow
                                ' Same layout as the user group branch, keyed by SiteID;
                                ' all counts again start at 0.
                                drTargetHeader("EmployeeName") = drHeader("SiteName").ToString
                                drTargetHeader("SalesTaken") = 0
                                drTargetHeader("CompletedSales") = 0
                                drTargetHeader("CancelledSales") = 0
                                drTargetHeader("ReturnedSales") = 0
                                drTargetHeader("TotalAllocatedCalls") = drHeader("TotalAllocatedCalls")
                                drTargetHeader("TotalCallsMade") = 0
                                drTargetHeader("bHeader") = True
                                drTargetHeader("GroupID") = drHeader("GroupID")
                                drTargetHeader("SiteID") = drHeader("SiteID")

                                tblResult.Rows.Add(drTargetHeader)

                                ' Members are matched by SiteID here rather than by name.
                                Dim drSource() As DataRow = dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("SiteID=" & drHeader("SiteID").ToString)
                                Dim intIndex As Integer = 0
                                While intIndex < drSource.Length
                                    Dim drSourceCurrent As DataRow = drSource(intIndex)
                                    Dim drNewRow As DataRow = tblResult.NewRow
                                    drNewRow.ItemArray = drSourceCurrent.ItemArray
                                    tblResult.Rows.Add(drNewRow)
                                    drTargetHeader("SalesTaken") = drTargetHeader("SalesTaken") + drSourceCurrent("SalesTaken")
                                    drTargetHeader("CompletedSales") = drTargetHeader("CompletedSales") + drSourceCurrent("CompletedSales")
                                    drTargetHeader("CancelledSales") = drTargetHeader("CancelledSales") + drSourceCurrent("CancelledSales")
                                    drTargetHeader("ReturnedSales") = drTargetHeader("ReturnedSales") + drSourceCurrent("ReturnedSales")
                                    drTargetHeader("TotalCallsMade") = drTargetHeader("TotalCallsMade") + drSourceCurrent("TotalCallsMade")
                                    intIndex = intIndex + 1
                                End While
                            Next
                        End If
                End Select
                Me.dgvResults.DataSource = tblResult
            Else
                ' Without grouping, only the first body row of each run of equal EmployeeIDs is
                ' shown. The ID starts at 0, so leading rows with EmployeeID 0 are dropped.
                Dim tblResult As DataTable = dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Clone
                Dim intEmployeeId As Integer = 0

                For Each dr As DataRow In dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Rows
                    If CInt(dr("EmployeeID")) <> intEmployeeId Then
                        Dim drNewRow As DataRow = tblResult.NewRow
                        drNewRow.ItemArray = dr.ItemArray
                        Select Case intAllocationMode
                            Case 3, 4, 5, 6
                                ' For modes 3 to 6 the shown row gets the sums over all of that
                                ' employee's body rows: rows with SalesTaken 2 and 3 show 5.
                                CalculateRowTotal(drNewRow)
                        End Select
                        tblResult.Rows.Add(drNewRow)
                    End If
                    intEmployeeId = dr.Item("EmployeeID")
                Next dr
                Me.dgvResults.DataSource = tblResult
            End If
            '---- For prospect & oppertunity allocation modes there will be no group expanding or collapsing, so grid header has to be calculated
            ' --  Also allocation mode id 1 is for header & 2 is for user needs to be summed up securly for SQL grouping inconsistancy
            Dim intOldEmployeeId As Integer = 0
            Dim intNoOfCalls, intSalesTaken, intCompletedSales, intCancelledSales, intReturnedSales, intAllocatedCalls As Integer

            ' The footer is summed from the body table, not from the grid, so hidden or skipped
            ' rows still count. Sorting by EmployeeID makes each employee's rows adjacent for the
            ' first-row test below.
            For Each drRow As DataRow In dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("", "EmployeeID ASC", DataViewRowState.CurrentRows)
                Select Case intAllocationMode
                    ' Modes 3 to 6 add every body row; all other modes add only the first row of
                    ' each employee. An employee with two rows of 6 calls adds 12 in mode 3 and 6
                    ' in mode 1.
                    Case 3, 4, 5, 6
                        intSalesTaken += CInt(drRow("SalesTaken"))
                        intCompletedSales += drRow("CompletedSales")
                        intCancelledSales += drRow("CancelledSales")
                        intReturnedSales += drRow("ReturnedSales")
                        intAllocatedCalls += drRow("TotalAllocatedCalls")
                        intNoOfCalls += drRow("TotalCallsMade")
                    Case Else
                        If CInt(drRow("EmployeeID")) <> intOldEmployeeId Then
                            intSalesTaken += CInt(drRow("SalesTaken"))
                            intCompletedSales += drRow("CompletedSales")
                            intCancelledSales += drRow("CancelledSales")
                            intReturnedSales += drRow("ReturnedSales")
                            intAllocatedCalls += drRow("TotalAllocatedCalls")
                            intNoOfCalls += drRow("TotalCallsMade")
                        End If
                        intOldEmployeeId = drRow("EmployeeID")
                End Select
            Next

            lnkCompletedSales.Text = intCompletedSales.ToString
            lnkSalesTaken.Text = intSalesTaken.ToString
            lnkNoOfCalls.Text = intNoOfCalls.ToString
            lnkCancelledSales.Text = intCancelledSales.ToString
            lnkReturnedSales.Text = intReturnedSales.ToString

            ' All rows start visible, so a header with member rows in the body gets the minus
            ' image and COLLAPS tag; a header with no matching body rows gets the blank image so
            ' it cannot be toggled.
            For Each dr As DataGridViewRow In dgvResults.Rows
                Dim dgvImageCell As DataGridViewImageCell = dr.Cells("Collaps")
                Dim bHeader As Boolean = dr.Cells("bHeader").Value
                If bHeader Then
                    Dim bNoData As Boolean = False
                    ' Headers are matched by GroupID in modes 1, 2, 3 and 5 and by SiteID in modes
                    ' 4 and 6; in other modes bNoData stays False and the header gets the minus
                    ' image.
                    Select Case intAllocationMode
                        Case 1, 2, 3, 5
                            Dim intGroupID As Integer = dr.Cells("GroupID").Value
                            If dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("GroupID=" & intGroupID.ToString).Length = 0 Then
                                bNoData = True
                            End If
                        Case 4, 6
                            Dim intSiteID As Integer = dr.Cells("SiteID").Value
                            If dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("SiteID=" & intSiteID.ToString).Length = 0 Then
                                bNoData = True
                            End If
                    End Select
                    If bNoData = False Then
                        dgvImageCell.Value = Me.bmMinus
                        dgvImageCell.Tag = STR_COLLAPS
                    Else
                        dgvImageCell.Value = Me.bmBlank
                        dgvImageCell.Tag = STR_BLANK
                    End If
                Else
                    dgvImageCell.Value = Me.bmBlank
                    dgvImageCell.Tag = STR_BLANK
                End If
            Next dr
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the row's six counts with sums over every body row of the same employee. The row
    ''' passed in is a new row of the grid table, not of the body table, so zeroing it first does
    ''' not change the rows being summed.
    ''' </summary>
    Private Sub CalculateRowTotal(ByVal drSource As DataRow)
        Try
            Dim intEmployeedId As Integer = drSource.Item("EmployeeID")
            drSource("ReturnedSales") = 0
            drSource("CancelledSales") = 0
            drSource("CompletedSales") = 0
            drSource("SalesTaken") = 0
            drSource("TotalCallsMade") = 0
            drSource("TotalAllocatedCalls") = 0

            Dim drDetail As DataRow
            For Each drDetail In dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Select("EmployeeID=" & intEmployeedId.ToString)
                drSource.Item("ReturnedSales") += drDetail.Item("ReturnedSales")
                drSource.Item("CancelledSales") += drDetail.Item("CancelledSales")
                drSource.Item("CompletedSales") += drDetail.Item("CompletedSales")
                drSource.Item("SalesTaken") += drDetail.Item("SalesTaken")
                drSource.Item("TotalCallsMade") += drDetail.Item("TotalCallsMade")


                ' In modes 2, 3 and 4 TotalAllocatedCalls is filled from each detail row's
                ' TotalCallsMade instead of its own TotalAllocatedCalls; the mode is read from the
                ' property again on every row.
                Select Case CampaignAllocationModeId
                    Case 2, 3, 4
                        drSource("TotalAllocatedCalls") += drDetail("TotalCallsMade")
                    Case Else
                        drSource.Item("TotalAllocatedCalls") += drDetail.Item("TotalAllocatedCalls")
                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the five footer labels before a new search so a failing search does not leave old
    ''' totals shown.
    ''' </summary>
    Private Sub ClearFooter()
        lnkCompletedSales.Text = "0"
        lnkSalesTaken.Text = "0"
        lnkNoOfCalls.Text = "0"
        lnkCancelledSales.Text = "0"
        lnkReturnedSales.Text = "0"
    End Sub

#End Region

#Region "Events"

    Private Sub frmCallPerformance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Access is checked before any data is loaded.
            If Not IsValidUser() Then
                MessageBox.Show("You don't have piviledges to access this screen.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If
            'Bind Campaing, Preiods, Networks
            BindPeriods()
            'Formatting the result grid view
            FormatGridView()
            ' Raises rbnSite_CheckedChanged, but the grid has no rows yet, so no search runs at
            ' load.
            rbnSite.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Clearing the DataSource also sets RowCount to 0, so the radio changes made further
            ' down in this method do not re-enter it through the CheckedChanged handlers.
            dgvResults.DataSource = Nothing
            ClearFooter()
            Dim intAllocationModeId As Integer = CampaignAllocationModeId
            ' With no campaign picked, the type is forced to 2 and the service is asked for mode 1
            ' and campaign 0. The option ID is left as it is, so the property can still return
            ' another value, including 0 when the option is 0, and BindSearchResult reads the
            ' property, not this local.
            If Me.intCampaignId = 0 Then
                Me.intCallListAllocationTypeID = 2
                intAllocationModeId = 1
                Me.SetCampaignAllocationModeSettings()
                Me.rbnNone.Checked = True
            End If

            'Calling search function
            If Me.intCallListAllocationTypeID <> 0 AndAlso intAllocationModeId <> 0 Then

                ' Both dates are cut to midnight of the chosen day, so a from and to of the same
                ' day share the same value; how the end of the day is handled is up to the
                ' service.
                Dim dtFrom As New DateTime(Me.dtpFrom.Value.Year, Me.dtpFrom.Value.Month, Me.dtpFrom.Value.Day, 0, 0, 0)
                Dim dtTo As New DateTime(Me.dtpTo.Value.Year, Me.dtpTo.Value.Month, Me.dtpTo.Value.Day, 0, 0, 0)

                dsResult = oWS.PreSalesPipelineHeader(intCampaignId, intAllocationModeId, cSession.LogedInEmployeeID, Me.cmbNetwork.SelectedValue, cSession.DealerCode)
                ' The body table from a second call is merged into the header dataset so both
                ' tables share dsResult for BindSearchResult and later clicks.
                dsResult.Merge(oWS.PreSalesPipelineBody(intCampaignId, intAllocationModeId, dtFrom, dtTo, cSession.LogedInEmployeeID, Me.cmbNetwork.SelectedValue, cSession.DealerCode).Tables(TBL_PRESALESPIPELINE_BODY))

                ' Looking up a missing table name returns Nothing, so this catches a call that did
                ' not return one of the two tables; empty tables still pass and bind an empty
                ' grid.
                If dsResult IsNot Nothing AndAlso dsResult.Tables(TBL_PRESALESPIPELINE_HEADER) IsNot Nothing AndAlso dsResult.Tables(TBL_PRESALESPIPELINE_BODY) IsNot Nothing Then
                    Dim dr As DataRow
                    For Each dr In dsResult.Tables(TBL_PRESALESPIPELINE_BODY).Rows
                        Dim intTotalCallsMade As Integer = 0
                        ' Calls made is the sum of the seven outcome counts: 2 follow-ups, 1 dead
                        ' number, 3 sold and 1 already upgraded with the others 0 give 7. A DBNull
                        ' count fails the conversion and the error box ends the search.
                        intTotalCallsMade = CInt(dr("FollowupCount")) + CInt(dr("NumberDeadCount")) + CInt(dr("NotInterestedCount")) + CInt(dr("SoldCount")) + CInt(dr("VoiceMailCount")) + CInt(dr("OtherSuspendedCount")) + CInt(dr("AlreadyUpgradedCount"))
                        dr("TotalCallsMade") = intTotalCallsMade
                    Next
                    BindSearchResult()
                Else
                    MessageBox.Show("No search results to be viewed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnCampaignSearch.Focus()
                End If
            ElseIf Me.intCampaignId < 1 Then
                MessageBox.Show("Please select a campaign to view details.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnCampaignSearch.Focus()

            ElseIf Me.intCallListAllocationTypeID < 1 Then
                MessageBox.Show("Prospects have not been allocated to this campaign.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnCampaignSearch.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCampaignSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCampaignSearch.Click
        Try
            Dim dtCampaign As DataTable
            Dim frmCampaignSearch As New frmCampaignSearchForSetup(1, False)
            With frmCampaignSearch
                .SalestarOwner = Me
                .StartPosition = FormStartPosition.CenterParent
                .WindowState = FormWindowState.Normal
                .ShowDialog()
                .Dispose()
                ' The selection is read from the dialog's dtCampaignList after it closes; only the
                ' first row is used.
                dtCampaign = .dtCampaignList
            End With

            If dtCampaign IsNot Nothing AndAlso dtCampaign.Rows.Count > 0 Then
                lblCampaignName.Text = dtCampaign.Rows(0).Item("Name").ToString
                Me.intCampaignId = dtCampaign.Rows(0).Item("CampaignID")
                Me.intCallListAllocationTypeID = dtCampaign.Rows(0).Item("CallListAllocationTypeID")
                Me.intCallListAllocationOptionID = dtCampaign.Rows(0).Item("CallListAllocationOptionID")
                ' The mode settings are applied before searching so the grouping radio buttons
                ' match the new campaign. When the grid already has rows, a radio change there
                ' already runs a search through CheckedChanged, so the search can run more than
                ' once here.
                Me.SetCampaignAllocationModeSettings()
                Me.btnSearch_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            '----User has clicked on plus or minus image to Expand or collaps the sub view of the campaign group
            If e.ColumnIndex = 0 Then
                Dim dgvImageCell As DataGridViewImageCell = Me.dgvResults.Rows(e.RowIndex).Cells(0)
                ' Rows tagged BLANK cannot be toggled, and with no grouping there are no member
                ' rows to hide.
                If dgvImageCell.Tag.ToString <> STR_BLANK AndAlso Not rbnNone.Checked Then
                    Dim bExpand As Boolean = False
                    ' An EXPAND tag means the members are hidden, so the click shows them and
                    ' switches the cell to the minus image; otherwise it hides them and shows the
                    ' plus image.
                    If dgvImageCell.Tag.ToString = STR_EXPAND Then
                        dgvImageCell.Value = Me.bmMinus
                        dgvImageCell.Tag = STR_COLLAPS
                        bExpand = True
                    Else
                        dgvImageCell.Value = Me.bmPlus
                        dgvImageCell.Tag = STR_EXPAND
                        bExpand = False
                    End If

                    Dim intGroupID As Integer = 0
                    Dim intSiteID As Integer = 0
                    ' The clicked header is identified by GroupID in modes 1, 2, 3 and 5 and by
                    ' SiteID in modes 4 and 6; in any other mode no row matches below and nothing
                    ' is hidden or shown.
                    Select Case Me.CampaignAllocationModeId
                        Case 1, 2, 3, 5
                            intGroupID = dgvResults.Rows(e.RowIndex).Cells("GroupID").Value
                        Case 4, 6
                            intSiteID = dgvResults.Rows(e.RowIndex).Cells("SiteID").Value
                    End Select

                    Dim dr As DataGridViewRow
                    For Each dr In dgvResults.Rows
                        ' Only member rows change visibility, so all headers stay on screen.
                        If Not CBool(dr.Cells("bHeader").Value) Then
                            Select Case Me.CampaignAllocationModeId
                                Case 1, 2, 3, 5
                                    Dim blnGroup As Boolean = (CInt(dr.Cells("GroupID").Value) = intGroupID)
                                    If blnGroup Then
                                        If bExpand = True Then
                                            dr.Visible = True
                                        Else
                                            dr.Visible = False
                                        End If
                                    End If
                                Case 4, 6
                                    Dim blnSite As Boolean = (CInt(dr.Cells("SiteID").Value) = intSiteID)
                                    If blnSite Then
                                        If bExpand = True Then
                                            dr.Visible = True
                                        Else
                                            dr.Visible = False
                                        End If
                                    End If
                            End Select
                        End If
                    Next dr
                End If
            ElseIf e.ColumnIndex > 2 AndAlso e.RowIndex > -1 Then
                ' Zero or DBNull counts open nothing; column 2 (calls) and the image column never
                ' reach this branch.
                If Not IsDBNull(Me.dgvResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) AndAlso Me.dgvResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "0" Then
                    Dim frmDetails As New frmPreSalesPipelineSaleOrdeDetail
                    frmDetails.StartPosition = FormStartPosition.CenterParent
                    frmDetails.Text = "Call performance sale order details"
                    Dim intSalesType, intEmployeeId, intSelectedGroupID As Integer
                    Dim intToCallSaleStatusId As Integer = 1
                    ' The clicked column picks the sales type and call sale status passed to the
                    ' detail query; ReturnedSales keeps type 0 but uses status 2, the others keep
                    ' status 1. The IDs in the hidden columns after column 6 fall through with
                    ' type 0.
                    Select Case e.ColumnIndex
                        Case 3
                            intSalesType = 0
                        Case 4
                            intSalesType = 7
                        Case 5
                            intSalesType = 4
                        Case 6
                            intToCallSaleStatusId = 2
                            intSalesType = 0
                    End Select

                    ' Without grouping and for member rows the detail query is filtered by
                    ' employee; a user group header sends its GroupID instead. In site view both
                    ' stay 0.
                    If rbnNone.Checked Then
                        intEmployeeId = Me.dgvResults.Rows(e.RowIndex).Cells("EmployeeID").Value
                    ElseIf rbnUserGroup.Checked Then
                        If Me.dgvResults.Rows(e.RowIndex).Cells("bHeader").Value = False Then
                            intEmployeeId = Me.dgvResults.Rows(e.RowIndex).Cells("EmployeeID").Value
                        Else
                            intSelectedGroupID = Me.dgvResults.Rows(e.RowIndex).Cells("GroupID").Value
                        End If
                    End If

                    Dim strFromDate, strToDate As String
                    ' Dates are sent as year-month-day text without zero padding, so day 5 becomes
                    ' 5 rather than 05.
                    strFromDate = Me.dtpFrom.Value.Year.ToString + "-" + Me.dtpFrom.Value.Month.ToString + "-" + Me.dtpFrom.Value.Day.ToString
                    strToDate = Me.dtpTo.Value.Year.ToString + "-" + Me.dtpTo.Value.Month.ToString + "-" + Me.dtpTo.Value.Day.ToString

                    Dim ds As DataSet = oWS.PreSalePipelineSaleOrderDetailList(intCampaignId, strFromDate, strToDate, intSalesType, intToCallSaleStatusId, intEmployeeId, intSelectedGroupID, cSession.DealerCode)
                    frmDetails.PresalePipelineDetails = ds
                    frmDetails.ShowDialog()
                    frmDetails.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPeriod.SelectedIndexChanged
        ' Each choice starts from disabled pickers set to today; only Specified Range re-enables
        ' them, keeping today as the starting values.
        dtpFrom.Enabled = False
        dtpTo.Enabled = False
        dtpFrom.Value = Date.Now.Date
        dtpTo.Value = DateTime.Now.Date
        Select Case Me.cbPeriod.SelectedIndex
            Case 0 'Today
                Me.dtpFrom.Value = DateTime.Now.Date
                dtpTo.Value = DateTime.Now.Date
            Case 1 'Yesterday
                dtpFrom.Value = DateTime.Now.Date.AddDays(-1)
                dtpTo.Value = DateTime.Now.Date.AddDays(-1)
            Case 2 'This month
                ' Steps back Day minus 1 days to reach the first of the month: on the 17th it goes
                ' back 16 days.
                dtpFrom.Value = DateTime.Now.Date.AddDays(-(DateTime.Now.Day - 1))
                dtpTo.Value = DateTime.Now.Date
            Case 3 'Specified Range
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Changing the grouping re-runs the search only when a result is already shown. CheckedChanged
    ''' fires on both the radio being checked and the one being unchecked, so one switch can run the
    ''' search twice.
    ''' </summary>
    Private Sub rbnSite_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnSite.CheckedChanged
        If dgvResults.RowCount > 0 Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as rbnSite_CheckedChanged: re-runs the search only when the grid already has rows.
    ''' </summary>
    Private Sub rbnUserGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnUserGroup.CheckedChanged
        If dgvResults.RowCount > 0 Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as rbnSite_CheckedChanged; when btnSearch_Click checks this radio itself, the grid
    ''' has just been cleared, so no nested search starts.
    ''' </summary>
    Private Sub rbnNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnNone.CheckedChanged
        If dgvResults.RowCount > 0 Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub

#End Region
   
End Class
