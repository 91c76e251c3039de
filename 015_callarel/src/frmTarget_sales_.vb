Imports calritro.View.Presenter
Imports calritro.View.Common

Partial Public Class frmTarget
    Inherits frmBase

    ''' <summary>
    ''' Mirrors the seven weekday check boxes into tblWorkingDay rows keyed by ObjectTypeID, OwnerID
    ''' and DayID, with Monday as DayID 1 through Sunday as DayID 7. Changes stay in the DataSet;
    ''' nothing here saves them.
    ''' </summary>
    Private Sub ApplyWorkigDays(ByVal iObjectTypeID As Integer, ByVal iOwnerID As Integer)

        Dim drWorkingDay2 As DataRow
        Dim drWorkingDay3 As DataRow
        Dim drWorkingDay4 As DataRow
        Dim drWorkingDay5 As DataRow
        Dim drWorkingDay6 As DataRow
        Dim drWorkingDay7 As DataRow
        Dim drWorkingDay8 As DataRow

        ' A checked day keeps its existing row and only stamps UpdatedEmployeeID. An unchecked day
        ' has its row deleted. A checked day with no row gets a new row stamped with
        ' CreatedEmployeeID. An unchecked day with no row is left alone.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkMonday.Checked = True Then
                ' Only the first matching row is touched, so if more than one row shares the same
                ' key, the others keep their state.
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                drWorkingDay2.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                ' Delete on a row added since the last AcceptChanges removes it outright;
                ' otherwise the row stays, marked Deleted, so the change can be written back.
                ' Select skips Deleted rows by default, so checking the box again later adds a
                ' fresh row rather than reviving this one.
                drWorkingDay2.Delete()
            End If
        Else
            If chkMonday.Checked = True Then
                ' NewRow only builds the row. It joins the table at Rows.Add below, and later
                ' Select calls see it only after that.
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay2("ObjectTypeID") = iObjectTypeID
                drWorkingDay2("OwnerID") = iOwnerID
                drWorkingDay2("DayID") = 1
                drWorkingDay2("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay2)
            End If
        End If

        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkTuesday.Checked = True Then
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drWorkingDay3.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drWorkingDay3.Delete()
            End If
        Else
            If chkTuesday.Checked = True Then
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay3("ObjectTypeID") = iObjectTypeID
                drWorkingDay3("OwnerID") = iOwnerID
                drWorkingDay3("DayID") = 2
                drWorkingDay3("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay3)
            End If
        End If

        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkWendsday.Checked = True Then
                drWorkingDay4 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID)(0)
                drWorkingDay4.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay4 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID)(0)
                drWorkingDay4.Delete()
            End If
        Else
            If chkWendsday.Checked = True Then
                drWorkingDay4 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay4("ObjectTypeID") = iObjectTypeID
                drWorkingDay4("OwnerID") = iOwnerID
                drWorkingDay4("DayID") = 3
                drWorkingDay4("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay4)
            End If
        End If

        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkThrusday.Checked = True Then
                drWorkingDay5 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID)(0)
                drWorkingDay5.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay5 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID)(0)
                drWorkingDay5.Delete()
            End If
        Else
            If chkThrusday.Checked = True Then
                drWorkingDay5 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay5("ObjectTypeID") = iObjectTypeID
                drWorkingDay5("OwnerID") = iOwnerID
                drWorkingDay5("DayID") = 4
                drWorkingDay5("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay5)
            End If
        End If

        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkFriday.Checked = True Then
                drWorkingDay6 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID)(0)
                drWorkingDay6.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay6 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID)(0)
                drWorkingDay6.Delete()
            End If
        Else
            If chkFriday.Checked = True Then
                drWorkingDay6 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay6("ObjectTypeID") = iObjectTypeID
                drWorkingDay6("OwnerID") = iOwnerID
                drWorkingDay6("DayID") = 5
                drWorkingDay6("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay6)
            End If
        End If

        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkSaturday.Checked = True Then
                drWorkingDay7 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID)(0)
                drWorkingDay7.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay7 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID)(0)
                drWorkingDay7.Delete()
            End If
        Else
            If chkSaturday.Checked = True Then
                drWorkingDay7 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay7("ObjectTypeID") = iObjectTypeID
                drWorkingDay7("OwnerID") = iOwnerID
                drWorkingDay7("DayID") = 6
                drWorkingDay7("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay7)
            End If
        End If


        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkSunday.Checked = True Then
                drWorkingDay8 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID)(0)
                drWorkingDay8.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay8 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID)(0)
                drWorkingDay8.Delete()
            End If
        Else
            If chkSunday.Checked = True Then
                drWorkingDay8 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay8("ObjectTypeID") = iObjectTypeID
                drWorkingDay8("OwnerID") = iOwnerID
                drWorkingDay8("DayID") = 7
                drWorkingDay8("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay8)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Totals the selected weekdays for each month of miSelectedYear and writes the same twelve
    ''' totals into every row of the grid for this object type. miSelectedYear must be set before
    ''' the call.
    ''' </summary>
    Private Sub MapNoofDaysforBottomLevel(ByVal iObjectTypeID As Integer)

        ' Despite the names, these twelve variables hold the running total of all selected
        ' weekdays for each month, not just Mondays. They start at zero, so a type with no
        ' working-day rows writes zero for every month.
        Dim iCountNumMondays_Jan As Integer
        Dim iCountNumMondays_Feb As Integer
        Dim iCountNumMondays_Mar As Integer
        Dim iCountNumMondays_Apr As Integer
        Dim iCountNumMondays_May As Integer
        Dim iCountNumMondays_Jun As Integer
        Dim iCountNumMondays_Jul As Integer
        Dim iCountNumMondays_Aug As Integer
        Dim iCountNumMondays_Sep As Integer
        Dim iCountNumMondays_Oct As Integer
        Dim iCountNumMondays_Nov As Integer
        Dim iCountNumMondays_Dec As Integer

        Dim drEmployee As DataRow
        Dim drSite As DataRow


        Try
            ' The filter has no OwnerID term, so a weekday counts when any owner of this object
            ' type has it, and that choice applies to every row written below. Each weekday is
            ' added at most once, however many rows match.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1").Length > 0 Then

                ' Months are passed as three-letter English abbreviations, the same text for every
                ' weekday helper below.
                iCountNumMondays_Jan = NumMondays("Jan", miSelectedYear)
                iCountNumMondays_Feb = NumMondays("Feb", miSelectedYear)
                iCountNumMondays_Mar = NumMondays("Mar", miSelectedYear)
                iCountNumMondays_Apr = NumMondays("Apr", miSelectedYear)
                iCountNumMondays_May = NumMondays("May", miSelectedYear)
                iCountNumMondays_Jun = NumMondays("Jun", miSelectedYear)
                iCountNumMondays_Jul = NumMondays("Jul", miSelectedYear)
                iCountNumMondays_Aug = NumMondays("Aug", miSelectedYear)
                iCountNumMondays_Sep = NumMondays("Sep", miSelectedYear)
                iCountNumMondays_Oct = NumMondays("Oct", miSelectedYear)
                iCountNumMondays_Nov = NumMondays("Nov", miSelectedYear)
                iCountNumMondays_Dec = NumMondays("Dec", miSelectedYear)

            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2").Length > 0 Then

                ' Each block adds to the totals from the blocks before it. For example, if a month
                ' yields 5 Mondays and 4 each of Tuesday through Friday, and only those five days
                ' are selected, that month's total is 5 + 4 + 4 + 4 + 4 = 21.
                iCountNumMondays_Jan = iCountNumMondays_Jan + NumTueDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumTueDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumTueDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumTueDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumTueDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumTueDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumTueDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumTueDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumTueDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumTueDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumTueDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumTueDays("Dec", miSelectedYear)

            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3").Length > 0 Then

                iCountNumMondays_Jan = iCountNumMondays_Jan + NumWedDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumWedDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumWedDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumWedDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumWedDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumWedDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumWedDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumWedDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumWedDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumWedDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumWedDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumWedDays("Dec", miSelectedYear)


            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4").Length > 0 Then

                iCountNumMondays_Jan = iCountNumMondays_Jan + NumThuDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumThuDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumThuDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumThuDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumThuDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumThuDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumThuDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumThuDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumThuDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumThuDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumThuDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumThuDays("Dec", miSelectedYear)


            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5").Length > 0 Then

                iCountNumMondays_Jan = iCountNumMondays_Jan + NumFriDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumFriDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumFriDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumFriDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumFriDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumFriDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumFriDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumFriDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumFriDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumFriDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumFriDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumFriDays("Dec", miSelectedYear)


            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6").Length > 0 Then

                iCountNumMondays_Jan = iCountNumMondays_Jan + NumSatDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumSatDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumSatDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumSatDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumSatDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumSatDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumSatDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumSatDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumSatDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumSatDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumSatDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumSatDays("Dec", miSelectedYear)

            End If
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7").Length > 0 Then

                iCountNumMondays_Jan = iCountNumMondays_Jan + NumSunDays("Jan", miSelectedYear)
                iCountNumMondays_Feb = iCountNumMondays_Feb + NumSunDays("Feb", miSelectedYear)
                iCountNumMondays_Mar = iCountNumMondays_Mar + NumSunDays("Mar", miSelectedYear)
                iCountNumMondays_Apr = iCountNumMondays_Apr + NumSunDays("Apr", miSelectedYear)
                iCountNumMondays_May = iCountNumMondays_May + NumSunDays("May", miSelectedYear)
                iCountNumMondays_Jun = iCountNumMondays_Jun + NumSunDays("Jun", miSelectedYear)
                iCountNumMondays_Jul = iCountNumMondays_Jul + NumSunDays("Jul", miSelectedYear)
                iCountNumMondays_Aug = iCountNumMondays_Aug + NumSunDays("Aug", miSelectedYear)
                iCountNumMondays_Sep = iCountNumMondays_Sep + NumSunDays("Sep", miSelectedYear)
                iCountNumMondays_Oct = iCountNumMondays_Oct + NumSunDays("Oct", miSelectedYear)
                iCountNumMondays_Nov = iCountNumMondays_Nov + NumSunDays("Nov", miSelectedYear)
                iCountNumMondays_Dec = iCountNumMondays_Dec + NumSunDays("Dec", miSelectedYear)

            End If

            ' Only ObjectTypeID 1 (employee grid) and 4 (site grid) are written. For any other
            ' value the totals are computed and then dropped.
            If iObjectTypeID = 1 Then ' for Employee

                ' Every row gets the same counts, overwriting whatever DaysJan to DaysDec held
                ' before.
                For Each drEmployee In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows
                    drEmployee("DaysJan") = iCountNumMondays_Jan
                    drEmployee("DaysFeb") = iCountNumMondays_Feb
                    drEmployee("DaysMar") = iCountNumMondays_Mar
                    drEmployee("DaysApr") = iCountNumMondays_Apr
                    drEmployee("DaysMay") = iCountNumMondays_May
                    drEmployee("DaysJun") = iCountNumMondays_Jun
                    drEmployee("DaysJul") = iCountNumMondays_Jul
                    drEmployee("DaysAug") = iCountNumMondays_Aug
                    drEmployee("DaysSep") = iCountNumMondays_Sep
                    drEmployee("DaysOct") = iCountNumMondays_Oct
                    drEmployee("DaysNov") = iCountNumMondays_Nov
                    drEmployee("DaysDec") = iCountNumMondays_Dec
                Next drEmployee

            ElseIf iObjectTypeID = 4 Then

                For Each drSite In mdsSiteDataGridView.Tables("tblSiteTarget").Rows
                    drSite("DaysJan") = iCountNumMondays_Jan
                    drSite("DaysFeb") = iCountNumMondays_Feb
                    drSite("DaysMar") = iCountNumMondays_Mar
                    drSite("DaysApr") = iCountNumMondays_Apr
                    drSite("DaysMay") = iCountNumMondays_May
                    drSite("DaysJun") = iCountNumMondays_Jun
                    drSite("DaysJul") = iCountNumMondays_Jul
                    drSite("DaysAug") = iCountNumMondays_Aug
                    drSite("DaysSep") = iCountNumMondays_Sep
                    drSite("DaysOct") = iCountNumMondays_Oct
                    drSite("DaysNov") = iCountNumMondays_Nov
                    drSite("DaysDec") = iCountNumMondays_Dec
                Next drSite

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Strips ASCII letters, whitespace, backspace, hyphens and periods. Inside a character class
    ''' \b means backspace, not a word boundary, and the hyphen after \s is a literal. Digits and
    ''' other symbols such as commas survive. A decimal point is removed too, so "12.5" becomes
    ''' "125" and "-3" becomes "3". Input made only of removed characters comes back empty.
    ''' </summary>
    Private Function CleanInputNumber(ByVal str As String) As String

        Return System.Text.RegularExpressions.Regex.Replace(str, "[a-zA-Z\b\s-.]", "")

    End Function

End Class
