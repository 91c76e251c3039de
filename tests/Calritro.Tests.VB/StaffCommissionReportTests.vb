Option Compare Text

''' <summary>
''' The Accounts band's staff commission reports (Calritro.View.StaffCommission.dll, loaded by name),
''' with the staff commission module on (setting 118): the report runs StaffCommissionGPBreakDownReport
''' and shows the stand-in's rows.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Clicks sButton (right iFunctionID) on the Accounts band, then Run Report on the report sForm
    ''' it opened: the grid's rows as "EmployeeName ProductName" (Nothing when no report opened),
    ''' and in sEmployee the employee its combo shows, if it has one.
    ''' </summary>
    Private Shared Function RunStaffCommissionReport(ByVal iFunctionID As Integer, ByVal sButton As String, ByVal sForm As String, ByRef sEmployee As String, ByVal lstErrors As List(Of Exception), ByRef lstMessages As List(Of String)) As List(Of String)
        Dim lstRows As List(Of String) = Nothing
        Dim sShown As String = Nothing
        Dim dsServer As DataSet = MainWindowData({iFunctionID, 2005}, False)
        Dim drSetting As DataRow = dsServer.Tables("tblSystemSetting").NewRow()
        drSetting("SystemSettingID") = 118
        drSetting("Name") = "Staff commission"
        drSetting("Value") = "True"
        dsServer.Tables("tblSystemSetting").Rows.Add(drSetting)
        lstMessages = RunMain(dsServer, lstErrors,
            Sub(oMain)
                Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                oBar.ActiveBand = oMain.Controls.Find("NaviBandAccounts", True)(0)
                oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find(sButton, True)(0), Button).PerformClick))
            End Sub,
            Sub(oMain)
                Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = sForm)
                If frm Is Nothing Then Exit Sub
                sShown = frm.Controls.Find("cmbEmployee", True).Select(Function(c) c.Text).FirstOrDefault()
                CType(frm.Controls.Find("bttSearch", True)(0), Button).PerformClick()
                Dim dgv As DataGridView = CType(frm.Controls.Find("dgvReport", True)(0), DataGridView)
                lstRows = dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("EmployeeName").Value) & " " & CStr(r.Cells("ProductName").Value)).ToList()
            End Sub)
        sEmployee = sShown
        Return lstRows
    End Function

    <Fact>
    Public Sub MainWindow_StaffCommissionSummaryReportShowsTheServersBreakDown()
        Dim lstErrors As New List(Of Exception)
        Dim lstMessages As List(Of String) = Nothing
        Dim lstRows As List(Of String) = RunStaffCommissionReport(2087, "btnStaffCommissionSummeryReport", "frmStaffCommissionSummaryReport", Nothing, lstErrors, lstMessages)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal({"System Administrator Charger"}, lstRows)
    End Sub

    <Fact>
    Public Sub MainWindow_StaffCommissionEmployeeDetailReportShowsTheSignedInEmployeesBreakDown()
        Dim lstErrors As New List(Of Exception)
        Dim lstMessages As List(Of String) = Nothing
        Dim sEmployee As String = Nothing
        Dim lstRows As List(Of String) = RunStaffCommissionReport(2088, "btnStaffCommissionEmployeeDetailReport", "frmStaffCommissionEmployeeDetailReport", sEmployee, lstErrors, lstMessages)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("System Administrator", sEmployee)
        Assert.Equal({"System Administrator Charger"}, lstRows)
    End Sub

End Class
