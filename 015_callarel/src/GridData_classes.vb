' Property-spec event delegate plus enums for recurring schedules: frequency, weekday bits, and
' the occurrence and day within a month.
Imports System.Windows.Forms

Public Delegate Sub PropertySpecEventHandler(sender As Object, e As PropertySpecEventArgs)

#Region "Enums"

Public Enum Occurs As Integer
    Daily = 4
    Weekly = 8
    Monthly = 16
End Enum

Public Enum WeeklyFrequencyIntervals As Short
    ''' <summary>
    ''' Weekdays are single bits with Sunday lowest, so they combine with Or: Monday Or Friday =
    ''' &amp;H22.
    ''' </summary>
    Monday = &H2
    Tuesday = &H4
    Wednesday = &H8
    Thursday = &H10
    Friday = &H20
    Saturday = &H40
    Sunday = &H1
End Enum

Public Enum StartDays As Integer
    First = &H1
    Second = &H2
    Third = &H4
    Forth = &H8
    Last = &H10
End Enum

Public Enum MonthlyFrequencyInterval As Integer
    ''' <summary>
    ''' These are plain ordinals 1 to 5, not bits, so unlike StartDays they cannot be combined.
    ''' </summary>
    First = &H1
    Second = &H2
    Third = &H3
    Forth = &H4
    Last = &H5
End Enum

Public Enum MonthlyFrequencyFullIntervals As Short
    Sunday = &H1
    Monday = &H2
    Tuesday = &H3
    Wednesday = &H4
    Thursday = &H5
    Friday = &H6
    Saturday = &H7
    Day = &H8
    Weekday = &H9
    Weekend = &HA

End Enum

#End Region
