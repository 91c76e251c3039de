Partial Public Class frmProspectMaintenancePlan

    ''' <summary>
    ''' The day of the month a schedule starts on (1 to 5), listed by name in cbDayStart; not the
    ''' bit flags of the global StartDays.
    ''' </summary>
    Private Enum StartDays As Integer
        Day1 = 1
        Day2 = 2
        Day3 = 3
        Day4 = 4
        Day5 = 5
    End Enum

End Class
