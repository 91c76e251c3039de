Option Compare Text

Partial Public Class frmTarget
    Inherits frmBase

#Region "Enumerations"
    Enum DataSetType As Integer
        Company = 1
        Site = 2
        Employee = 3
    End Enum
    Enum TargetType As Integer
        GPTarget = 1
        ConnectionTarget = 2
    End Enum
#End Region
#Region "Class Level Variables"
#End Region
#Region "Private Methods"

    ''' <summary>
    ''' The three datasets must already be loaded, with tables tblCompanyChannelTarget,
    ''' tblSiteChannelTarget and tblEmployeeTarget, each with a TotalTarget column. Each pair of
    ''' radio buttons ends with exactly one checked.
    ''' </summary>
    Private Sub SetOptionButtons()
        If mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Rows.Count > 0 Then
            ' A null TotalTarget counts as zero, so only a positive stored total selects
            ' proportional split. A zero or null total, or no rows at all, selects equal split.
            ' IIf keeps DBNull away from the comparison with 0.
            If (IIf(IsDBNull(mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Rows(0).Item("TotalTarget")), 0, mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Rows(0).Item("TotalTarget")) > 0) Then
                Me.rbtnCompanyEqual.Checked = False
                Me.rbtnCompanyLevelPropotion.Checked = True
            Else
                Me.rbtnCompanyEqual.Checked = True
                Me.rbtnCompanyLevelPropotion.Checked = False
            End If
        Else
            Me.rbtnCompanyEqual.Checked = True
            Me.rbtnCompanyLevelPropotion.Checked = False
        End If
        ' Site and employee choices read the first row (index 0), as the company choice does.
        If mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows.Count > 0 Then
            If (IIf(IsDBNull(mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows(0).Item("TotalTarget")), 0, mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows(0).Item("TotalTarget")) > 0) Then
                Me.rbtnSitePropotioanlly.Checked = True
                Me.rbtnSiteEqually.Checked = False
            Else
                Me.rbtnSitePropotioanlly.Checked = False
                Me.rbtnSiteEqually.Checked = True
            End If
        Else
            Me.rbtnSitePropotioanlly.Checked = False
            Me.rbtnSiteEqually.Checked = True
        End If
        If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
            If (IIf(IsDBNull(mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows(0).Item("TotalTarget")), 0, mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows(0).Item("TotalTarget")) > 0) Then
                Me.rbtnEmployeePropotionally.Checked = True
                Me.rbtnEqually.Checked = False
            Else
                Me.rbtnEmployeePropotionally.Checked = False
                Me.rbtnEqually.Checked = True
            End If
        Else
            Me.rbtnEmployeePropotionally.Checked = False
            Me.rbtnEqually.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Counts the Mondays in a month. The month and year strings must join into text that CDate can
    ''' read in the current culture, or an InvalidCastException is thrown. The result is always 4 or
    ''' 5. For example, a 31-day month starting on a Saturday has its first Monday on the 3rd,
    ''' giving the 3rd, 10th, 17th, 24th and 31st, so 5.
    ''' </summary>
    Private Function NumMondays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Monday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            ' Weekday with Sunday as first day gives 1 to 7, so after subtracting 1 Sunday is 0
            ' and Saturday is 6. Each case adds the days left until the wanted weekday, never more
            ' than 6, so the first hit is still in the same month.
            Case 1 ' The first day is Monday. Do nothing.
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Monday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        ' The shift from the 1st is at most 6 days, so this is the month that was asked for. The
        ' loop counts before it tests, which is right because the first Monday always lies in the
        ' month.
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Mondays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Monday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month

        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with the offsets rotated so a month starting on Tuesday needs no
    ''' shift. The result is 4 or 5.
    ''' </summary>
    Private Function NumTueDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Tuesday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 2 ' The first day is Tuesday. Do nothing.
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Tuesday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Tuesdays.
            num_mondays = num_mondays + 1
            ' Advance date_temp to the
            ' next Tuesday.
            date_temp = DateAdd("ww", 1, date_temp)
            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month
        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with Wednesday as the weekday that needs no shift. The result is
    ''' 4 or 5.
    ''' </summary>
    Private Function NumWedDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Wednesday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 3 ' The first day is Wednesday. Do nothing.
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Wednesday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Wednesdays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Wednesday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month
        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with Thursday as the weekday that needs no shift. The result is 4
    ''' or 5.
    ''' </summary>
    Private Function NumThuDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Thursday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 4 ' The first day is Thursday. Do nothing.
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Thursday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Thursdays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Thursday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month
        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with Friday as the weekday that needs no shift. The result is 4
    ''' or 5.
    ''' </summary>
    Private Function NumFriDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Friday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 5 ' The first day is Friday. Do nothing.
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Friday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Fridays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Friday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month

        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with Saturday as the weekday that needs no shift. The result is 4
    ''' or 5.
    ''' </summary>
    Private Function NumSatDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        'Get the first date of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Saturday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 6 ' The first day is Saturday. Do nothing.
            Case 0 ' The first day is Sunday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Saturday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Saturdays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Saturday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month

        Return num_mondays
    End Function
    ''' <summary>
    ''' Same method as NumMondays, with Sunday as the weekday that needs no shift. The result is 4
    ''' or 5.
    ''' </summary>
    Private Function NumSunDays(ByVal month_name As String, ByVal year_name As String) As Integer
        'First we need to find what the day is on the first of the month.
        Dim date_temp As Date = CDate(month_name & " 1, " & year_name)

        ' Use the weekday of the first day to adjust date_temp up to the first Sunday.
        Select Case Weekday(date_temp, FirstDayOfWeek.Sunday) - 1
            Case 0 ' The first day is Sunday. Do nothing.
            Case 1 ' The first day is Monday.
                date_temp = DateAdd("d", 6, date_temp)
            Case 2 ' The first day is Tuesday.
                date_temp = DateAdd("d", 5, date_temp)
            Case 3 ' The first day is Wednesday.
                date_temp = DateAdd("d", 4, date_temp)
            Case 4 ' The first day is Thursday.
                date_temp = DateAdd("d", 3, date_temp)
            Case 5 ' The first day is Friday.
                date_temp = DateAdd("d", 2, date_temp)
            Case 6 ' The first day is Saturday.
                date_temp = DateAdd("d", 1, date_temp)
        End Select

        ' Now the date_temp is the first Sunday of the month.
        ' Increment date_temp a week at a time. Count the
        ' number of weeks until we change months.
        Dim num_mondays As Integer = 0
        Dim start_month As Integer = Month(date_temp)
        Do
            ' Increment the number of Sundays.
            num_mondays = num_mondays + 1

            ' Advance date_temp to the
            ' next Sunday.
            date_temp = DateAdd("ww", 1, date_temp)

            ' Stop if we have changed months.
        Loop While Month(date_temp) = start_month

        Return num_mondays
    End Function
    Private Sub SetGroupBoxDescription()
        ' SelectedItem must not be Nothing, or ToString throws a NullReferenceException, so call
        ' this only after a year is selected.
        GroupBox2.Text = "Company Target – Monthly Breakdown for " + cmbYears.SelectedItem.ToString
    End Sub
    ''' <summary>
    ''' Backspace is the only control key let through, so Ctrl+C, Ctrl+V and similar keys are
    ''' blocked too. txtCompanyTargetConnection_KeyPress lets every control character through
    ''' instead.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Only allow digits and backspace.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub
    Private Sub dgvCompany_EditingControlShowing( _
        ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Try
            If TypeOf e.Control Is TextBox Then
                Dim txt_box As TextBox = TryCast(e.Control, TextBox)
                ' Eight digits cap a cell at 99,999,999.
                txt_box.MaxLength = 8
                ' The grid reuses one editing TextBox across cells, so removing the handler before
                ' adding it keeps exactly one attached. Without this, every edit would add another
                ' copy. The filter then applies to every text cell in the grid, not just some
                ' columns.
                RemoveHandler txt_box.KeyPress, AddressOf textBox_KeyPress
                AddHandler txt_box.KeyPress, AddressOf textBox_KeyPress
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Event Handlers"
    Private Sub txtCompanyTargetConnection_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompanyTargetConnection.KeyPress
        If (Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar))) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This runs before every paint of a row, so each row's height is recomputed to fit its content
    ''' on each repaint.
    ''' </summary>
    Private Sub dgvSite_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles dgvSite.RowPrePaint
        dgvSite.AutoResizeRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Same per-row resize as dgvSite.
    ''' </summary>
    Private Sub dgvEmployee_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles dgvEmployee.RowPrePaint
        dgvEmployee.AutoResizeRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Validated fires when focus leaves the combo box and validation passes, not on each selection
    ''' change. The title therefore updates only after the user moves on.
    ''' </summary>
    Private Sub cmbYears_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYears.Validated
        SetGroupBoxDescription()
    End Sub
    ''' <summary>
    ''' Same per-row resize as dgvSite.
    ''' </summary>
    Private Sub dgvCompany_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvCompany.RowPrePaint
        dgvCompany.AutoResizeRow(e.RowIndex)
    End Sub
#End Region
End Class
