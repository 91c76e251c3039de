' Turns the form's grid and checkbox state into dataset rows for saving, and builds the site
' target grid. The company channel method reshapes a three-row company grid table into twelve
' per-month rows. The working-days method compares seven day checkboxes with the stored rows and
' adds, stamps or deletes rows. The site channel data must be loaded before the site grid is
' built, because the grid takes its site count from the first row of the loaded table.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession

Partial Public Class frmTarget
    Inherits frmBase
#Region " Private procedure "
    ''' <summary>
    ''' Fills one row per month (1 to 12) in tblCompanyChannelTarget for the given year and channel,
    ''' using the month columns of the company grid. Existing rows are reused and missing months are
    ''' added first, so the copy loop always finds exactly one row per month.
    ''' </summary>
    Private Sub CreateCompanyChannelTargetDataSet_for_Save(ByVal iYear As Integer, ByVal iChannelID As Integer)
        Dim iMonth As Integer
        Dim drCompanyTarget As DataRow
        Dim drCompanyNoOfDay As DataRow
        Dim drCompanyTargetConnection As DataRow
        Dim drCompanyChannelTarget As DataRow
        ' Counts only the rows loaded for this year and channel, before any padding, so the count
        ' says how many month rows are missing.
        Dim iCount As Integer = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Rows.Count

        '==========Before setting CompanyChannelSummary data set into the grid
        'check no of records returned from database.

        If iCount < 12 Then
            ' Adds placeholder rows up to twelve. For example, 9 loaded rows give a loop of 0 to
            ' 2, which adds 3 rows. With 12 or more rows nothing is added.
            Dim iCount1 As Integer
            For iCount1 = 0 To 12 - iCount - 1
                drCompanyChannelTarget = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").NewRow
                ' Month -1 marks a padded row that has not yet been given a real month; the next
                ' loop looks it up by this value.
                drCompanyChannelTarget.Item("Month") = -1
                drCompanyChannelTarget.Item("Year") = iYear
                ' Year and channel are set here because padded rows are new and carry no database
                ' values.
                drCompanyChannelTarget.Item("ChannelID") = iChannelID
                mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Rows.Add(drCompanyChannelTarget)
            Next
        End If

        ' Gives each absent month the first remaining placeholder. For example, if months 1 to 9
        ' exist, the three -1 rows become 10, 11 and 12. This relies on the loaded rows having
        ' distinct months: if a month is duplicated, a missing month may find no -1 row, and
        ' indexing (0) on the empty Select result throws.
        For iMonth = 1 To 12
            If mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("Month=" & iMonth).Length = 0 Then
                ' Select returns the rows still marked -1, and each assignment below removes one
                ' from that set, so each placeholder is used once.
                drCompanyChannelTarget = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("Month=" & -1)(0)
                drCompanyChannelTarget.Item("Month") = iMonth
            End If
        Next

        ' The company grid table must have at least three rows. Row 0 holds sales targets and row
        ' 1 connection targets. Row 2 holds number of days, which is read out of order here.
        drCompanyTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(0)
        drCompanyNoOfDay = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(2)
        drCompanyTargetConnection = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(1)

        For iMonth = 1 To 12
            ' After the month-assignment loop, every month 1 to 12 has a row, so index (0) is
            ' present.
            drCompanyChannelTarget = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("Month=" & iMonth)(0)
            ' TotalTarget is the year total, and the same value is written on every month row. For
            ' example, a target of 100 in each month gives 1200 on all twelve rows. The columns
            ' are added as Object values, so they must hold numbers.
            drCompanyChannelTarget("TotalTarget") = drCompanyTarget("Jan") + drCompanyTarget("Feb") + drCompanyTarget("Mar") + drCompanyTarget("Apr") + drCompanyTarget("May") + drCompanyTarget("Jun") + drCompanyTarget("Jul") + drCompanyTarget("Aug") + drCompanyTarget("Sep") + drCompanyTarget("Oct") + drCompanyTarget("Nov") + drCompanyTarget("Dec")
            ' Same year-wide sum as TotalTarget, taken from the connection row (row 1).
            drCompanyChannelTarget("TotalTargetConnection") = drCompanyTargetConnection("Jan") + drCompanyTargetConnection("Feb") + drCompanyTargetConnection("Mar") + drCompanyTargetConnection("Apr") + drCompanyTargetConnection("May") + drCompanyTargetConnection("Jun") + drCompanyTargetConnection("Jul") + drCompanyTargetConnection("Aug") + drCompanyTargetConnection("Sep") + drCompanyTargetConnection("Oct") + drCompanyTargetConnection("Nov") + drCompanyTargetConnection("Dec")
            ' Maps the month number to its three-letter grid column. Each case copies that month's
            ' target, day count and connection target into the month row.
            Select Case iMonth
                Case 1
                    drCompanyChannelTarget("Target") = drCompanyTarget("Jan")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Jan")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Jan")
                Case 2
                    drCompanyChannelTarget("Target") = drCompanyTarget("Feb")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Feb")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Feb")
                Case 3
                    drCompanyChannelTarget("Target") = drCompanyTarget("Mar")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Mar")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Mar")
                Case 4
                    drCompanyChannelTarget("Target") = drCompanyTarget("Apr")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Apr")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Apr")
                Case 5
                    drCompanyChannelTarget("Target") = drCompanyTarget("May")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("May")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("May")
                Case 6
                    drCompanyChannelTarget("Target") = drCompanyTarget("Jun")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Jun")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Jun")
                Case 7
                    drCompanyChannelTarget("Target") = drCompanyTarget("Jul")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Jul")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Jul")
                Case 8
                    drCompanyChannelTarget("Target") = drCompanyTarget("Aug")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Aug")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Aug")
                Case 9
                    drCompanyChannelTarget("Target") = drCompanyTarget("Sep")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Sep")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Sep")
                Case 10
                    drCompanyChannelTarget("Target") = drCompanyTarget("Oct")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Oct")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Oct")
                Case 11
                    drCompanyChannelTarget("Target") = drCompanyTarget("Nov")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Nov")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Nov")
                Case 12
                    drCompanyChannelTarget("Target") = drCompanyTarget("Dec")
                    drCompanyChannelTarget("NoOfDays") = drCompanyNoOfDay("Dec")
                    drCompanyChannelTarget("TargetConnection") = drCompanyTargetConnection("Dec")
            End Select
        Next
    End Sub

    'this function updates the company working days from the checkBoxes
    Private Sub CreateCompanyWorkigDays()
        ' Each weekday is a row keyed by ObjectTypeID 10, OwnerID 1 and a DayID from 1 (Monday
        ' checkbox) to 7 (Sunday checkbox). For each day there are four outcomes. If the day is
        ' checked and the row exists, the row is stamped with the updater. If it is unchecked and
        ' exists, it is deleted. If it is checked and missing, a new row is added with the
        ' creator. If it is unchecked and missing, nothing changes.
        Dim drWorkingDayMonday As DataRow
        Dim drWorkingDayTuesday As DataRow
        Dim drWorkingDayWendsday As DataRow
        Dim drWorkingDayThrusday As DataRow
        Dim drWorkingDayFriday As DataRow
        Dim drWorkingDaySaturday As DataRow
        Dim drWorkingDaySunday As DataRow

        ' DataTable.Select skips rows already marked Deleted. So if the method runs twice on the
        ' same dataset, a day unchecked and then rechecked gets a new Added row instead of its old
        ' one back.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=1").Length > 0 Then
            If chkMonday.Checked Then
                drWorkingDayMonday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=1")(0)
                ' Only the updater column changes, which puts the existing row into Modified state
                ' so the save can send it.
                drWorkingDayMonday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDayMonday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=1")(0)
                ' Delete only marks a row that came from the database, so the save can remove it.
                ' A row added since load and not yet accepted is removed from the table at once.
                drWorkingDayMonday.Delete()
            End If
        Else
            If chkMonday.Checked Then
                ' The key columns are filled by hand, since the row is created only in memory and
                ' not read from the database.
                drWorkingDayMonday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDayMonday.Item("ObjectTypeID") = 10
                drWorkingDayMonday.Item("OwnerID") = 1
                drWorkingDayMonday.Item("DayID") = 1
                drWorkingDayMonday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDayMonday)
            End If
        End If

        ' Tuesday, DayID 2, follows the same four-way rule as Monday.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=2").Length > 0 Then
            If chkTuesday.Checked Then
                drWorkingDayTuesday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=2")(0)
                drWorkingDayTuesday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDayTuesday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=2")(0)
                drWorkingDayTuesday.Delete()
            End If
        Else
            If chkTuesday.Checked Then
                drWorkingDayTuesday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDayTuesday.Item("ObjectTypeID") = 10
                drWorkingDayTuesday.Item("OwnerID") = 1
                drWorkingDayTuesday.Item("DayID") = 2
                drWorkingDayTuesday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDayTuesday)
            End If
        End If

        ' Wednesday, DayID 3, driven by chkWendsday.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=3").Length > 0 Then
            If chkWendsday.Checked Then
                drWorkingDayWendsday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=3")(0)
                drWorkingDayWendsday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDayWendsday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=3")(0)
                drWorkingDayWendsday.Delete()
            End If
        Else
            If chkWendsday.Checked Then
                drWorkingDayWendsday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDayWendsday.Item("ObjectTypeID") = 10
                drWorkingDayWendsday.Item("OwnerID") = 1
                drWorkingDayWendsday.Item("DayID") = 3
                drWorkingDayWendsday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDayWendsday)
            End If
        End If

        ' Thursday, DayID 4, driven by chkThrusday.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=4").Length > 0 Then
            If chkThrusday.Checked Then
                drWorkingDayThrusday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=4")(0)
                drWorkingDayThrusday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDayThrusday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=4")(0)
                drWorkingDayThrusday.Delete()
            End If
        Else
            If chkThrusday.Checked Then
                drWorkingDayThrusday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDayThrusday.Item("ObjectTypeID") = 10
                drWorkingDayThrusday.Item("OwnerID") = 1
                drWorkingDayThrusday.Item("DayID") = 4
                drWorkingDayThrusday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDayThrusday)
            End If
        End If

        ' Friday, DayID 5.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=5").Length > 0 Then
            If chkFriday.Checked Then
                drWorkingDayFriday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=5")(0)
                drWorkingDayFriday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDayFriday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=5")(0)
                drWorkingDayFriday.Delete()
            End If
        Else
            If chkFriday.Checked Then
                drWorkingDayFriday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDayFriday.Item("ObjectTypeID") = 10
                drWorkingDayFriday.Item("OwnerID") = 1
                drWorkingDayFriday.Item("DayID") = 5
                drWorkingDayFriday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDayFriday)
            End If
        End If

        ' Saturday, DayID 6.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=6").Length > 0 Then
            If chkSaturday.Checked Then
                drWorkingDaySaturday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=6")(0)
                drWorkingDaySaturday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDaySaturday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=6")(0)
                drWorkingDaySaturday.Delete()
            End If
        Else
            If chkSaturday.Checked Then
                drWorkingDaySaturday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDaySaturday.Item("ObjectTypeID") = 10
                drWorkingDaySaturday.Item("OwnerID") = 1
                drWorkingDaySaturday.Item("DayID") = 6
                drWorkingDaySaturday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDaySaturday)
            End If
        End If

        ' Sunday, DayID 7, the last of the seven day checks. All seven run whatever the earlier
        ' results were.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=7").Length > 0 Then
            If chkSunday.Checked Then
                drWorkingDaySunday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=7")(0)
                drWorkingDaySunday.Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                drWorkingDaySunday = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID =10 and OwnerID=1 and DayID=7")(0)
                drWorkingDaySunday.Delete()
            End If
        Else
            If chkSunday.Checked Then
                drWorkingDaySunday = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDaySunday.Item("ObjectTypeID") = 10
                drWorkingDaySunday.Item("OwnerID") = 1
                drWorkingDaySunday.Item("DayID") = 7
                drWorkingDaySunday.Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDaySunday)
            End If
        End If
    End Sub

    Private Sub LoadSiteChannelTarget(ByVal iYear As Integer, ByVal iChannelID As Integer)
        Try
            ' The empty DataSet created here is replaced at once by the service result, so
            ' mdsSiteChannelTarget ends up holding whatever the service returns.
            mdsSiteChannelTarget = New DataSet
            ' The result is filtered by year, channel and the session's DealerCode.
            ' PopulateSiteTargetDataGridView reads tblSiteChannelTarget from it, so this call must
            ' come first.
            mdsSiteChannelTarget = oWS.SiteChannelTargetListWithSiteNames(iYear, iChannelID, DealerCode)
        Catch ex As System.Exception
            ' Passes any service failure to the caller unchanged in type. Throw ex starts the
            ' exception's stack trace again at this line.
            Throw ex
        End Try
    End Sub

    Private Sub PopulateSiteTargetDataGridView()
        ' Starts from a fresh dataset built by CreateTargetDataSet, so rows from an earlier build
        ' are dropped each time this runs.
        mdsSiteDataGridView = CreateTargetDataSet(DataSetType.Site, "tblSiteTarget")
        Dim iCount As Integer
        Dim drSiteTarget As DataRow
        Dim drSiteConnectionTarget As DataRow
        ' Only the site count is taken from the loaded data. It is read from the first row, so
        ' tblSiteChannelTarget must have at least one row, or Rows(0) throws.
        Dim iTotalSites As Integer = CInt(mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows(0).Item("TotalSites"))
        ' Each site gets a pair of rows in order: row 2k is its sales (GP) target and row 2k+1 its
        ' connection target. For example, TotalSites = 3 gives 6 rows alternating GP, connection.
        For iCount = 0 To iTotalSites - 1
            drSiteTarget = mdsSiteDataGridView.Tables("tblSiteTarget").NewRow
            drSiteTarget.Item("TargetType") = TargetType.GPTarget
            mdsSiteDataGridView.Tables("tblSiteTarget").Rows.Add(drSiteTarget)
            drSiteConnectionTarget = mdsSiteDataGridView.Tables("tblSiteTarget").NewRow
            drSiteConnectionTarget.Item("TargetType") = TargetType.ConnectionTarget
            mdsSiteDataGridView.Tables("tblSiteTarget").Rows.Add(drSiteConnectionTarget)
        Next

        Dim drIterator As DataRow
        ' Every row, of both kinds, starts with zero in each month and in Total. No target values
        ' from the loaded site data are copied in this method.
        For Each drIterator In mdsSiteDataGridView.Tables("tblSiteTarget").Rows
            drIterator.Item("Jan") = 0
            drIterator.Item("Feb") = 0
            drIterator.Item("Mar") = 0
            drIterator.Item("Apr") = 0
            drIterator.Item("May") = 0
            drIterator.Item("Jun") = 0
            drIterator.Item("Jul") = 0
            drIterator.Item("Aug") = 0
            drIterator.Item("Sep") = 0
            drIterator.Item("Oct") = 0
            drIterator.Item("Nov") = 0
            drIterator.Item("Dec") = 0
            drIterator.Item("Total") = 0
            ' Every row gets the same "Set Days" link text.
            drIterator.Item("Link") = "Set Days"
            ' OwnerID is 0 on every row once this method ends.
            drIterator.Item("OwnerID") = 0
        Next
    End Sub
#End Region
End Class
