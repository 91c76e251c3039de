' Lets the user choose which weekdays count as working days for one owner and object type. It
' keeps the tblWorkingDay rows in a DataSet in step with seven day check boxes, and writes
' per-month counts of those days into a target row. The caller builds the form with the DataSet,
' sets OwnerID, ObjectTypeID and Year, hands over the target row through TargetDay, and calls
' SetWorkingDays to tick the boxes from existing rows. On OK, CreateWorkigDays adds, stamps or
' deletes one row per day, numbering Monday 1 to Sunday 7. ApplyNoofDaysforCompanyLevel then uses
' one counting function per weekday to total the ticked weekdays in each month of Year, and stores
' the twelve totals in the DaysJan to DaysDec columns. Only in-memory objects that the caller also
' holds are changed.
Imports Calritro.View.Common

Public Class frmTargetDays

    ''' <summary>
    ''' The caller's DataSet; SetWorkingDays reads its tblWorkingDay table and CreateWorkigDays
    ''' edits it.
    ''' </summary>
    Private dsWorkDay As DataSet


    ''' <summary>
    ''' Owner key used in every tblWorkingDay filter and copied into new rows; it must be set before
    ''' SetWorkingDays or OK, otherwise the filters match OwnerID=0.
    ''' </summary>
    Private iOwnerID As Integer
    Property OwnerID() As Integer
        Get
            Return iOwnerID
        End Get
        Set(ByVal Value As Integer)
            iOwnerID = Value
        End Set
    End Property



    ''' <summary>
    ''' Object type key used alongside OwnerID in every filter and copied into new rows; like
    ''' OwnerID it stays 0 unless set first.
    ''' </summary>
    Private iObjectTypeID As Integer
    Property ObjectTypeID() As Integer
        Get
            Return iObjectTypeID
        End Get
        Set(ByVal Value As Integer)
            iObjectTypeID = Value
        End Set

    End Property


    ''' <summary>
    ''' Row that receives the twelve monthly counts; it stays Nothing until TargetDay is called, and
    ''' then ApplyNoofDaysforCompanyLevel fails on OK.
    ''' </summary>
    Dim drTargetDays As DataRow
    ''' <summary>
    ''' Calendar year whose months are counted on OK; it must be set before OK, since at 0 the
    ''' first-of-month dates are built for year 0.
    ''' </summary>
    Private iYear As Integer
    Property Year() As Integer
        Get
            Return iYear
        End Get
        Set(ByVal Value As Integer)
            iYear = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps a reference to the caller's row, so the counts written on OK land in the caller's
    ''' object.
    ''' </summary>
    Public Sub TargetDay(ByRef drTarget As DataRow)
        drTargetDays = drTarget

    End Sub

    Private Sub frmTargetDays_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Leaves dsWorkDay as Nothing, so SetWorkingDays and OK both fail with this constructor; they
    ''' need the DataSet overload below.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Keeps a reference to the caller's DataSet, so row additions, deletions and stamps made on OK
    ''' are still visible to the caller after the form closes.
    ''' </summary>
    Public Sub New(ByRef dsWorkingDays As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dsWorkDay = dsWorkingDays

    End Sub

    ''' <summary>
    ''' Brings tblWorkingDay in line with the boxes, one block per day. A block looks for a row
    ''' matching ObjectTypeID, DayID and OwnerID. If the row is found and the box is ticked, the row
    ''' gets UpdatedEmployeeID from the session. If it is found and the box is unticked, the row is
    ''' deleted. If it is missing and the box is ticked, a new row is added. If it is missing and
    ''' unticked, nothing happens. When several rows share the keys, only the first one returned is
    ''' touched.
    ''' </summary>
    Private Sub CreateWorkigDays()

        Dim drMon As DataRow
        Dim drTue As DataRow
        Dim drWen As DataRow
        Dim drThu As DataRow
        Dim drFri As DataRow
        Dim drSat As DataRow
        Dim drSun As DataRow

        ' DataTable.Select looks only at current rows by default, so a row already deleted in this
        ' DataSet counts as missing, and ticking the day again adds a fresh row. The filter is
        ' text built from the two integers; for example, ObjectTypeID 3 and OwnerID 12 give
        ' "ObjectTypeID=3 and DayID=1 and OwnerID=12".
        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID).Length > 0 Then  '// update
            If chkMonday.Checked Then
                drMon = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                drMon("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drMon = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID)(0)
                ' Delete marks a row that was already in the table as Deleted, keeping it for a
                ' later save, while a row added since the last AcceptChanges is removed from the
                ' table at once.
                drMon.Delete()
            End If
        Else
            If chkMonday.Checked Then  '/ create new row
                ' NewRow gives a detached row with the table's columns; Select can only find it
                ' after Rows.Add, and columns other than the four set here keep their defaults.
                drMon = dsWorkDay.Tables("tblWorkingDay").NewRow
                drMon("ObjectTypeID") = iObjectTypeID
                drMon("OwnerID") = iOwnerID
                drMon("DayID") = 1
                drMon("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drMon)
            End If
        End If

        ' Tuesday follows the same add, stamp or delete rule with DayID 2; the blocks below repeat
        ' it for DayID 3 to 7.
        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID).Length > 0 Then '// update
            If chkTuesday.Checked Then
                drTue = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drTue("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drTue = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID)(0)
                drTue.Delete()
            End If
        Else
            If chkTuesday.Checked Then  '/ create new row
                drTue = dsWorkDay.Tables("tblWorkingDay").NewRow
                drTue("ObjectTypeID") = iObjectTypeID
                drTue("OwnerID") = iOwnerID
                drTue("DayID") = 2
                drTue("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drTue)
            End If
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID).Length > 0 Then '// update
            If chkWendsday.Checked Then
                drWen = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID)(0)
                drWen("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drWen = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID)(0)
                drWen.Delete()
            End If
        Else
            If chkWendsday.Checked Then  '/ create new row
                drWen = dsWorkDay.Tables("tblWorkingDay").NewRow
                drWen("ObjectTypeID") = iObjectTypeID
                drWen("OwnerID") = iOwnerID
                drWen("DayID") = 3
                drWen("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drWen)
            End If
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID).Length > 0 Then  '// update
            If chkThrusday.Checked Then
                drThu = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID)(0)
                drThu("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drThu = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID)(0)
                drThu.Delete()
            End If
        Else
            If chkThrusday.Checked Then '  '/ create new row
                drThu = dsWorkDay.Tables("tblWorkingDay").NewRow
                drThu("ObjectTypeID") = iObjectTypeID
                drThu("OwnerID") = iOwnerID
                drThu("DayID") = 4
                drThu("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drThu)
            End If
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID).Length > 0 Then '// update
            If chkFriday.Checked Then
                drFri = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID)(0)
                drFri("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drFri = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID)(0)
                drFri.Delete()
            End If
        Else
            If chkFriday.Checked Then  '/ create new row
                drFri = dsWorkDay.Tables("tblWorkingDay").NewRow
                drFri("ObjectTypeID") = iObjectTypeID
                drFri("OwnerID") = iOwnerID
                drFri("DayID") = 5
                drFri("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drFri)
            End If
        End If


        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID).Length > 0 Then  '// update
            If chkSaturday.Checked Then
                drSat = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID)(0)
                drSat("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drSat = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID)(0)
                drSat.Delete()
            End If
        Else
            If chkSaturday.Checked Then '  '/ create new row
                drSat = dsWorkDay.Tables("tblWorkingDay").NewRow
                drSat("ObjectTypeID") = iObjectTypeID
                drSat("OwnerID") = iOwnerID
                drSat("DayID") = 6
                drSat("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drSat)
            End If
        End If

        ' Sunday is DayID 7 here, whereas the counting functions below get 0 for Sunday from
        ' Weekday, so the two numberings must not be mixed.
        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID).Length > 0 Then '// update
            If chkSunday.Checked Then
                drSun = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID)(0)
                drSun("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else   ' delete related row 
                drSun = dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID)(0)
                drSun.Delete()
            End If
        Else
            If chkSunday.Checked Then  '/ create new row
                drSun = dsWorkDay.Tables("tblWorkingDay").NewRow
                drSun("ObjectTypeID") = iObjectTypeID
                drSun("OwnerID") = iOwnerID
                drSun("DayID") = 7
                drSun("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dsWorkDay.Tables("tblWorkingDay").Rows.Add(drSun)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Ticks each box whose day has a current tblWorkingDay row for this owner and object type,
    ''' using the same filters and DayID numbers as CreateWorkigDays. It only ever sets boxes to
    ''' checked, so a box with no matching row keeps the state it already had. Call it after setting
    ''' OwnerID and ObjectTypeID and before the user edits the boxes.
    ''' </summary>
    Public Sub SetWorkingDays()

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=1 and OwnerID=" & iOwnerID).Length > 0 Then  '// mon
            chkMonday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=2 and OwnerID=" & iOwnerID).Length > 0 Then '// tue
            chkTuesday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=3 and OwnerID=" & iOwnerID).Length > 0 Then '// wed
            chkWendsday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=4 and OwnerID=" & iOwnerID).Length > 0 Then '// thu
            chkThrusday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=5 and OwnerID=" & iOwnerID).Length > 0 Then '// fri
            chkFriday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=6 and OwnerID=" & iOwnerID).Length > 0 Then '// sat
            chkSaturday.Checked = True
        End If

        If dsWorkDay.Tables("tblWorkingDay").Select("ObjectTypeID=" & iObjectTypeID & " and DayID=7 and OwnerID=" & iOwnerID).Length > 0 Then '// sun
            chkSunday.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' For each month of iYear, counts the days that fall on any ticked weekday and writes the
    ''' totals into drTargetDays. For March 2024 with Monday to Friday ticked, 4 Mondays, 4
    ''' Tuesdays, 4 Wednesdays, 4 Thursdays and 5 Fridays give DaysMar = 21; ticking Saturday and
    ''' Sunday as well adds 5 and 5, for 31.
    ''' </summary>
    Private Sub ApplyNoofDaysforCompanyLevel()

        Try

            ' Despite their names, these twelve hold the running total over all ticked weekdays
            ' for each month, not only Mondays; each starts at 0, so with no box ticked every
            ' month gets 0.
            Dim nmondaynoJan As Integer
            Dim nmondaynoFeb As Integer
            Dim nmondaynoMar As Integer
            Dim nmondaynoApril As Integer
            Dim nmondaynoMay As Integer
            Dim nmondaynoJun As Integer
            Dim nmondaynoJuly As Integer
            Dim nmondaynoAug As Integer

            Dim nmondaynoSep As Integer
            Dim nmondaynoOct As Integer
            Dim nmondaynoNov As Integer
            Dim nmondaynoDec As Integer

            ' This block can assign instead of add because it runs first, while every accumulator
            ' is still 0; any block moved ahead of it must switch to adding.
            If chkMonday.Checked Then
                ' iYear is an Integer passed to a String parameter, so it arrives as its digits,
                ' for example 2024 as "2024".
                nmondaynoJan = NumMondays("Jan", iYear)
                nmondaynoFeb = NumMondays("Feb", iYear)
                nmondaynoMar = NumMondays("Mar", iYear)
                nmondaynoApril = NumMondays("Apr", iYear)
                nmondaynoMay = NumMondays("May", iYear)
                nmondaynoJun = NumMondays("Jun", iYear)
                nmondaynoJuly = NumMondays("Jul", iYear)
                nmondaynoAug = NumMondays("Aug", iYear)
                nmondaynoSep = NumMondays("Sep", iYear)
                nmondaynoOct = NumMondays("Oct", iYear)
                nmondaynoNov = NumMondays("Nov", iYear)
                nmondaynoDec = NumMondays("Dec", iYear)

            End If

            ' Each later block adds its weekday's count for the month, so the order of the blocks
            ' does not change the totals.
            If chkTuesday.Checked Then

                nmondaynoJan = nmondaynoJan + NumTueDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumTueDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumTueDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumTueDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumTueDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumTueDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumTueDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumTueDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumTueDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumTueDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumTueDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumTueDays("Dec", iYear)


            End If

            If chkWendsday.Checked Then

                nmondaynoJan = nmondaynoJan + NumWedDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumWedDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumWedDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumWedDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumWedDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumWedDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumWedDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumWedDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumWedDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumWedDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumWedDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumWedDays("Dec", iYear)
            End If

            If chkThrusday.Checked Then

                nmondaynoJan = nmondaynoJan + NumThuDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumThuDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumThuDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumThuDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumThuDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumThuDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumThuDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumThuDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumThuDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumThuDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumThuDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumThuDays("Dec", iYear)


            End If

            If chkFriday.Checked Then

                nmondaynoJan = nmondaynoJan + NumFriDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumFriDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumFriDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumFriDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumFriDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumFriDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumFriDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumFriDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumFriDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumFriDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumFriDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumFriDays("Dec", iYear)

            End If

            If chkSaturday.Checked Then

                nmondaynoJan = nmondaynoJan + NumSatDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumSatDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumSatDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumSatDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumSatDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumSatDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumSatDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumSatDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumSatDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumSatDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumSatDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumSatDays("Dec", iYear)

            End If

            If chkSunday.Checked Then

                nmondaynoJan = nmondaynoJan + NumSunDays("Jan", iYear)
                nmondaynoFeb = nmondaynoFeb + NumSunDays("Feb", iYear)
                nmondaynoMar = nmondaynoMar + NumSunDays("Mar", iYear)

                nmondaynoApril = nmondaynoApril + NumSunDays("Apr", iYear)
                nmondaynoMay = nmondaynoMay + NumSunDays("May", iYear)
                nmondaynoJun = nmondaynoJun + NumSunDays("Jun", iYear)
                nmondaynoJuly = nmondaynoJuly + NumSunDays("Jul", iYear)
                nmondaynoAug = nmondaynoAug + NumSunDays("Aug", iYear)

                nmondaynoSep = nmondaynoSep + NumSunDays("Sep", iYear)
                nmondaynoOct = nmondaynoOct + NumSunDays("Oct", iYear)
                nmondaynoNov = nmondaynoNov + NumSunDays("Nov", iYear)
                nmondaynoDec = nmondaynoDec + NumSunDays("Dec", iYear)

            End If


            ' These twelve column names must exist in the target row's table; the assignments
            ' change the caller's row directly.
            drTargetDays("DaysJan") = nmondaynoJan
            drTargetDays("DaysFeb") = nmondaynoFeb
            drTargetDays("DaysMar") = nmondaynoMar
            drTargetDays("DaysApr") = nmondaynoApril
            drTargetDays("DaysMay") = nmondaynoMay
            drTargetDays("DaysJun") = nmondaynoJun
            drTargetDays("DaysJul") = nmondaynoJuly
            drTargetDays("DaysAug") = nmondaynoAug
            drTargetDays("DaysSep") = nmondaynoSep
            drTargetDays("DaysOct") = nmondaynoOct
            drTargetDays("DaysNov") = nmondaynoNov
            drTargetDays("DaysDec") = nmondaynoDec

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Counts the Mondays in one month. It builds the first of the month from text such as "Mar 1,
    ''' 2024", which the implicit String-to-Date conversion must be able to parse. It then moves
    ''' forward to the first Monday and steps a week at a time until the month changes.
    ''' </summary>
    Private Function NumMondays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_mondaysA As Integer

        '// First Weekday of month
        current_date = month_name & " 1, " & year_name

        ' Move to the first Monday.
        Select Case (Weekday(current_date) - 1)
            ' Weekday returns 1 for Sunday through 7 for Saturday, so the value minus 1 runs from
            ' 0 for Sunday to 6 for Saturday. Case 1 is already Monday and needs no move; each
            ' other case adds the days left until Monday. In March 2024 the 1st is a Friday, so
            ' case 5 adds 3 and lands on March 4.
            Case 1
            Case 2
                current_date = DateAdd("d", 6, current_date)
            Case 3
                current_date = DateAdd("d", 5, current_date)
            Case 4
                current_date = DateAdd("d", 4, current_date)
            Case 5
                current_date = DateAdd("d", 3, current_date)
            Case 6
                current_date = DateAdd("d", 2, current_date)
            Case 0
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Mondays until we change months.
        current_month = Month(current_date)
        ' The body runs before the test, so the start day is always counted; since that day lies
        ' within the month's first seven days, every month gives at least 4. For March 2024 the
        ' loop counts the 4th, 11th, 18th and 25th, and April 1 ends it, giving 4.
        Do
            num_mondaysA = num_mondaysA + 1
            ' "ww" adds one week, so each pass moves exactly seven days onto the same weekday.
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_mondaysA

    End Function

    ''' <summary>
    ''' Same method as NumMondays, aimed at Tuesday: case 2 needs no move and the other cases add
    ''' the days left until Tuesday. For March 2024, case 5 adds 4, giving the 5th, 12th, 19th and
    ''' 26th, so 4.
    ''' </summary>
    Private Function NumTueDays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_tueA As Integer

        ' Move to the first Tuesday.
        current_date = month_name & " 1, " & year_name
        Select Case (Weekday(current_date) - 1)
            Case 2
            Case 3
                current_date = DateAdd("d", 6, current_date)
            Case 4
                current_date = DateAdd("d", 5, current_date)
            Case 5
                current_date = DateAdd("d", 4, current_date)
            Case 6
                current_date = DateAdd("d", 3, current_date)
            Case 0
                current_date = DateAdd("d", 2, current_date)
            Case 1
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Tuesday until we change months.
        current_month = Month(current_date)
        Do
            num_tueA = num_tueA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_tueA


    End Function

    ''' <summary>
    ''' Same method, aimed at Wednesday: case 3 needs no move. For March 2024, case 5 adds 5, giving
    ''' the 6th, 13th, 20th and 27th, so 4.
    ''' </summary>
    Private Function NumWedDays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_WedsA As Integer

        '/ First Weekday of month
        current_date = month_name & " 1, " & year_name

        ' Move to the first Wednesday.
        Select Case (Weekday(current_date) - 1)
            Case 3
            Case 4
                current_date = DateAdd("d", 6, current_date)
            Case 5
                current_date = DateAdd("d", 5, current_date)
            Case 6
                current_date = DateAdd("d", 4, current_date)
            Case 0
                current_date = DateAdd("d", 3, current_date)
            Case 1
                current_date = DateAdd("d", 2, current_date)
            Case 2
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Wednesday until we change months.
        current_month = Month(current_date)
        Do
            num_WedsA = num_WedsA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_WedsA


    End Function

    ''' <summary>
    ''' Same method, aimed at Thursday: case 4 needs no move. For March 2024, case 5 adds 6, giving
    ''' the 7th, 14th, 21st and 28th, so 4.
    ''' </summary>
    Private Function NumThuDays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_ThuA As Integer
        current_date = month_name & " 1, " & year_name

        ' Move to the first Thursday
        Select Case (Weekday(current_date) - 1)
            Case 4
            Case 5
                current_date = DateAdd("d", 6, current_date)
            Case 6
                current_date = DateAdd("d", 5, current_date)
            Case 0
                current_date = DateAdd("d", 4, current_date)
            Case 1
                current_date = DateAdd("d", 3, current_date)
            Case 2
                current_date = DateAdd("d", 2, current_date)
            Case 3
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Thursdays until we change months.
        current_month = Month(current_date)
        Do
            num_ThuA = num_ThuA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_ThuA


    End Function

    ''' <summary>
    ''' Same method, aimed at Friday: case 5 needs no move. March 2024 starts on a Friday, so the
    ''' 1st, 8th, 15th, 22nd and 29th give 5.
    ''' </summary>
    Private Function NumFriDays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_fridaysA As Integer

        ' First Weekday of month
        current_date = month_name & " 1, " & year_name

        ' Move to the first Friday.
        Select Case (Weekday(current_date) - 1)
            Case 5
            Case 6
                current_date = DateAdd("d", 6, current_date)
            Case 0
                current_date = DateAdd("d", 5, current_date)
            Case 1
                current_date = DateAdd("d", 4, current_date)
            Case 2
                current_date = DateAdd("d", 3, current_date)
            Case 3
                current_date = DateAdd("d", 2, current_date)
            Case 4
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Fridays until we change months.
        current_month = Month(current_date)
        Do
            num_fridaysA = num_fridaysA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_fridaysA


    End Function

    ''' <summary>
    ''' Same method, aimed at Saturday: case 6 needs no move. For March 2024, case 5 adds 1, giving
    ''' the 2nd, 9th, 16th, 23rd and 30th, so 5.
    ''' </summary>
    Private Function NumSatDays(ByVal month_name As String, ByVal year_name As String) As Integer
        Dim current_date As Date
        Dim current_month As Integer
        Dim num_SatsA As Integer

        current_date = month_name & " 1, " & year_name

        ' Move to the first Saturday.
        Select Case (Weekday(current_date) - 1)
            Case 6
            Case 0
                current_date = DateAdd("d", 6, current_date)
            Case 1
                current_date = DateAdd("d", 5, current_date)
            Case 2
                current_date = DateAdd("d", 4, current_date)
            Case 3
                current_date = DateAdd("d", 3, current_date)
            Case 4
                current_date = DateAdd("d", 2, current_date)
            Case 5
                current_date = DateAdd("d", 1, current_date)

        End Select

        ' Count the Saturdays until we change months.
        current_month = Month(current_date)
        Do
            num_SatsA = num_SatsA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_SatsA


    End Function

    ''' <summary>
    ''' Same method, aimed at Sunday: case 0 needs no move. For March 2024, case 5 adds 2, giving
    ''' the 3rd, 10th, 17th, 24th and 31st, so 5.
    ''' </summary>
    Private Function NumSunDays(ByVal month_name As String, ByVal year_name As String) As Integer

        Dim current_date As Date
        Dim current_month As Integer
        Dim num_SundaysA As Integer


        current_date = month_name & " 1, " & year_name

        ' Move to the first Sunday
        Select Case (Weekday(current_date) - 1)
            Case 0
            Case 1
                current_date = DateAdd("d", 6, current_date)
            Case 2
                current_date = DateAdd("d", 5, current_date)
            Case 3
                current_date = DateAdd("d", 4, current_date)
            Case 4
                current_date = DateAdd("d", 3, current_date)
            Case 5
                current_date = DateAdd("d", 2, current_date)
            Case 6
                current_date = DateAdd("d", 1, current_date)
        End Select

        ' Count the Sundays until we change months.
        current_month = Month(current_date)
        Do
            num_SundaysA = num_SundaysA + 1
            current_date = DateAdd("ww", 1, current_date)
        Loop While Month(current_date) = current_month
        Return num_SundaysA


    End Function

    ''' <summary>
    ''' Writes the day rows, then the monthly counts, then closes; both steps read the boxes rather
    ''' than each other's output. If the count step throws, for example because TargetDay was never
    ''' called, the form stays open but the tblWorkingDay changes have already been made.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        CreateWorkigDays()
        ApplyNoofDaysforCompanyLevel()
        Me.Close()
    End Sub


End Class
