' Keeps a table of weekday working-day rows in step with the form's seven check boxes, then turns
' those rows into per-month working-day counts for the employee or site target grids.
' ApplyWorkigDays edits tblWorkingDay in mdsWorkingDays for one object type and owner, adding,
' stamping or deleting rows without saving them. MapNoofDaysforBottomLevel then reads the live
' rows of that table for an object type and sums the weekday helpers' monthly results for
' miSelectedYear into every grid row. Select sees added rows and skips deleted ones, so the totals
' match the check boxes only when the apply step runs before the mapping step. CleanInputNumber is
' a separate helper that strips characters from typed numeric text.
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

        ' Each variable serves one weekday block and is used only inside it. The numeric suffix
        ' runs one above the DayID it handles, so drWorkingDay2 is Monday (DayID 1) and
        ' drWorkingDay8 is Sunday (DayID 7).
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
            ' Reached only when at least one live row already exists for this object type, owner
            ' and Monday. The filter text is built from the two integer arguments, so
            ' iObjectTypeID 1 and iOwnerID 12 give "ObjectTypeID=1 and DayID=1 and OwnerID=12".
            If chkMonday.Checked = True Then
                ' Only the first matching row is touched, so if more than one row shares the same
                ' key, the others keep their state.
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                ' CreatedEmployeeID is left as it was. Only the updater stamp changes, so a row
                ' kept through repeated applies records the employee who applied the days most
                ' recently.
                drWorkingDay2.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                ' The same filter is run again here to fetch the row. The row deleted is the first
                ' live match that Select returns.
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                ' Delete on a row added since the last AcceptChanges removes it outright;
                ' otherwise the row stays, marked Deleted, so the change can be written back.
                ' Select skips Deleted rows by default, so checking the box again later adds a
                ' fresh row rather than reviving this one.
                drWorkingDay2.Delete()
            End If
        Else
            ' No live row exists for Monday. If the box is also unchecked, nothing is written, so
            ' an owner with no days ticked ends up with no live rows at all.
            If chkMonday.Checked = True Then
                ' NewRow only builds the row. It joins the table at Rows.Add below, and later
                ' Select calls see it only after that.
                drWorkingDay2 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                ' The key columns are set from the method's arguments, which is what lets the
                ' Select filters in both methods find this row afterwards.
                drWorkingDay2("ObjectTypeID") = iObjectTypeID
                drWorkingDay2("OwnerID") = iOwnerID
                ' The DayID literal in each block must match the number used in that block's
                ' Select filter. Here Monday is 1 in both places, otherwise the row would be
                ' re-added on every apply.
                drWorkingDay2("DayID") = 1
                ' Only the creator stamp is set on a new row. UpdatedEmployeeID and any other
                ' unset columns take the column's DefaultValue, which is DBNull unless the table
                ' defines one.
                drWorkingDay2("CreatedEmployeeID") = CSession.LogedInEmployeeID
                ' If the table defines a unique constraint over these columns, Rows.Add would
                ' throw on a duplicate. The existence check at the top of the block is what stops
                ' a second live row for the same day from being added.
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay2)
            End If
        End If

        ' Tuesday, DayID 2, follows the Monday pattern with chkTuesday and drWorkingDay3. The
        ' seven blocks touch disjoint keys, so their order does not change the result.
        If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID).Length > 0 Then
            If chkTuesday.Checked = True Then
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drWorkingDay3.Item("UpdatedEmployeeID") = CSession.LogedInEmployeeID
            Else
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drWorkingDay3.Delete()
            End If
        Else
            ' A new Tuesday row is created only when none is live and the box is ticked, mirroring
            ' the Monday branch.
            If chkTuesday.Checked = True Then
                drWorkingDay3 = mdsWorkingDays.Tables("tblWorkingDay").NewRow
                drWorkingDay3("ObjectTypeID") = iObjectTypeID
                drWorkingDay3("OwnerID") = iOwnerID
                drWorkingDay3("DayID") = 2
                drWorkingDay3("CreatedEmployeeID") = CSession.LogedInEmployeeID
                mdsWorkingDays.Tables("tblWorkingDay").Rows.Add(drWorkingDay3)
            End If
        End If

        ' Wednesday, DayID 3, is driven by the check box chkWendsday and uses drWorkingDay4.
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

        ' Thursday, DayID 4, is driven by chkThrusday and uses drWorkingDay5.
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

        ' Friday, DayID 5, is driven by chkFriday and uses drWorkingDay6.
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

        ' Saturday, DayID 6, is driven by chkSaturday and uses drWorkingDay7.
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


        ' Sunday, DayID 7, is the last block and uses drWorkingDay8. After it, every weekday's row
        ' matches its check box for this owner.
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

        ' These twelve variables hold the running total of all selected weekdays for each month.
        ' They start at zero, so a type with no working-day rows writes zero for every month.
        Dim iCountNumWorkingDays_Jan As Integer
        Dim iCountNumWorkingDays_Feb As Integer
        Dim iCountNumWorkingDays_Mar As Integer
        Dim iCountNumWorkingDays_Apr As Integer
        Dim iCountNumWorkingDays_May As Integer
        Dim iCountNumWorkingDays_Jun As Integer
        Dim iCountNumWorkingDays_Jul As Integer
        Dim iCountNumWorkingDays_Aug As Integer
        Dim iCountNumWorkingDays_Sep As Integer
        Dim iCountNumWorkingDays_Oct As Integer
        Dim iCountNumWorkingDays_Nov As Integer
        Dim iCountNumWorkingDays_Dec As Integer

        ' Loop variables for the two grid tables. Only one of them is used in a given call,
        ' depending on iObjectTypeID.
        Dim drEmployee As DataRow
        Dim drSite As DataRow


        ' The blocks below query the table once per weekday. A day's helper results are added only
        ' when that query finds a live row for the object type.
        Try
            ' The filter has no OwnerID term, so a weekday counts when any owner of this object
            ' type has it, and that choice applies to every row written below. Each weekday is
            ' added at most once, however many rows match.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1").Length > 0 Then

                ' Months are passed as three-letter English abbreviations, the same text for every
                ' weekday helper below.
                iCountNumWorkingDays_Jan = NumMondays("Jan", miSelectedYear)
                ' Monday assigns rather than adds. That works only because this block runs first,
                ' while every total is still zero; moved after another block, it would discard the
                ' days already summed.
                iCountNumWorkingDays_Feb = NumMondays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = NumMondays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = NumMondays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = NumMondays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = NumMondays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = NumMondays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = NumMondays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = NumMondays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = NumMondays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = NumMondays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = NumMondays("Dec", miSelectedYear)

            End If
            ' Tuesday is the first block that adds to the totals. From here on, each selected
            ' weekday contributes its own count for each of the twelve months.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2").Length > 0 Then

                ' Each block adds to the totals from the blocks before it. For example, if a month
                ' yields 5 Mondays and 4 each of Tuesday through Friday, and only those five days
                ' are selected, that month's total is 5 + 4 + 4 + 4 + 4 = 21.
                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumTueDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumTueDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumTueDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumTueDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumTueDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumTueDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumTueDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumTueDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumTueDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumTueDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumTueDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumTueDays("Dec", miSelectedYear)

            End If
            ' Wednesday adds its per-month counts when a live DayID 3 row exists for the object
            ' type.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3").Length > 0 Then

                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumWedDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumWedDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumWedDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumWedDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumWedDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumWedDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumWedDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumWedDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumWedDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumWedDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumWedDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumWedDays("Dec", miSelectedYear)


            End If
            ' Thursday adds its per-month counts when a live DayID 4 row exists.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4").Length > 0 Then

                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumThuDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumThuDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumThuDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumThuDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumThuDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumThuDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumThuDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumThuDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumThuDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumThuDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumThuDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumThuDays("Dec", miSelectedYear)


            End If
            ' Friday adds its per-month counts when a live DayID 5 row exists.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5").Length > 0 Then

                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumFriDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumFriDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumFriDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumFriDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumFriDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumFriDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumFriDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumFriDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumFriDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumFriDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumFriDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumFriDays("Dec", miSelectedYear)


            End If
            ' Saturday adds its per-month counts when a live DayID 6 row exists. With Monday to
            ' Saturday selected, each month's total is the sum of six helper results.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6").Length > 0 Then

                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumSatDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumSatDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumSatDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumSatDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumSatDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumSatDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumSatDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumSatDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumSatDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumSatDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumSatDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumSatDays("Dec", miSelectedYear)

            End If
            ' Sunday is the last block. After it, each variable holds the full total for its month
            ' across all selected weekdays.
            If mdsWorkingDays.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7").Length > 0 Then

                iCountNumWorkingDays_Jan = iCountNumWorkingDays_Jan + NumSunDays("Jan", miSelectedYear)
                iCountNumWorkingDays_Feb = iCountNumWorkingDays_Feb + NumSunDays("Feb", miSelectedYear)
                iCountNumWorkingDays_Mar = iCountNumWorkingDays_Mar + NumSunDays("Mar", miSelectedYear)
                iCountNumWorkingDays_Apr = iCountNumWorkingDays_Apr + NumSunDays("Apr", miSelectedYear)
                iCountNumWorkingDays_May = iCountNumWorkingDays_May + NumSunDays("May", miSelectedYear)
                iCountNumWorkingDays_Jun = iCountNumWorkingDays_Jun + NumSunDays("Jun", miSelectedYear)
                iCountNumWorkingDays_Jul = iCountNumWorkingDays_Jul + NumSunDays("Jul", miSelectedYear)
                iCountNumWorkingDays_Aug = iCountNumWorkingDays_Aug + NumSunDays("Aug", miSelectedYear)
                iCountNumWorkingDays_Sep = iCountNumWorkingDays_Sep + NumSunDays("Sep", miSelectedYear)
                iCountNumWorkingDays_Oct = iCountNumWorkingDays_Oct + NumSunDays("Oct", miSelectedYear)
                iCountNumWorkingDays_Nov = iCountNumWorkingDays_Nov + NumSunDays("Nov", miSelectedYear)
                iCountNumWorkingDays_Dec = iCountNumWorkingDays_Dec + NumSunDays("Dec", miSelectedYear)

            End If

            ' Only ObjectTypeID 1 (employee grid) and 4 (site grid) are written. For any other
            ' value the totals are computed and then dropped.
            If iObjectTypeID = 1 Then ' for Employee

                ' Every row gets the same counts, overwriting whatever DaysJan to DaysDec held
                ' before.
                For Each drEmployee In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows
                    ' Each assignment moves an Unchanged row to Modified, so every grid row shows
                    ' a change after this loop. The Integer totals are converted to the column's
                    ' DataType on assignment.
                    drEmployee("DaysJan") = iCountNumWorkingDays_Jan
                    drEmployee("DaysFeb") = iCountNumWorkingDays_Feb
                    drEmployee("DaysMar") = iCountNumWorkingDays_Mar
                    drEmployee("DaysApr") = iCountNumWorkingDays_Apr
                    drEmployee("DaysMay") = iCountNumWorkingDays_May
                    drEmployee("DaysJun") = iCountNumWorkingDays_Jun
                    drEmployee("DaysJul") = iCountNumWorkingDays_Jul
                    drEmployee("DaysAug") = iCountNumWorkingDays_Aug
                    drEmployee("DaysSep") = iCountNumWorkingDays_Sep
                    drEmployee("DaysOct") = iCountNumWorkingDays_Oct
                    drEmployee("DaysNov") = iCountNumWorkingDays_Nov
                    drEmployee("DaysDec") = iCountNumWorkingDays_Dec
                Next drEmployee

            ElseIf iObjectTypeID = 4 Then

                ' The site grid uses the same twelve Days column names as the employee grid, but
                ' comes from its own dataset and table, tblSiteTarget.
                For Each drSite In mdsSiteDataGridView.Tables("tblSiteTarget").Rows
                    drSite("DaysJan") = iCountNumWorkingDays_Jan
                    drSite("DaysFeb") = iCountNumWorkingDays_Feb
                    drSite("DaysMar") = iCountNumWorkingDays_Mar
                    drSite("DaysApr") = iCountNumWorkingDays_Apr
                    drSite("DaysMay") = iCountNumWorkingDays_May
                    drSite("DaysJun") = iCountNumWorkingDays_Jun
                    drSite("DaysJul") = iCountNumWorkingDays_Jul
                    drSite("DaysAug") = iCountNumWorkingDays_Aug
                    drSite("DaysSep") = iCountNumWorkingDays_Sep
                    drSite("DaysOct") = iCountNumWorkingDays_Oct
                    drSite("DaysNov") = iCountNumWorkingDays_Nov
                    drSite("DaysDec") = iCountNumWorkingDays_Dec
                Next drSite

            End If

        Catch ex As Exception
            ' A failure partway through a loop, such as a missing column or a row marked Deleted
            ' in the grid table, leaves the rows already written with the new counts and the rest
            ' unchanged before the exception reaches the caller.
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

        ' Regex.Replace throws ArgumentNullException when str is Nothing, so callers must pass a
        ' string. Letters outside a-z and A-Z, such as accented ones, are kept, while \s also
        ' matches Unicode whitespace. For example, "1,200 kg" becomes "1,200".
        Return System.Text.RegularExpressions.Regex.Replace(str, "[a-zA-Z\b\s-.]", "")

    End Function

End Class
