Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The target screen's loading of channels, working days and company targets, and its company
''' and site level steps (the site ones as the employee ones in frmTarget.6/.7).
''' </summary>
Partial Public Class frmTarget

    ''' <summary>The two rows a site or employee has in the target grids (their TargetType).</summary>
    Enum DataGridType As Integer
        Performance = 1
        Connection = 2
    End Enum

    ''' <summary>The company's own working days in tblWorkingDay (ObjectTypeID 10, OwnerID 1).</summary>
    Private Const iCompanyObjectTypeID As Integer = 10

    Private Sub LoadChannelList()
        Dim dtChannel As DataTable = Common.oWS.ChannelList(cSession.DealerCode).Tables("tblChannel")
        With cmbChannel
            .DisplayMember = "Name"
            .ValueMember = "ChannelID"
            .DataSource = dtChannel
        End With
    End Sub

    ''' <summary>
    ''' The working days of the company, sites and employees (wsMain.WorkingDayList); an empty
    ''' table of the columns the screen writes when the server holds none.
    ''' </summary>
    Private Sub LoadWorkingDaysList()
        mdsWorkingDays = Common.oWS.WorkingDayList(miSelectedYear, cSession.DealerCode)
        If mdsWorkingDays Is Nothing Then mdsWorkingDays = New DataSet
        If Not mdsWorkingDays.Tables.Contains("tblWorkingDay") Then
            Dim dt As DataTable = mdsWorkingDays.Tables.Add("tblWorkingDay")
            For Each sColumn As String In New String() {"WorkingDayID", "ObjectTypeID", "OwnerID", "DayID", "CreatedEmployeeID", "UpdatedEmployeeID"}
                dt.Columns.Add(sColumn, GetType(Integer))
            Next
        End If
    End Sub

    ''' <summary>The company's targets of the year and channel (wsMain.CompanyChannelTargetList).</summary>
    Private Sub LoadCompanyChannelTarget(ByVal iYear As Integer, ByVal iChannelID As Integer)
        mdsCompanyChannelTarget = Common.oWS.CompanyChannelTargetList(iYear, iChannelID, cSession.DealerCode)
        If mdsCompanyChannelTarget Is Nothing Then mdsCompanyChannelTarget = New DataSet
    End Sub

    ''' <summary>Ticks the days the company works, as tblWorkingDay holds them.</summary>
    Private Sub SetCompanyLevelWorkingDays()
        Dim chkDays() As CheckBox = {chkMonday, chkTuesday, chkWendsday, chkThrusday, chkFriday, chkSaturday, chkSunday}
        For iDay As Integer = 1 To 7
            chkDays(iDay - 1).Checked = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iCompanyObjectTypeID & " and OwnerID=1 and DayID=" & iDay).Length > 0
        Next
    End Sub

    ''' <summary>The company grid: the GP row in the currency, connections and days as whole numbers.</summary>
    Private Sub FormatRow()
        If dgvCompany.Rows.Count < 3 Then Exit Sub
        dgvCompany.Rows(0).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0"
        dgvCompany.Rows(1).DefaultCellStyle.Format = "#0"
        dgvCompany.Rows(2).DefaultCellStyle.Format = "#0"
        dgvCompany.Rows(2).DefaultCellStyle.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' The site grid's rows are named after their site: each site has a GP row then a connection
    ''' row, in the order of tblSiteChannelTarget.
    ''' </summary>
    Private Sub FormatSiteHeaderRows()
        For rowIndex As Integer = 0 To dgvSite.Rows.Count - 1
            If dgvSite.Rows(rowIndex).Cells("TargetType").Value = DataGridType.Performance Then
                dgvSite.Rows(rowIndex).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0"
            End If
        Next
        Dim dtSites As DataTable = mdsSiteChannelTarget.Tables("tblSiteChannelTarget")
        Dim sNameColumn As String = If(dtSites.Columns.Contains("SiteName"), "SiteName", If(dtSites.Columns.Contains("Name"), "Name", ""))
        Dim iLastSiteID As Integer = -1
        Dim iRowIndex As Integer = 0
        For Each drSite As DataRow In dtSites.Rows
            If IsDBNull(drSite("SiteID")) OrElse CInt(drSite("SiteID")) = iLastSiteID Then Continue For
            iLastSiteID = CInt(drSite("SiteID"))
            If iRowIndex + 1 >= dgvSite.Rows.Count Then Exit For
            Dim sName As String = If(sNameColumn = "", "Site " & iLastSiteID, drSite(sNameColumn).ToString)
            dgvSite.Rows(iRowIndex).HeaderCell.Value = sName & " (GP)"
            dgvSite.Rows(iRowIndex + 1).HeaderCell.Value = sName & " (Connection)"
            iRowIndex += 2
        Next
    End Sub

    ''' <summary>
    ''' The company's days row: for each month of the selected year, how many of its days fall on
    ''' the ticked weekdays (Monday to Friday in January 2024: 23).
    ''' </summary>
    Private Sub ApplyNoofDaysforCompanyLevel()
        Dim drDays As DataRow = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(2)
        For Each sMonth As String In New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
            Dim iDays As Integer = 0
            If chkMonday.Checked Then iDays += NumMondays(sMonth, miSelectedYear)
            If chkTuesday.Checked Then iDays += NumTueDays(sMonth, miSelectedYear)
            If chkWendsday.Checked Then iDays += NumWedDays(sMonth, miSelectedYear)
            If chkThrusday.Checked Then iDays += NumThuDays(sMonth, miSelectedYear)
            If chkFriday.Checked Then iDays += NumFriDays(sMonth, miSelectedYear)
            If chkSaturday.Checked Then iDays += NumSatDays(sMonth, miSelectedYear)
            If chkSunday.Checked Then iDays += NumSunDays(sMonth, miSelectedYear)
            drDays(sMonth) = iDays
        Next
        CreateCompanyWorkigDays()
        dgvCompany.Refresh()
    End Sub

    ''' <summary>
    ''' The company's GP row takes the target typed in: in proportion its months rise or fall by
    ''' the same percentage as the total (returned in iPercentage for the sites and
    ''' employees), otherwise each month is a twelfth of it (iPercentage 0).
    ''' </summary>
    Private Sub ApplyAmountCompanyLevel(ByRef iPercentage As Decimal)
        ApplyCompanyLevelRow(0, CDec(Val(txtCompanyTarget.Text)), mdecCompanyLevelTotalTarget, iPercentage)
        mdecCompanyLevelTotalTarget = CDec(Val(txtCompanyTarget.Text))
    End Sub

    ''' <summary>As ApplyAmountCompanyLevel, for the connection row and the connection target.</summary>
    Private Sub ApplyConnectionsToCompanyLevel(ByRef iConnectionPercentage As Decimal)
        ApplyCompanyLevelRow(1, CDec(Val(txtCompanyTargetConnection.Text)), mdecCompanyLevelTotalTargetConnection, iConnectionPercentage)
        mdecCompanyLevelTotalTargetConnection = CInt(Val(txtCompanyTargetConnection.Text))
    End Sub

    Private Sub ApplyCompanyLevelRow(ByVal iRow As Integer, ByVal decNewTotal As Decimal, ByVal decOldTotal As Decimal, ByRef iPercentage As Decimal)
        Dim drTarget As DataRow = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(iRow)
        iPercentage = 0
        If rbtnCompanyLevelPropotion.Checked AndAlso decOldTotal > 0 Then
            iPercentage = ((decNewTotal - decOldTotal) / decOldTotal) * 100

            drTarget("Jan") = drTarget("Jan") + ((drTarget("Jan") * iPercentage) / 100)
            drTarget("Feb") = drTarget("Feb") + ((drTarget("Feb") * iPercentage) / 100)
            drTarget("Mar") = drTarget("Mar") + ((drTarget("Mar") * iPercentage) / 100)
            drTarget("Apr") = drTarget("Apr") + ((drTarget("Apr") * iPercentage) / 100)
            drTarget("May") = drTarget("May") + ((drTarget("May") * iPercentage) / 100)
            drTarget("Jun") = drTarget("Jun") + ((drTarget("Jun") * iPercentage) / 100)
            drTarget("Jul") = drTarget("Jul") + ((drTarget("Jul") * iPercentage) / 100)
            drTarget("Aug") = drTarget("Aug") + ((drTarget("Aug") * iPercentage) / 100)
            drTarget("Sep") = drTarget("Sep") + ((drTarget("Sep") * iPercentage) / 100)
            drTarget("Oct") = drTarget("Oct") + ((drTarget("Oct") * iPercentage) / 100)
            drTarget("Nov") = drTarget("Nov") + ((drTarget("Nov") * iPercentage) / 100)
            drTarget("Dec") = drTarget("Dec") + ((drTarget("Dec") * iPercentage) / 100)
        Else

            drTarget("Jan") = decNewTotal / 12
            drTarget("Feb") = decNewTotal / 12
            drTarget("Mar") = decNewTotal / 12
            drTarget("Apr") = decNewTotal / 12
            drTarget("May") = decNewTotal / 12
            drTarget("Jun") = decNewTotal / 12
            drTarget("Jul") = decNewTotal / 12
            drTarget("Aug") = decNewTotal / 12
            drTarget("Sep") = decNewTotal / 12
            drTarget("Oct") = decNewTotal / 12
            drTarget("Nov") = decNewTotal / 12
            drTarget("Dec") = decNewTotal / 12

        End If
        dgvCompany.Refresh()
    End Sub

    ''' <summary>
    ''' Sales targets of the sites (TargetType 1): in proportion each row rises by iPercentage,
    ''' otherwise the company target is shared evenly by the sites and spread over the months.
    ''' </summary>
    Private Sub ApplySiteLevelTotals(ByVal iPercentage As Decimal)
        ApplySiteLevelRows(DataGridType.Performance, iPercentage, txtCompanyTarget.Text)
    End Sub

    ''' <summary>As ApplySiteLevelTotals, for the connection targets (TargetType 2).</summary>
    Private Sub ApplySiteLevelConnectionTotals(ByVal iConnectionPercentage As Decimal)
        ApplySiteLevelRows(DataGridType.Connection, iConnectionPercentage, txtCompanyTargetConnection.Text)
    End Sub

    Private Sub ApplySiteLevelRows(ByVal eType As DataGridType, ByVal iPercentage As Decimal, ByVal sCompanyTarget As String)
        Dim dtSite As DataTable = mdsSiteDataGridView.Tables("tblSiteTarget")
        If rbtnCompanyLevelPropotion.Checked Then
            For Each i As DataRow In dtSite.Select("TargetType =" & eType)
                i("Total") = i("Total") + ((i("Total") * iPercentage) / 100)

                i("Jan") = i("Jan") + ((i("Jan") * iPercentage) / 100)
                i("Feb") = i("Feb") + ((i("Feb") * iPercentage) / 100)
                i("Mar") = i("Mar") + ((i("Mar") * iPercentage) / 100)
                i("Apr") = i("Apr") + ((i("Apr") * iPercentage) / 100)
                i("May") = i("May") + ((i("May") * iPercentage) / 100)
                i("Jun") = i("Jun") + ((i("Jun") * iPercentage) / 100)
                i("Jul") = i("Jul") + ((i("Jul") * iPercentage) / 100)
                i("Aug") = i("Aug") + ((i("Aug") * iPercentage) / 100)
                i("Sep") = i("Sep") + ((i("Sep") * iPercentage) / 100)
                i("Oct") = i("Oct") + ((i("Oct") * iPercentage) / 100)
                i("Nov") = i("Nov") + ((i("Nov") * iPercentage) / 100)
                i("Dec") = i("Dec") + ((i("Dec") * iPercentage) / 100)

            Next
        Else
            For Each i As DataRow In dtSite.Select("TargetType =" & eType)
                ' Each site has two rows, so half the rows is the number of sites.
                i("Total") = CInt(IIf(sCompanyTarget = "", 0, sCompanyTarget)) / (dtSite.Rows.Count / 2)

                i("Jan") = i("Total") / 12
                i("Feb") = i("Total") / 12
                i("Mar") = i("Total") / 12
                i("Apr") = i("Total") / 12
                i("May") = i("Total") / 12
                i("Jun") = i("Total") / 12
                i("Jul") = i("Total") / 12
                i("Aug") = i("Total") / 12
                i("Sep") = i("Total") / 12
                i("Oct") = i("Total") / 12
                i("Nov") = i("Total") / 12
                i("Dec") = i("Total") / 12

            Next
        End If
        dgvSite.Refresh()
    End Sub

    ''' <summary>Every site takes the company's working days (ObjectTypeID 4).</summary>
    Private Sub ApplySitelevelDays()
        For Each r As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Rows
            ApplyWorkigDays(4, r("OwnerID"))
        Next
    End Sub

    ''' <summary>The current site row's total, a twelfth to each month.</summary>
    Private Sub DistributeSiteLevelTotalsEqually()
        Dim CategoryRow As DataRow = CType(CType(BindingContext(CType(dgvSite.DataSource, DataView)), CurrencyManager).Current, DataRowView).Row

        CategoryRow("Jan") = CategoryRow("Total") / 12
        CategoryRow("Feb") = CategoryRow("Total") / 12
        CategoryRow("Mar") = CategoryRow("Total") / 12
        CategoryRow("Apr") = CategoryRow("Total") / 12
        CategoryRow("May") = CategoryRow("Total") / 12
        CategoryRow("Jun") = CategoryRow("Total") / 12
        CategoryRow("Jul") = CategoryRow("Total") / 12
        CategoryRow("Aug") = CategoryRow("Total") / 12
        CategoryRow("Sep") = CategoryRow("Total") / 12
        CategoryRow("Oct") = CategoryRow("Total") / 12
        CategoryRow("Nov") = CategoryRow("Total") / 12
        CategoryRow("Dec") = CategoryRow("Total") / 12

        dgvSite.Refresh()
    End Sub

    ''' <summary>
    ''' The current site row's months are scaled by the percentage that brings their sum to
    ''' the total typed in.
    ''' </summary>
    Private Sub DistributeSiteLevelTotalsPropotionally()
        Dim CategoryRow As DataRow = CType(CType(BindingContext(CType(dgvSite.DataSource, DataView)), CurrencyManager).Current, DataRowView).Row
        Dim subTotal As Decimal = 0
        For Each sMonth As String In New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
            subTotal += CDec(CategoryRow(sMonth))
        Next
        Dim row As Decimal = 0
        If subTotal <> 0 AndAlso CDec(CategoryRow("Total")) <> subTotal Then row = ((CDec(CategoryRow("Total")) - subTotal) / subTotal) * 100

        CategoryRow("Jan") = CategoryRow("Jan") + ((CategoryRow("Jan") * row) / 100)
        CategoryRow("Feb") = CategoryRow("Feb") + ((CategoryRow("Feb") * row) / 100)
        CategoryRow("Mar") = CategoryRow("Mar") + ((CategoryRow("Mar") * row) / 100)
        CategoryRow("Apr") = CategoryRow("Apr") + ((CategoryRow("Apr") * row) / 100)
        CategoryRow("May") = CategoryRow("May") + ((CategoryRow("May") * row) / 100)
        CategoryRow("Jun") = CategoryRow("Jun") + ((CategoryRow("Jun") * row) / 100)
        CategoryRow("Jul") = CategoryRow("Jul") + ((CategoryRow("Jul") * row) / 100)
        CategoryRow("Aug") = CategoryRow("Aug") + ((CategoryRow("Aug") * row) / 100)
        CategoryRow("Sep") = CategoryRow("Sep") + ((CategoryRow("Sep") * row) / 100)
        CategoryRow("Oct") = CategoryRow("Oct") + ((CategoryRow("Oct") * row) / 100)
        CategoryRow("Nov") = CategoryRow("Nov") + ((CategoryRow("Nov") * row) / 100)
        CategoryRow("Dec") = CategoryRow("Dec") + ((CategoryRow("Dec") * row) / 100)

        dgvSite.Refresh()
    End Sub

End Class
