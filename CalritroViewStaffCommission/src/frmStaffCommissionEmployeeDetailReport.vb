Imports Calritro.View.Common

''' <summary>
''' Staff commission employee detail report: the summary report (StaffCommissionGPBreakDownReport)
''' in its detail view, of one employee's sales between two dates, all products. The employee combo
''' lists the server's employees (EmployeeList) and starts on the signed-in one. The main window
''' opens it from Calritro.View.StaffCommission.dll by name (setting 118).
''' </summary>
Public Class frmStaffCommissionEmployeeDetailReport

    ''' <summary>The report's employee detail view; the code never states the number, so it is picked here.</summary>
    Private Const VIEW_MODE_EMPLOYEE_DETAIL As Integer = 2

    Protected Overrides ReadOnly Property ViewMode() As Integer
        Get
            Return VIEW_MODE_EMPLOYEE_DETAIL
        End Get
    End Property

    ''' <summary>The employee picked; with none listed, the signed-in one.</summary>
    Protected Overrides Function ReportEmployeeID() As Integer
        If cmbEmployee.SelectedValue IsNot Nothing Then Return CInt(cmbEmployee.SelectedValue)
        Return CInt(Com.EmployeeID)
    End Function

    Private Sub frmStaffCommissionEmployeeDetailReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsEmployee As New DataSet
            dsEmployee.Merge(Calritro.View.Common.Common.oWS.EmployeeList(Com.DealerCode))
            With cmbEmployee
                .DisplayMember = "FullName"
                .ValueMember = "EmployeeID"
                .DataSource = dsEmployee.Tables("tblEmployee")
                .SelectedValue = CInt(Com.EmployeeID)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
