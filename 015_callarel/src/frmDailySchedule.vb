' Shows and edits one daily schedule record for the current session's dealer code. On load it
' fetches a DataSet from Common.oWS.ScheduleList. It then copies the first row of tblSchedule into
' the controls, or fills in defaults when the table has no rows. OK validates the duration, writes
' the controls back into that row and sends the DataSet to ScheduleSave. It then shows whatever
' DataSet comes back. The mdsSchedule field is the shared state, so LoadSchedule must run before
' ShowSchedule or SetData touch it.
Imports Calritro.View.Common

Public Class frmDailySchedule
    ''' <summary>
    ''' Only row 0 of this DataSet's tblSchedule table is ever read or written.
    ''' </summary>
    Private mdsSchedule As DataSet

    ''' <summary>
    ''' A failure while loading or showing is reported in a message box and the form stays open with
    ''' the controls as they were.
    ''' </summary>
    Private Sub frmScheduleStockHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadSchedule()
            ShowSchedule()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' OkOnly adds zero to the style, so the dialog is a Yes/No question, and No leaves
            ' without saving.
            If mCommon.MsgBox("Are you sure you want to save?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.OkOnly, "calritro connect") = DialogResult.No Then
                Exit Sub
            End If
            Save()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub txtDuration_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDuration.KeyPress
        ' A key is discarded unless it is a digit or Backspace, so typed input never contains
        ' signs or decimal points.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) 
    End Sub

#Region "Private Methods"

    Private Sub LoadSchedule()
        Try
            mdsSchedule = New DataSet
            ' The empty DataSet made above is replaced by the one returned for the dealer code.
            mdsSchedule = Common.oWS.ScheduleList(cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ShowSchedule()
        Try
            ' This expects the returned DataSet to contain a table named tblSchedule, and an empty
            ' table means no schedule has been saved yet.
            If mdsSchedule.Tables("tblSchedule").Rows.Count > 0 Then
                Dim drRow As DataRow = mdsSchedule.Tables("tblSchedule").Rows(0)
                txtName.Text = CType(drRow.Item("ScheduleName"), String)
                dtpTime.Value = CType(drRow.Item("ScheduleTime"), Date)
                chkActive.Checked = CType(drRow.Item("bActive"), Boolean)
                txtDuration.Text = CType(drRow.Item("Duration"), String)
            Else
                txtName.Text = cSession.DealerCode & "_DailySchedule"
                ' Only the time part matters here, and this gives midnight on the current date.
                dtpTime.Value = Date.Parse("0:00")
                chkActive.Checked = False
                txtDuration.Text = CStr(30)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Save()
        Try
            ' Validate shows its own message, so a failed check simply ends the save silently.
            If Not Validate() Then
                Exit Sub
            End If
            SetData()
            Dim mdsRet As New DataSet
            mdsRet = Common.oWS.ScheduleSave(mdsSchedule, cSession.DealerCode)

            ' When Nothing comes back, mdsSchedule keeps the edited row and no message is shown.
            If Not mdsRet Is Nothing Then
                mCommon.MsgBox("Successfully Updated.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                mdsSchedule = New DataSet
                mdsSchedule = mdsRet
                ShowSchedule()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetData()
        Try
            Dim drRow As DataRow
            ' An existing row is edited in place, and the created employee ID is overwritten with
            ' the current employee as well.
            If mdsSchedule.Tables("tblSchedule").Rows.Count > 0 Then
                drRow = mdsSchedule.Tables("tblSchedule").Rows(0)
                drRow.Item("ScheduleName") = txtName.Text
                drRow.Item("ScheduleTime") = dtpTime.Value
                drRow.Item("bActive") = chkActive.Checked
                drRow.Item("Duration") = txtDuration.Text
                drRow.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else
                drRow = mdsSchedule.Tables("tblSchedule").NewRow
                drRow.Item("ScheduleName") = txtName.Text
                drRow.Item("ScheduleTime") = dtpTime.Value
                drRow.Item("bActive") = chkActive.Checked
                drRow.Item("Duration") = txtDuration.Text
                drRow.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' After the row is added, a later SetData call updates this row instead of adding
                ' a second one.
                mdsSchedule.Tables("tblSchedule").Rows.Add(drRow)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function Validate() As Boolean
        Try
            If txtDuration.Text.Length <= 0 Then
                mCommon.MsgBox("Please enter duration.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Return False
            End If

            ' For example, "000" converts to 0 and is rejected while "45" passes, and text CDbl
            ' cannot convert falls to the Catch and also returns False.
            If CDbl(txtDuration.Text) = 0 Then
                mCommon.MsgBox("Duration cannot be zero.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Return False
            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Return False
        End Try
    End Function
#End Region
End Class
