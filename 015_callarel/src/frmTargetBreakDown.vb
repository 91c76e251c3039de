' Shows a grid that breaks GP targets down for today or for the current month, and opens Crystal
' Reports views from it. The caller sets BreakDownType and Day before the form loads. Load then
' checks the report permission, fills dg_Breakdown from a web-service breakdown query, and lays
' out the grid columns for that level. The site and employee radio buttons refill and restyle the
' same grid. A click on a report icon cell opens a GP analysis report for that row, and the report
' button opens a GP totals report. Both report builders share the crdReportDocument field and the
' filter fields near the end. Option Compare Text makes the = and Select Case string comparisons
' in this file, such as the matches on section kinds and object names, case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Web.Services.Protocols
Imports Calritro.View.Common


Public Class frmTargetBreakDown

#Region "Variables"
    ''' <summary>
    ''' Breakdown level read by Load and by the handlers. Level 1 offers the site/employee choice.
    ''' Levels 2 and 3 hide the radio buttons and the report button and add the logged-in site (and,
    ''' for 3, the logged-in employee) to the query. Any other value leaves the grid unfilled.
    ''' </summary>
    Dim iBreakDownType As Integer
    ''' <summary>
    ''' True selects today's figures (False as the service's third argument); False selects the
    ''' current month (True there).
    ''' </summary>
    Dim bDay As Boolean
    ''' <summary>
    ''' Passed as the second argument of every breakdown query and of both totals queries.
    ''' </summary>
    Dim ChannelID As Short = 0
    ''' <summary>
    ''' Set by CheckEmployeePermission. It decides whether the icon column is added and whether icon
    ''' clicks open a report.
    ''' </summary>
    Dim IsReportPermitted As Boolean
    ''' <summary>
    ''' True while Load runs. rbtnSiteBreakdown_CheckedChanged then ignores the Checked change that
    ''' Load makes itself, so the grid is not fetched twice.
    ''' </summary>
    Dim bLoading As Boolean
#End Region

#Region "Properties"
    ''' <summary>
    ''' Set this before the form is shown; Load and the handlers read it but never write it.
    ''' </summary>
    Public Property BreakDownType() As Integer
        Get
            Return iBreakDownType
        End Get
        Set(ByVal value As Integer)
            iBreakDownType = value
        End Set
    End Property

    ''' <summary>
    ''' Set this before the form is shown. True gives today's figures and False the current month,
    ''' both in the grid and in the report date range.
    ''' </summary>
    Public Property [Day]() As Boolean
        Get
            Return bDay
        End Get
        Set(ByVal value As Boolean)
            bDay = value
        End Set
    End Property
#End Region
#Region "Events"

    ''' <summary>
    ''' Permission is checked first because the column-style methods read IsReportPermitted. In
    ''' every branch the grid is filled before it is styled, because the style methods write the
    ''' icon bitmap into rows that must already exist.
    ''' </summary>
    Private Sub frmTargetBreakDown_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("target breakdown")
            ' Raised before rbtnSiteBreakdown.Checked is set below, so its CheckedChanged handler
            ' does not run a second fetch.
            Me.bLoading = True

            CheckEmployeePermission()

            ' Level 1 opens on the site view; the radio buttons then switch between site and
            ' employee rows.
            If iBreakDownType = 1 And bDay Then
                rbtnSiteBreakdown.Checked = True
                PopulateLevel1_Day_Site()
                mCommon.GridStyling(dg_Breakdown)
                Level1_Day_GridColumnStyle(True)
                lblCaption.Visible = True
                lblCaption.Text = "Today's performance by"
            ElseIf iBreakDownType = 1 And Not bDay Then
                rbtnSiteBreakdown.Checked = True
                PopulateLevel1_Month_Site()
                mCommon.GridStyling(dg_Breakdown)
                Level1_Month_GridColumnStyle(True)
                lblCaption.Visible = True
                lblCaption.Text = "This month’s performance by"
            ElseIf iBreakDownType = 2 Then 'Employee Level on Day or Month Targets Breakdown
                ' With the radio buttons and the report button hidden, this level stays on the
                ' employee layout (bSite False), and only icon clicks can open reports.
                rbtnEmployee.Visible = False
                rbtnSiteBreakdown.Visible = False
                btnReport.Visible = False
                If bDay Then
                    Me.PopulateLevel2_Day()
                    mCommon.GridStyling(dg_Breakdown)
                    Level1_Day_GridColumnStyle(False)
                    lblCaption.Visible = False
                Else
                    Me.PopulateLevel2_Month()
                    mCommon.GridStyling(dg_Breakdown)
                    Level1_Month_GridColumnStyle(False)
                    lblCaption.Visible = False
                End If
            ElseIf iBreakDownType = 3 Then
                ' Level 3 uses the four-column per-sale layout, which has no icon column, so
                ' nothing in this view opens a report.
                rbtnEmployee.Visible = False
                rbtnSiteBreakdown.Visible = False
                btnReport.Visible = False
                If bDay Then
                    Me.PopulateLevel3_Day()
                    mCommon.GridStyling(dg_Breakdown)
                    Level3GridColumnStyle()
                    lblCaption.Visible = False
                Else
                    PopulateLevel3_Month()
                    mCommon.GridStyling(dg_Breakdown)
                    Level3GridColumnStyle()
                    lblCaption.Visible = False
                End If
            End If

            ' From here on, checking rbtnSiteBreakdown refills the grid.
            Me.bLoading = False
        Catch ex As Exception
            ' Errors are shown rather than thrown, so the form still opens, with whatever the grid
            ' holds.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The Populate methods differ only in their arguments. The third is False for day and True for
    ''' month. The fourth and fifth are 0 and 0 for level 1, the logged-in site and 0 for level 2,
    ''' and the logged-in site and the logged-in employee for level 3.
    ''' </summary>
    Private Sub PopulateLevel2_Day()
        Try
            ' Unbinding first drops the previous rows. If the query fails, the grid is left empty
            ' instead of showing stale data.
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, False, cSession.LogedInSiteID, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            ' Only the GPBreakdown table is used. If the result lacks it, .DefaultView fails on
            ' Nothing and the catch shows the message with the grid empty.
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Day query for level 3: both the fifth argument and the sixth carry the logged-in employee.
    ''' </summary>
    Private Sub PopulateLevel3_Day()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, False, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Month counterpart of PopulateLevel3_Day: the same arguments with True as the third.
    ''' </summary>
    Private Sub PopulateLevel3_Month()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, True, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Month counterpart of PopulateLevel2_Day: the logged-in site, then 0.
    ''' </summary>
    Private Sub PopulateLevel2_Month()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, True, cSession.LogedInSiteID, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Level 1 site rows for today, with 0 for both the site and the employee filter. Both Load and
    ''' rbtnSiteBreakdown_CheckedChanged call this.
    ''' </summary>
    Private Sub PopulateLevel1_Day_Site()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, False, 0, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Level 1 site rows for the month. Load calls this, and so does the site radio button when Day
    ''' is False.
    ''' </summary>
    Private Sub PopulateLevel1_Month_Site()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown(Date.Now, ChannelID, True, 0, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Employee rows come from GPKeyIndicatorsBreakdown_Employee, which takes one argument fewer.
    ''' CellClick tells these rows from site rows by whether the returned table has a SiteID column.
    ''' </summary>
    Private Sub PopulateLevel1_Day_Employee()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = oWS.GPKeyIndicatorsBreakdown_Employee(Date.Now, ChannelID, False, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Month counterpart of PopulateLevel1_Day_Employee, with True as the third argument.
    ''' </summary>
    Private Sub PopulateLevel1_Month_Employee()
        Try
            dg_Breakdown.DataSource = Nothing
            Dim ds As DataSet = Common.oWS.GPKeyIndicatorsBreakdown_Employee(Date.Now, ChannelID, True, 0, cSession.LogedInEmployeeID, cSession.DealerCode)
            dg_Breakdown.DataSource = ds.Tables("GPBreakdown").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Builds the day layout. bSite picks the first column and the widths: the site layout is 142 +
    ''' 3×130 = 532 px and the employee layout 158 + 3×125 = 533 px, plus 50 px for the icon column
    ''' when reports are permitted. The icon column is added last, at index 4, and CellClick and
    ''' ColumnHeaderMouseClick rely on that index.
    ''' </summary>
    Private Sub Level1_Day_GridColumnStyle(ByVal bSite As Boolean)
        Try
            ' The same bitmap is written into every icon cell below.
            Dim bt As Bitmap = WinResourceFile.document_dirty
            Dim FirstColumnName As String = String.Empty
            Dim FirstColumnCaption As String = String.Empty
            Dim iCol1Width As Integer = 0
            Dim iCol2Width As Integer = 0
            Dim iCol3Width As Integer = 0
            Dim iCol4Width As Integer = 0

            Dim oCellStyle As New DataGridViewCellStyle
            With oCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            If bSite Then
                FirstColumnCaption = "Site"
                ' Name is the first field in site rows and FullName in employee rows, so bSite
                ' must match the query that filled the grid.
                FirstColumnName = "Name"
                iCol1Width = 142 : iCol2Width = 130 : iCol3Width = 130 : iCol4Width = 130
            Else
                FirstColumnCaption = "Employee"
                FirstColumnName = "FullName"
                iCol1Width = 158 : iCol2Width = 125 : iCol3Width = 125 : iCol4Width = 125
            End If

            ' Only the columns added below are shown. The bound rows still carry fields such as
            ' SiteID and EmployeeID, which CellClick reads.
            dg_Breakdown.AutoGenerateColumns = False
            dg_Breakdown.EnableHeadersVisualStyles = False
            dg_Breakdown.RowHeadersVisible = False 'visual indicator of the current row
            dg_Breakdown.AllowUserToResizeRows = False
            dg_Breakdown.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dg_Breakdown.ScrollBars = ScrollBars.Both
            dg_Breakdown.AllowUserToAddRows = False
            With dg_Breakdown.Columns
                ' Clearing first keeps repeated calls from the radio buttons from stacking
                ' duplicate columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn(FirstColumnCaption, FirstColumnName, iCol1Width, DataGridViewContentAlignment.MiddleLeft, True))
                ' The session currency symbol is prefixed to the "##0.#0" format. For example,
                ' 1234.5 shows as the symbol followed by 1234.50: two decimals and no thousands
                ' separator.
                .Add(mCommon.AddDataGridViewColumn("Target", "TargetGPofDay", iCol2Width, , , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Achieved ", "CurrGPofDay", iCol3Width, , , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Difference", "DifferenceGPofDay", iCol4Width, , , , cSession.CurrencySymbol & "##0.#0"))
                If IsReportPermitted Then
                    ' Icon column, added only when reports are permitted; its field name is a
                    ' single space.
                    .Add(mCommon.AddDataGridViewColumn("", " ", 50, DataGridViewContentAlignment.MiddleRight, , mCommon.GridColumnType.IconOnlyColumn))
                End If
            End With
            dg_Breakdown.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.Red
            dg_Breakdown.RowHeadersDefaultCellStyle = oCellStyle

            If IsReportPermitted Then
                ' Only rows that exist at this moment get the bitmap, so the grid must already be
                ' bound; ColumnHeaderMouseClick writes it again later.
                For Each drRow As DataGridViewRow In dg_Breakdown.Rows
                    drRow.Cells(4).Value = bt
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the month layout. The widths are the same for both choices: 138 + 110 + 100 + 95 + 95
    ''' = 538 px, plus 45 px for the icon column. Five data columns put the icon at index 5, which
    ''' CellClick and ColumnHeaderMouseClick rely on.
    ''' </summary>
    Private Sub Level1_Month_GridColumnStyle(ByVal bSite As Boolean)
        Try
            Dim bt As Bitmap = WinResourceFile.document_dirty
            Dim FirstColumnName As String = String.Empty
            Dim FirstColumnCaption As String = String.Empty
            Dim iCol1Width As Integer = 0
            Dim iCol2Width As Integer = 0
            Dim iCol3Width As Integer = 0
            Dim iCol4Width As Integer = 0
            Dim iCol5Width As Integer = 0
            Dim oCellStyle As New DataGridViewCellStyle

            With oCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            If bSite Then
                FirstColumnCaption = "Site"
                FirstColumnName = "Name"
                iCol1Width = 138 : iCol2Width = 110 : iCol3Width = 100 : iCol4Width = 95 : iCol5Width = 95
            Else
                FirstColumnCaption = "Employee"
                FirstColumnName = "FullName"
                iCol1Width = 138 : iCol2Width = 110 : iCol3Width = 100 : iCol4Width = 95 : iCol5Width = 95
            End If

            dg_Breakdown.AutoGenerateColumns = False
            dg_Breakdown.EnableHeadersVisualStyles = False
            dg_Breakdown.RowHeadersVisible = False 'visual indicator of the current row
            dg_Breakdown.AllowUserToResizeRows = False
            dg_Breakdown.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue
            dg_Breakdown.RowHeadersDefaultCellStyle = oCellStyle
            dg_Breakdown.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dg_Breakdown.ScrollBars = ScrollBars.Both
            dg_Breakdown.AllowUserToAddRows = False
            With dg_Breakdown.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn(FirstColumnCaption, FirstColumnName, iCol1Width, DataGridViewContentAlignment.MiddleLeft, True))
                ' Mon Target, Cur.Target, Achieved and Difference use the same currency format as
                ' the day layout.
                .Add(mCommon.AddDataGridViewColumn("Mon Target", "TargetGPofMonth", iCol2Width, , , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Cur.Target", "TargetGPofMonthasOfday", iCol3Width, , , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Achieved", "CurrGPofMonth", iCol4Width, , , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Difference", "DifferenceGPofMonthasofDay", iCol5Width, , , , cSession.CurrencySymbol & "##0.#0"))
                If IsReportPermitted Then
                    .Add(mCommon.AddDataGridViewColumn("", " ", 45, DataGridViewContentAlignment.MiddleRight, , mCommon.GridColumnType.IconOnlyColumn))
                End If
            End With
            dg_Breakdown.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.Aqua
            dg_Breakdown.RowHeadersDefaultCellStyle = oCellStyle

            If IsReportPermitted Then
                ' Fills index 5, the icon column of this layout, in rows bound before this call.
                For Each drRow As DataGridViewRow In dg_Breakdown.Rows
                    drRow.Cells(5).Value = bt
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Per-sale layout for level 3: Site, Date, Product and Total GP, the last in the currency
    ''' format. With four columns and no icon column, ColumnHeaderMouseClick does nothing here and
    ''' CellClick never sees index 4 or 5.
    ''' </summary>
    Private Sub Level3GridColumnStyle()
        Try
            dg_Breakdown.AutoGenerateColumns = False
            dg_Breakdown.EnableHeadersVisualStyles = False
            dg_Breakdown.RowHeadersVisible = False 'visual indicator of the current row
            dg_Breakdown.AllowUserToResizeRows = False
            dg_Breakdown.ScrollBars = ScrollBars.Both
            dg_Breakdown.AllowUserToAddRows = False
            dg_Breakdown.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue
            With dg_Breakdown.Columns
                ' Clearing first replaces any earlier layout's columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Site", "Name", 150, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(mCommon.AddDataGridViewColumn("Date", "SaleDate", 100, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(mCommon.AddDataGridViewColumn("Product", "ProductName", 197, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(mCommon.AddDataGridViewColumn("Total GP", "TotalGP", 120, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "##0.#0"))
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reports are permitted when the first table of the session's employee functions has at least
    ''' one row with FunctionID 53; zero matching rows means not permitted. This method has no Try
    ''' block, so a missing table throws into Load's handler.
    ''' </summary>
    Private Sub CheckEmployeePermission()
        Dim ds As DataSet
        Dim dr() As DataRow
        ds = cSession.EmployeeFunction
        dr = ds.Tables(0).Select("FunctionID=" & 53)
        If dr.Length = 0 Then
            IsReportPermitted = False
        Else
            IsReportPermitted = True
        End If
    End Sub

    ''' <summary>
    ''' Only level 1 responds. Load never checks this button, so no bLoading guard is needed. The
    ''' Checked test skips the event raised when the button is being unchecked.
    ''' </summary>
    Private Sub rbtnEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnEmployee.CheckedChanged
        Try
            If rbtnEmployee.Checked Then
                If iBreakDownType = 1 And bDay Then
                    Me.Cursor = cSession.BusyMousePointer
                    ' Fetches employee rows before styling, because the style method writes icons
                    ' into the rows that already exist.
                    Me.PopulateLevel1_Day_Employee()
                    Level1_Day_GridColumnStyle(False)
                    Me.Cursor = cSession.NormalMousePointer
                ElseIf iBreakDownType = 1 And Not bDay Then
                    Me.Cursor = cSession.BusyMousePointer
                    Me.PopulateLevel1_Month_Employee()
                    Level1_Month_GridColumnStyle(False)
                    Me.Cursor = cSession.NormalMousePointer
                End If
            End If
        Catch ex As Exception
            ' The cursor is reset here so a failed fetch does not leave the busy pointer showing.
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' When checking one radio button unchecks the other, both handlers run; each acts only when
    ''' its own button is checked, so only one refill happens.
    ''' </summary>
    Private Sub rbtnSiteBreakdown_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnSiteBreakdown.CheckedChanged
        Try
            ' Skips the change that Load makes while bLoading is True.
            If Not bLoading Then
                If rbtnSiteBreakdown.Checked Then
                    If iBreakDownType = 1 And bDay Then
                        Me.Cursor = cSession.BusyMousePointer
                        Me.PopulateLevel1_Day_Site()
                        Level1_Day_GridColumnStyle(True)
                        Me.Cursor = cSession.NormalMousePointer
                    ElseIf iBreakDownType = 1 And Not bDay Then
                        Me.Cursor = cSession.BusyMousePointer
                        Me.PopulateLevel1_Month_Site()
                        Level1_Month_GridColumnStyle(True)
                        Me.Cursor = cSession.NormalMousePointer
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a GP analysis report for the clicked row. The row comes from the CurrencyManager of
    ''' the bound DataView, that is, the current row rather than e.RowIndex, so this relies on the
    ''' click having made the clicked row current. Every report here is type 3, and the filter is
    ''' the row's site or employee.
    ''' </summary>
    Private Sub dg_Breakdown_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg_Breakdown.CellClick
        Dim drv As DataRow
        Try
            ' Throws if the grid is not bound to a DataView. The catch below then shows a message
            ' only for clicks on data rows.
            Dim currencyManager1 As CurrencyManager = CType(BindingContext(CType(dg_Breakdown.DataSource, DataView)), CurrencyManager)
            drv = CType(currencyManager1.Current, DataRowView).Row
            ' Index 4 is the icon column only in the day layout; in a month grid it is Difference.
            ' The bDay test therefore keeps clicks on that column from opening a report.
            If e.ColumnIndex = 4 And bDay Then
                ' A header click gives RowIndex -1 and opens nothing.
                If e.RowIndex > -1 Then
                    Me.Cursor = cSession.BusyMousePointer
                    If iBreakDownType = 1 Then
                        ' A table without a SiteID column came from the _Employee query, so the
                        ' report is filtered by the row's EmployeeID with site 0. Otherwise it is
                        ' filtered by SiteID with employee 0.
                        If drv.Table.Columns("SiteID") Is Nothing Then
                            If IsReportPermitted Then
                                ' False means the credential step failed and a message has already
                                ' been shown, so the cursor is reset and the handler stops.
                                If Not Me.VeiwGPReportLevel1(3, Now().Date, Now().Date, 0, CInt(drv("EmployeeID"))) Then
                                    Me.Cursor = cSession.NormalMousePointer
                                    Return
                                End If
                            End If

                        Else
                            If IsReportPermitted Then
                                If Not Me.VeiwGPReportLevel1(3, Now().Date, Now().Date, CInt(drv("SiteID")), 0) Then
                                    Me.Cursor = cSession.NormalMousePointer
                                    Return
                                End If
                            End If
                        End If
                    ElseIf iBreakDownType = 2 Then
                        If IsReportPermitted Then
                            ' For level 2 the filter is the logged-in site plus the row's
                            ' employee; the result is not checked.
                            Me.VeiwGPReportLevel1(3, Now().Date, Now().Date, cSession.LogedInSiteID, CInt(drv("EmployeeID")))
                        End If
                    End If
                    Me.Cursor = cSession.NormalMousePointer
                End If

            End If
            ' Not tied to bDay: index 5 exists only in the month layout with the icon column, so
            ' this is the month report.
            If e.ColumnIndex = 5 Then
                If e.RowIndex > -1 Then
                    ' FromDate is day 1 of the current month. Todate puts DaysInMonth in front of
                    ' the same "/MMM/yyyy" text, for example 29 for a February in a leap year and
                    ' 30 for April. CDate parses both using the current culture.
                    Dim FromDate As String = "1" & DateTime.Now.ToString("/MMM/yyyy")
                    Dim Todate As String = DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month).ToString & DateTime.Now.ToString("/MMM/yyyy")

                    Me.Cursor = cSession.BusyMousePointer
                    If iBreakDownType = 1 Then
                        If drv.Table.Columns("SiteID") Is Nothing Then
                            If IsReportPermitted Then
                                VeiwGPReportLevel1(3, CDate(FromDate), CDate(Todate), 0, CInt(drv("EmployeeID")))
                            End If
                        Else
                            If IsReportPermitted Then
                                VeiwGPReportLevel1(3, CDate(FromDate), CDate(Todate), CInt(drv("SiteID")), 0)
                            End If
                        End If
                    ElseIf iBreakDownType = 2 Then
                        If IsReportPermitted Then VeiwGPReportLevel1(3, CDate(FromDate), CDate(Todate), cSession.LogedInSiteID, CInt(drv("EmployeeID")))
                    End If
                    Me.Cursor = cSession.NormalMousePointer
                End If
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            ' Errors from clicks outside data rows (RowIndex -1) are dropped without a message.
            If e.RowIndex > -1 Then
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            End If
        End Try
    End Sub

#Region "Loading Reports"
    ''' <summary>
    ''' Builds and shows a GP analysis report. The parameters intSiteID and intEmployeeID hide the
    ''' same-named fields, so the site and employee filters come from the caller, while the channel,
    ''' region, group, product and service-provider filters come from the class fields. Returns
    ''' False when the credential step fails (the viewer is still disposed by Finally) or when an
    ''' error comes before that step. Once the current-user lookup succeeds it returns True, even if
    ''' a later step fails and its message is shown here.
    ''' </summary>
    Private Function VeiwGPReportLevel1(ByVal intReportType As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal intSiteID As Integer, ByVal intEmployeeID As Integer) As Boolean
        Dim frmNewViewer As New frmReportViewer
        Dim bRes As Boolean
        Try
            Dim KeepPnLAccountsConfidential As Boolean
            ' The value of system setting 15 is used as the confidentiality flag passed to
            ' GPAnalysis. A missing row leaves it False, and so does a DBNull value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 15).Length > 0 Then
                Dim dr As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 15)(0)
                KeepPnLAccountsConfidential = IIf(IsDBNull(dr.Item("Value")) = True, False, dr.Item("Value"))
            End If


            ' All data for the report is fetched here, before the report document is touched. A
            ' service error goes to the outer catch, and no viewer opens.
            Dim dsrBreakDownReport As DataSet = oWS.GPAnalysis(dtFromDate, dtToDate, intChannelID, intRegionID, _
                                                          intSiteID, intGroupID, intEmployeeID, intProductID, intProductCategoryID, _
                                                          intProductDepartmentID, intServiceProviderID, 2, KeepPnLAccountsConfidential, 0, cSession.DealerCode)
            Dim dsCompany As DataSet = oWS.CompanyList(cSession.DealerCode)

            Dim drCurrentUser As DataSet
            ' Session credentials are put into the service's authentication header before
            ' GetEmployee. A SOAP fault is matched by substring; a fault with neither text shows
            ' no message but still returns False.
            Dim oldCred As New ws.cSalestarAuthentication

            Try
                oldCred.UserName = cSession.UserName
                oldCred.Password = cSession.Password

                oWS.cSalestarAuthenticationValue = oldCred
                drCurrentUser = oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)

                bRes = True
            Catch ex As SoapException
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                bRes = False
                ' Returning inside the Try still runs the outer Finally, so the viewer form is
                ' disposed.
                Return bRes
            Catch ex As Exception
                ' Other errors go to the outer catch, which shows them in a message box.
                Throw ex
            End Try

            ' Each filter label defaults to the translated "<< All >>" and is replaced by the
            ' looked-up name only when its ID is nonzero.
            Dim strRegion As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strSiteName As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strEmpGroup As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strEmp As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strServicePro As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strProductDepart As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strProductCate As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strProduct As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")

            If Not intRegionID = 0 Then
                Dim dsRegion As DataSet = oWS.RegionList(intRegionID, cSession.DealerCode)
                ' Each lookup reads Rows(0). An empty result throws into the outer catch, and no
                ' report is shown.
                strRegion = CStr(dsRegion.Tables("tblRegion").Rows(0)("RegionName"))
            End If
            If Not intSiteID = 0 Then
                Dim dsSite As DataSet = oWS.SiteList(intSiteID, cSession.DealerCode)
                strSiteName = CStr(dsSite.Tables("tblSite").Rows(0)("Name"))
            End If
            If Not intGroupID = 0 Then
                Dim dsEmpSecurityGroup As DataSet = oWS.SecurityGroupList(intGroupID, cSession.DealerCode)
                strEmpGroup = CStr(dsEmpSecurityGroup.Tables("tblSecurityGroup").Rows(0)("Name"))
            End If
            ' The employee lookup repeats the credential step. It is the only lookup here that
            ' allows an empty table, in which case the label stays "<< All >>".
            If Not intEmployeeID = 0 Then
                Dim drEmployee As DataSet
                Try
                    oldCred.UserName = cSession.UserName
                    oldCred.Password = cSession.Password

                    oWS.cSalestarAuthenticationValue = oldCred
                    drEmployee = oWS.GetEmployee(intEmployeeID, cSession.DealerCode)

                    bRes = True
                Catch ex As SoapException
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    bRes = False
                    Return bRes
                Catch ex As Exception
                    Throw ex
                End Try

                If drEmployee.Tables("tblEmployee").Rows.Count > 0 Then
                    strEmp = CStr(drEmployee.Tables("tblEmployee").Rows(0)("FullName"))
                End If
            End If
            If Not intServiceProviderID = 0 Then
                Dim ServicePro As DataSet = oWS.ServiceProviderList(intServiceProviderID, cSession.DealerCode)
                strServicePro = CStr(ServicePro.Tables("tblSupplier").Rows(0)("Name"))
            End If
            If Not intProductDepartmentID = 0 Then
                Dim dsProdDept As DataSet = oWS.DepartmentSearch(intProductDepartmentID, cSession.DealerCode)
                strProductDepart = CStr(dsProdDept.Tables("tblDepartment").Rows(0)("Name"))
            End If

            If Not intProductCategoryID = 0 Then
                Dim dsProdCat As DataSet = oWS.ProductCategoryList(intProductCategoryID, cSession.DealerCode)
                strProductCate = CStr(dsProdCat.Tables("tblProductCategory").Rows(0)("Name"))
            End If
            If Not intProductID = 0 Then
                Dim dsProdName As DataSet = oWS.ProductList(intProductID, cSession.DealerCode)
                strProduct = CStr(dsProdName.Tables("tblProduct").Rows(0)("Name"))
            End If

            ' Any type other than 4 closes and disposes the document held from the last call and
            ' creates a fresh crptGPAnalysis, so only one report document is kept between calls.
            ' Type 4 reuses the current document.
            If Not intReportType = 4 Then
                Me.crdReportDocument.Close()
                Me.crdReportDocument.Dispose()
                Me.crdReportDocument = New Salestar.Reports.crptGPAnalysis
            End If

            ' Walks the sections by their Kind text. ReportHeader gets the labels, Detail gets
            ' data bound to its subreports, and PageFooter gets the address lines.
            For iPosition As Integer = 0 To crdReportDocument.ReportDefinition.Sections.Count - 1
                Select Case crdReportDocument.ReportDefinition.Sections(iPosition).Kind.ToString
                    Case "ReportHeader"
                        For jPosition As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Kind.ToString
                                Case "TextObject"
                                    ' The object is fetched by name from the whole report
                                    ' definition, then matched on its trimmed name below.
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Name.ToString)
                                    Select Case objText.Name.Trim
                                        ' The company name and, in the page footer, the address
                                        ' come from row 0 of tblCompany; an empty company list
                                        ' throws into the outer catch.
                                        Case "txtoCompanyName" : objText.Text = CStr(dsCompany.Tables("tblCompany").Rows(0)("TradingName"))
                                        Case "txtoPrintedBy" : objText.Text = CStr(drCurrentUser.Tables("tblEmployee").Rows(0)("FullName"))
                                        ' Both dates use "d/MMM/yyyy", with no leading zero on the
                                        ' day. For a day click, the from date and the to date are
                                        ' the same.
                                        Case "txtoDatePeriod" : objText.Text = dtFromDate.ToString("d/MMM/yyyy") & " - " & dtToDate.ToString("d/MMM/yyyy")
                                        Case "txtoRegion" : objText.Text = strRegion
                                        Case "txtoSite" : objText.Text = strSiteName
                                        Case "txtoEmpGroup" : objText.Text = strEmpGroup
                                        Case "txtoEmp" : objText.Text = strEmp
                                        Case "txtoServicePro" : objText.Text = strServicePro
                                        Case "txtoProdDept" : objText.Text = strProductDepart
                                        Case "txtoProdCat" : objText.Text = strProductCate
                                        Case "txtoProd" : objText.Text = strProduct
                                    End Select

                                Case "BoxObject"
                                    objBox = GetBoxObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Name.ToString)
                                    Select Case objBox.Name.Trim
                                        ' boEmpGroup is suppressed for every type except 1.
                                        Case "boEmpGroup" : If Not intReportType = 1 Then objBox.ObjectFormat.EnableSuppress = True
                                    End Select
                            End Select
                        Next
                    Case "Detail"
                        For i As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Kind.ToString
                                Case "SubreportObject"
                                    objSubReport = GetSubreportObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Name.ToString)
                                    If Not objSubReport Is Nothing Then
                                        subreportName = objSubReport.SubreportName
                                        ' Only the subreport that matches the type gets data: type
                                        ' 2 binds the Sales subreport and type 3 binds
                                        ' SalesConnections. The other subreport is left without a
                                        ' data source here.
                                        crdSubReportDocument = crdReportDocument.OpenSubreport(subreportName)
                                        Select Case subreportName
                                            Case "crptGPAnalysisSales.rpt"
                                                If intReportType = 2 Then
                                                    crdSubReportDocument.SetDataSource(dsrBreakDownReport.Tables(0))
                                                End If
                                            Case "crptGPAnalysisSalesConnections.rpt"
                                                If intReportType = 3 Then
                                                    crdSubReportDocument.SetDataSource(dsrBreakDownReport.Tables(0))
                                                End If
                                        End Select
                                    End If
                            End Select
                        Next i
                    Case "PageFooter"
                        For i As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Kind.ToString
                                Case "TextObject"
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Name.ToString)
                                    Select Case objText.Name.Trim
                                        Case "txtoAddCompany" : objText.Text = CStr(dsCompany.Tables("tblCompany").Rows(0)("FullAddress"))
                                        Case "txtoVersion" : objText.Text = "salestar connect"
                                        ' The VAT text is always set blank.
                                        Case "txtoVATNo" : objText.Text = ""
                                    End Select
                            End Select
                        Next i
                End Select
            Next iPosition

            ' The Hide parameters show one subreport and hide the other. Both named subreports get
            ' the currency symbol, since each passes its own file name.
            If intReportType = 2 Then
                crdReportDocument.SetParameterValue("HideSubRptSales", False)
                crdReportDocument.SetParameterValue("HideSubRptSalesConnections", True)
                crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPAnalysisSales.rpt")
                crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPAnalysisSalesConnections.rpt")
            ElseIf intReportType = 3 Then
                crdReportDocument.SetParameterValue("HideSubRptSales", True)
                crdReportDocument.SetParameterValue("HideSubRptSalesConnections", False)
                crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPAnalysisSales.rpt")
                crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPAnalysisSalesConnections.rpt")
            ElseIf intReportType = 4 Then
                ' Type 4 sets the currency symbol on the main report only.
                crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol)
            End If

            frmNewViewer.crvReport.ReportSource = crdReportDocument
            ' ShowDialog blocks until the viewer closes. Finally then disposes the viewer, while
            ' crdReportDocument is kept until the next call replaces it.
            frmNewViewer.ShowDialog()
        Catch oEx As Exception
            ' Errors are shown here, not rethrown, and bRes is returned as it stood when the error
            ' came.
            MsgBox(oEx.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            frmNewViewer.Dispose()
        End Try
        Return bRes
    End Function

    ''' <summary>
    ''' Builds and shows a GP totals report: type 0 for sites and type 1 for employees. The region,
    ''' site, group and employee filters and the two include flags all come from class fields.
    ''' Unlike VeiwGPReportLevel1, errors are rethrown to the caller, which is btnReport_Click.
    ''' </summary>
    Private Function ViewGPReportTotals(ByVal intReportType As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date) As Boolean
        Dim frmNewViewer As New frmReportViewer
        Dim crdReportDocumentTotals_DataExport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim crRptParamDiscVal() As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim intParamReportType As Integer
        Dim bRes As Boolean

        Try
            Dim KeepPnLAccountsConfidential As Boolean
            ' Same confidentiality flag as in VeiwGPReportLevel1: the value of setting 15, or
            ' False when the row is missing or the value is DBNull.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 15).Length > 0 Then
                Dim dr As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 15)(0)
                KeepPnLAccountsConfidential = IIf(IsDBNull(dr.Item("Value")) = True, False, dr.Item("Value"))
            End If

            Dim dsrBreakDownReport As DataSet
            ' Any type other than 0 or 1 gets an empty DataSet. Its Tables(0) is never read,
            ' because subreports are bound only for types 0 and 1.
            If intReportType = 0 Then
                dsrBreakDownReport = oWS.GPTotals_Sites(dtFromDate, dtToDate, ChannelID, intRegionID, intSiteID, blIncludeGPWorkings, blIncludeTarget, KeepPnLAccountsConfidential, cSession.DealerCode)

            ElseIf intReportType = 1 Then
                dsrBreakDownReport = oWS.GPTotals_Employees(dtFromDate, dtToDate, ChannelID, intRegionID, intSiteID, intGroupID, intEmployeeID, blIncludeGPWorkings, blIncludeTarget, KeepPnLAccountsConfidential, cSession.DealerCode)
                ' Maps the two include flags to the export parameter. Both on gives 1, target only
                ' gives 2, GP workings only gives 3, and neither gives 4; for example,
                ' blIncludeGPWorkings False with blIncludeTarget True gives 2.
                If blIncludeGPWorkings And blIncludeTarget Then
                    intParamReportType = 1
                ElseIf blIncludeTarget Then
                    intParamReportType = 2
                ElseIf blIncludeGPWorkings Then
                    intParamReportType = 3
                Else
                    intParamReportType = 4
                End If
                ' ReDim (1) makes two elements; only index 0 is filled and used.
                ReDim crRptParamDiscVal(1)
                crRptParamDiscVal(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                crRptParamDiscVal(0).Value = intParamReportType
            Else
                dsrBreakDownReport = New DataSet
            End If

            Dim dsCompany As DataSet = oWS.CompanyList(cSession.DealerCode)

            Dim drCurrentUser As DataSet
            Dim oldCred As New ws.cSalestarAuthentication

            Try
                oldCred.UserName = cSession.UserName
                oldCred.Password = cSession.Password

                oWS.cSalestarAuthenticationValue = oldCred
                drCurrentUser = oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)

                bRes = True
            Catch ex As SoapException
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                bRes = False
                Return bRes
            Catch ex As Exception
                Throw ex
            End Try

            Dim strRegion As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strSiteName As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strEmpGroup As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            Dim strEmp As String = Calritro.View.Common.mCommon.TranslateText("<< All >>")

            ' Filter labels stay "<< All >>" when the ID is 0; otherwise the name is read from row
            ' 0 of the lookup.
            If Not intRegionID = 0 Then
                Dim dsRegion As DataSet = oWS.RegionList(intRegionID, cSession.DealerCode)
                strRegion = CStr(dsRegion.Tables("tblRegion").Rows(0)("RegionName"))
            End If
            If Not intSiteID = 0 Then
                Dim dsSite As DataSet = oWS.SiteList(intSiteID, cSession.DealerCode)
                strSiteName = CStr(dsSite.Tables("tblSite").Rows(0)("Name"))
            End If
            If Not intGroupID = 0 Then
                Dim dsEmpSecurityGroup As DataSet = oWS.SecurityGroupList(intGroupID, cSession.DealerCode)
                strEmpGroup = CStr(dsEmpSecurityGroup.Tables("tblSecurityGroup").Rows(0)("Name"))
            End If
            If Not intEmployeeID = 0 Then
                Dim drEmployee As DataSet

                Try
                    oldCred.UserName = cSession.UserName
                    oldCred.Password = cSession.Password

                    oWS.cSalestarAuthenticationValue = oldCred
                    drEmployee = oWS.GetEmployee(intEmployeeID, cSession.DealerCode)

                    bRes = True
                Catch ex As SoapException
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    bRes = False
                    Return bRes
                Catch ex As Exception
                    Throw ex
                End Try
                ' Unlike VeiwGPReportLevel1, this reads row 0 without checking the count, so an
                ' empty result throws to the caller.
                strEmp = CStr(drEmployee.Tables("tblEmployee").Rows(0)("FullName"))
            End If


            ' The held document is always replaced by a fresh crptGPTotal, whatever the type.
            crdReportDocument.Close()
            crdReportDocument.Dispose()
            crdReportDocument = New Salestar.Reports.crptGPTotal
            If intReportType = 1 Then
                ' A second document, built only for employee totals, gets the same data and the
                ' ReportType value in the Detail walk below.
                crdReportDocumentTotals_DataExport = New Salestar.Reports.crptGPTotalEmployeeDataExport
            End If
            For iPosition As Integer = 0 To crdReportDocument.ReportDefinition.Sections.Count - 1
                Select Case crdReportDocument.ReportDefinition.Sections(iPosition).Kind.ToString
                    Case "ReportHeader"
                        For jPosition As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Kind.ToString
                                Case "TextObject"
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Name.ToString)
                                    Select Case objText.Name.Trim
                                        Case "txtoCompanyName" : objText.Text = CStr(dsCompany.Tables("tblCompany").Rows(0)("TradingName"))
                                        Case "txtoPrintedBy" : objText.Text = CStr(drCurrentUser.Tables("tblEmployee").Rows(0)("FullName"))
                                        Case "txtoDatePeriod" : objText.Text = dtFromDate.ToString("d/MMM/yyyy") & " - " & dtToDate.ToString("d/MMM/yyyy")
                                        Case "txtoRegion" : objText.Text = strRegion
                                        Case "txtoSite" : objText.Text = strSiteName
                                        ' The include flags are printed as Yes or No in the
                                        ' header.
                                        Case "txtoIncGP" : objText.Text = CStr(IIf(blIncludeGPWorkings, "Yes", "No"))
                                        Case "txtoIncTarget" : objText.Text = CStr(IIf(blIncludeTarget, "Yes", "No"))
                                        Case "txtoEmpGroup" : objText.Text = strEmpGroup
                                        Case "txtoEmp" : objText.Text = strEmp
                                    End Select

                                Case "BoxObject"
                                    objBox = GetBoxObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(jPosition).Name.ToString)
                                    Select Case objBox.Name.Trim
                                        ' The employee-group and employee boxes appear only on the
                                        ' employee totals report.
                                        Case "boEmpGroup" : If Not intReportType = 1 Then objBox.ObjectFormat.EnableSuppress = True
                                        Case "boEmp" : If Not intReportType = 1 Then objBox.ObjectFormat.EnableSuppress = True
                                    End Select
                            End Select
                        Next
                    Case "Detail"
                        For i As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Kind.ToString
                                Case "SubreportObject"
                                    objSubReport = GetSubreportObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Name.ToString)
                                    If Not objSubReport Is Nothing Then
                                        subreportName = objSubReport.SubreportName
                                        crdSubReportDocument = crdReportDocument.OpenSubreport(subreportName)
                                        Select Case subreportName
                                            Case "crptGPTotalSites.rpt"
                                                If intReportType = 0 Then
                                                    crdSubReportDocument.SetDataSource(dsrBreakDownReport.Tables(0))
                                                End If
                                            Case "crptGPTotalEmployees.rpt"
                                                If intReportType = 1 Then
                                                    crdSubReportDocument.SetDataSource(dsrBreakDownReport.Tables(0))
                                                    ' The export document is bound to the same table as
                                                    ' the employee subreport, and then gets the mapped
                                                    ' ReportType value.
                                                    crdReportDocumentTotals_DataExport.SetDataSource(dsrBreakDownReport.Tables(0))
                                                    crdReportDocumentTotals_DataExport.ParameterFields("ReportType").CurrentValues.Add(crRptParamDiscVal(0))
                                                End If
                                        End Select
                                    End If
                            End Select
                        Next i
                    Case "PageFooter"
                        For i As Integer = 0 To crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Kind.ToString
                                Case "TextObject"
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iPosition).ReportObjects(i).Name.ToString)
                                    Select Case objText.Name.Trim
                                        Case "txtoAddCompany" : objText.Text = CStr(dsCompany.Tables("tblCompany").Rows(0)("FullAddress"))
                                        Case "txtoVersion" : objText.Text = "salestar connect"
                                        Case "txtoVATNo" : objText.Text = ""
                                    End Select
                            End Select
                        Next i
                End Select
            Next iPosition
            ' Each Hide flag is the inverse of its include flag. It is set for the sites subreport
            ' by name and again on the main report.
            crdReportDocument.SetParameterValue("HideGPWorkings", Not blIncludeGPWorkings, "crptGPTotalSites.rpt")
            crdReportDocument.SetParameterValue("HideTarget", Not blIncludeTarget, "crptGPTotalSites.rpt")

            crdReportDocument.SetParameterValue("HideGPWorkings", Not blIncludeGPWorkings)
            crdReportDocument.SetParameterValue("HideTarget", Not blIncludeTarget)
            ' Exactly one totals subreport is shown for types 0 and 1. Other types set neither
            ' flag.
            If intReportType = 0 Then
                crdReportDocument.SetParameterValue("HideSubReportSiteTotal", False)
                crdReportDocument.SetParameterValue("HideSubReportEmployeeTotal", True)
            ElseIf intReportType = 1 Then
                crdReportDocument.SetParameterValue("HideSubReportSiteTotal", True)
                crdReportDocument.SetParameterValue("HideSubReportEmployeeTotal", False)
            End If

            ' Both totals subreports get the session currency symbol by file name.
            crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPTotalSites.rpt")
            crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGPTotalEmployees.rpt")
            frmNewViewer.crvReport.ReportSource = crdReportDocument
            frmNewViewer.ShowDialog()
        Catch ex As Exception
            ' The error goes to btnReport_Click, which resets the cursor and shows it.
            Throw ex
        Finally
            frmNewViewer.Dispose()
        End Try
        Return bRes
    End Function
    ''' <summary>
    ''' Finds a report object by name anywhere in the definition and casts it. A name that belongs
    ''' to a different kind of object fails the cast, and the error is rethrown.
    ''' </summary>
    Protected Function GetTextObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.TextObject
        Try
            'return the text object with name strReportObjectName
            Return CType(crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName), CrystalDecisions.CrystalReports.Engine.TextObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same name lookup, cast to a subreport object; the Detail walk passes only objects whose Kind
    ''' is SubreportObject.
    ''' </summary>
    Protected Function GetSubreportObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.SubreportObject

        Try
            'return the subreport object with name strReportObjectName
            Return CType(crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName), CrystalDecisions.CrystalReports.Engine.SubreportObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same name lookup, cast to a box object; the header walk passes only objects whose Kind is
    ''' BoxObject.
    ''' </summary>
    Protected Function GetBoxObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.BoxObject

        Try
            'return the box object with name strReportObjectName
            Return CType(crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName), CrystalDecisions.CrystalReports.Engine.BoxObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Working slots for the section walks, overwritten for each object visited. Calls that run one
    ''' after another reuse them.
    ''' </summary>
    Protected objText As CrystalDecisions.CrystalReports.Engine.TextObject
    Protected objSubReport As CrystalDecisions.CrystalReports.Engine.SubreportObject
    ''' <summary>
    ''' The initial instance is replaced by OpenSubreport for each subreport found.
    ''' </summary>
    Protected crdSubReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Protected objBox As CrystalDecisions.CrystalReports.Engine.BoxObject
    Protected objPic As CrystalDecisions.CrystalReports.Engine.PictureObject
    Protected subreportName As String
    ''' <summary>
    ''' Filter fields for the report builders; 0 means no filter and keeps the "&lt;&lt; All
    ''' &gt;&gt;" label. In VeiwGPReportLevel1, intSiteID and intEmployeeID are hidden by that
    ''' method's parameters.
    ''' </summary>
    Dim intChannelID As Integer
    Dim intSiteID As Integer
    Dim intRegionID As Integer
    Dim intGroupID As Integer
    ''' <summary>
    ''' Include flags for the totals report. They choose the Hide parameters, the Yes/No header text
    ''' and the export ReportType value.
    ''' </summary>
    Dim blIncludeGPWorkings As Boolean
    Dim blIncludeTarget As Boolean
    Dim intServiceProviderID As Integer
    Dim intProductDepartmentID As Integer
    Dim intProductCategoryID As Integer
    Dim intProductID As Integer
    Dim intUserID As Integer
    Dim intEmployeeID As Integer
    ''' <summary>
    ''' Starts as an empty document so the first report call has something to close and dispose.
    ''' Each report call then replaces it.
    ''' </summary>
    Dim crdReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

#End Region

    ''' <summary>
    ''' Closing the form leaves the last report document held in crdReportDocument.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only level 1 shows this button. The checked radio button picks sites (0) or employees (1);
    ''' Day picks today for both ends of the range, or day 1 to the last day of the current month.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' Same month range as in CellClick: "1" and the DaysInMonth count, each followed by
            ' "/MMM/yyyy", and both parsed by CDate.
            Dim FromDate As String = "1" & DateTime.Now.ToString("/MMM/yyyy")
            Dim Todate As String = DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month).ToString & DateTime.Now.ToString("/MMM/yyyy")

            If rbtnSiteBreakdown.Checked And bDay Then
                Me.ViewGPReportTotals(0, Now().Date, Now().Date)
            ElseIf rbtnSiteBreakdown.Checked And Not bDay Then
                Me.ViewGPReportTotals(0, CDate(FromDate), CDate(Todate))
            ElseIf rbtnEmployee.Checked And bDay Then
                Me.ViewGPReportTotals(1, Now().Date, Now().Date)
            ElseIf rbtnEmployee.Checked And Not bDay Then
                Me.ViewGPReportTotals(1, CDate(FromDate), CDate(Todate))
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            ' The cursor is reset before the message, because ViewGPReportTotals rethrows its
            ' errors.
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The hover handlers on both buttons take no action.
    ''' </summary>
    Private Sub btnClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
    End Sub

    Private Sub btnReport_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.MouseEnter
    End Sub

    Private Sub btnReport_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.MouseLeave
    End Sub

    ''' <summary>
    ''' Writes the icon bitmap again after a header click, finding the icon column by the column
    ''' count. Five columns means the day layout with icons, index 4; six means the month layout
    ''' with icons, index 5. Any other count (the level 3 grid, or no permission) leaves the cells
    ''' as they are.
    ''' </summary>
    Private Sub dg_Breakdown_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dg_Breakdown.ColumnHeaderMouseClick
        'if grid style then add report icons
        Dim bt As Bitmap = WinResourceFile.document_dirty

        ' Any error while the icons are being written is dropped without a message.
        Try
            If IsReportPermitted Then
                If dg_Breakdown.ColumnCount = 5 Then
                    For Each drRow As DataGridViewRow In dg_Breakdown.Rows
                        drRow.Cells(4).Value = bt
                    Next
                ElseIf dg_Breakdown.ColumnCount = 6 Then
                    For Each drRow As DataGridViewRow In dg_Breakdown.Rows
                        drRow.Cells(5).Value = bt
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


#End Region
End Class
