Option Compare Text

Imports Guifreaks.NavigationBar

' TEMPORARY (hmain): members that frmMain's pieces in the build call and that stand in pieces still
' out (frmMain.6.vb CheckSecurityRights, frmMain.13.vb GetClientReducionHeight, frmMain.14.vb
' lnkMessageNew_1_LinkClicked, frmMain.21.vb ShowNotificationAlerts), and the task
' link (frmMain.Events' own waits on frmTasks): they wait on screens of other areas. Same behaviour as
' those pieces; delete this file when they come in.
Partial Public Class frmMain

    Private Sub CheckSecurityRights(ByVal Btn As Control, ByVal RightID As Integer)
        Btn.Visible = EmployeeAccessPermited(RightID, False)
        If RightID = 164 AndAlso (cSession.CompanyData.Tables("tblCompany").Columns("bMarketing") Is Nothing OrElse CBool(cSession.CompanyData.Tables("tblCompany").Rows(0)("bMarketing")) = False) Then Btn.Visible = False
        If RightID = 323 AndAlso (cSession.CompanyData.Tables("tblCompany").Columns("bDefectItemManagement") Is Nothing OrElse CBool(cSession.CompanyData.Tables("tblCompany").Rows(0)("bDefectItemManagement")) = False) Then Btn.Visible = False
    End Sub

    Private Sub ShowNotificationAlerts()
    End Sub

    Private Sub lnkTask_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lnkMessageNew_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Function GetClientReducionHeight(ByVal NaviGroupItems As List(Of NaviGroup)) As Integer
        Dim iDoDoubling As Integer = 0
        For Each ngi As NaviGroup In NaviGroupItems
            If ngi.Visible Then iDoDoubling += 20
        Next
        If iDoDoubling > 0 Then Return iDoDoubling - 20
        Return 0
    End Function
End Class
