''' <summary>
''' Loads Notifier.ico from the application base directory into icon1; Notify then assigns that icon
''' to ntiIcon, sets its text and makes it visible.
''' </summary>
Public Class cNotify
    Public Sub SetNotificationValues()
        Try

            Dim _strlist() As String
            ' When the base directory ends with a separator the last split element is empty, so
            ' X:\App\ becomes X:\App\Notifier.ico.
            _strlist = (AppDomain.CurrentDomain.BaseDirectory).Split("\")
            _strlist(_strlist.GetUpperBound(0)) = "Notifier.ico"
            Dim _path As String = String.Join("\", _strlist) 'rebuild the path with the icon file name
            icon1 = New System.Drawing.Icon(_path)
            ntiIcon.Icon = icon1
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact.
            Throw
        End Try
    End Sub

    Public Shared Function Notify(Optional ByVal strDisplayBaloon As String = "", Optional ByVal intIconIndex As Integer = 0)
        Try
            ' Index 0 assigns icon1; any other index leaves the current icon as it is.
            Select Case intIconIndex
                Case 0
                    ntiIcon.Icon = icon1
                Case Else
            End Select
            ' Text is cut to its first 63 characters.
            ntiIcon.Text = Microsoft.VisualBasic.Left(strDisplayBaloon, 63)
            ntiIcon.Visible = True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
