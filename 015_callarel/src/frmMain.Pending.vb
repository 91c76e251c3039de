Option Compare Text

Imports Guifreaks.NavigationBar

' TEMPORARY (hmain): members of frmMain pieces that are not in the build yet (frmMain.6.vb,
' frmMain.21.vb) and the task/message links, so that the main window compiles while the screens
' those pieces open are brought in. Deleted when the pieces land.
Partial Public Class frmMain

    Private Sub CheckSecurityRights(ByVal Btn As Control, ByVal RightID As Integer)
        Btn.Visible = EmployeeAccessPermited(RightID, False)
    End Sub

    Private Sub ShowNotificationAlerts()
    End Sub

    Private Sub lnkTask_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lnkMessageNew_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    ''' <summary>
    ''' The height the other groups of a band take when one of them is expanded: the headers of the
    ''' other visible groups.
    ''' </summary>
    Private Function GetClientReducionHeight(ByVal NaviGroupItems As List(Of NaviGroup)) As Integer
        Dim iVisible As Integer = 0
        For Each oNaviGroup As NaviGroup In NaviGroupItems
            If oNaviGroup.Visible Then iVisible += 1
        Next
        If iVisible = 0 Then Return 0
        Return (iVisible - 1) * NaviGroupItems(0).Padding.Top + 2
    End Function
End Class
