Imports Calritro.View.Common

''' <summary>
''' Staff commission summary report: the staff commission and GP of every employee between two dates
''' (StaffCommissionGPBreakDownReport in its summary view, all employees and products), shown in the
''' grid as the server returns it. The main window opens it from Calritro.View.StaffCommission.dll by
''' name (setting 118).
''' </summary>
Public Class frmStaffCommissionSummaryReport
    Public Com As New cCommon

    ''' <summary>The report's summary view; the code never states the number, so it is picked here.</summary>
    Private Const VIEW_MODE_SUMMARY As Integer = 1

    ''' <summary>The report's view: the summary of all employees.</summary>
    Protected Overridable ReadOnly Property ViewMode() As Integer
        Get
            Return VIEW_MODE_SUMMARY
        End Get
    End Property

    ''' <summary>The employee the report is of: 0, all of them.</summary>
    Protected Overridable Function ReportEmployeeID() As Integer
        Return 0
    End Function

    Private Sub frmStaffCommissionSummaryReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dtpFromDate.Value = New Date(Now.Year, Now.Month, 1)
            dtpToDate.Value = Now
            mCommon.GridStyling(dgvReport)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub bttSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ds As DataSet = Calritro.View.Common.Common.oWS.StaffCommissionGPBreakDownReport(dtpFromDate.Value.Date, dtpToDate.Value.Date, ViewMode, ReportEmployeeID(), CInt(Com.EmployeeID), 0, Com.DealerCode)
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then
                MessageBox.Show("Service not returning any data", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dgvReport.DataSource = ds.Tables(0)
            For Each col As DataGridViewColumn In dgvReport.Columns
                col.Visible = Not col.Name.EndsWith("ID")
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bttClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttClose.Click
        Me.Close()
    End Sub
End Class
