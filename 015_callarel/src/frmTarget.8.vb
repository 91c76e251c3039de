' Drives the employee target grid and the buttons that distribute and save targets on this form.
' Clicking or right-clicking a month cell loads the shared ofrmTargetAdvanceSettings instance with
' the row, month and target type, and the context menu item then opens that form. Clicking the
' days column opens a fresh frmTargetDays for the row. btnApply pushes company figures down to
' company, site and optionally employee level. btnSiteReset rescales or evenly re-spreads site
' rows against the company totals it kept from its previous run in
' mdecCompanyLevelTotalTargetForSite and mdecCompanyLevelTotalTargetForSiteConnection.
Option Compare Text
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Calritro.View.Common

Partial Public Class frmTarget
    Inherits frmBase

    ''' <summary>
    ''' Only columns 0 to 12 of data rows get cmsMenu; header rows and columns 13 and above get no
    ''' menu. The settings form is loaded before the menu appears so TestToolStripMenuItem_Click can
    ''' open it.
    ''' </summary>
    Private Sub dgvEmployee_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgvEmployee.CellContextMenuStripNeeded
        Try

            Dim cmEmp As CurrencyManager = BindingContext(CType(dgvEmployee.DataSource, DataView))
            If e.ColumnIndex < 13 And e.RowIndex >= 0 And e.ColumnIndex > -1 Then
                e.ContextMenuStrip = cmsMenu
                cmsMenu.Items.Item(0).Enabled = True
                If e.RowIndex > -1 Then


                    ' A right-click alone leaves the current cell where it was, so the clicked
                    ' cell is selected and made current by hand.
                    dgvEmployee.ClearSelection()
                    dgvEmployee.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True

                    dgvEmployee.CurrentRow.Selected = False
                    ' CurrentCell must move before cmEmp.Current is read below, or Target would
                    ' receive the previously current row instead of the right-clicked one.
                    dgvEmployee.CurrentCell = dgvEmployee.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    dgvEmployee.Refresh()

                    ofrmTargetAdvanceSettings.ObjectTypeID = 1 'Employee
                    ' Month is the column index itself: column 1 gives 1 through column 12 giving
                    ' 12, and column 0 passes 0.
                    ofrmTargetAdvanceSettings.Month = e.ColumnIndex
                    ' Only the header text before the first space is kept, so a header "AB CD"
                    ' gives "AB"; a header with no value throws and is reported by the Catch.
                    ofrmTargetAdvanceSettings.OwnerName = dgvEmployee.Rows(e.RowIndex).HeaderCell.Value.ToString.Split(" ")(0)
                    ofrmTargetAdvanceSettings.Target(CType(cmEmp.Current, DataRowView).Row)
                    ' TargetType is read from the grid cell; the menu item only opens the form
                    ' when it is 1.
                    ofrmTargetAdvanceSettings.TargetType = CInt(dgvEmployee.Rows(e.RowIndex).Cells("TargetType").Value)
                End If
            End If
            ' Column 0 still gets the menu, but this runs after the Enabled = True above, so its
            ' first item ends up disabled.
            If e.ColumnIndex = 0 Then
                cmsMenu.Items.Item(0).Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        Try
            ' The grid handlers set ObjectTypeID to 1, so a nonzero value means a row has been
            ' loaded; rows whose TargetType is not 1 never open the form.
            If ofrmTargetAdvanceSettings.ObjectTypeID <> 0 AndAlso ofrmTargetAdvanceSettings.TargetType = 1 Then
                ofrmTargetAdvanceSettings.StartPosition = FormStartPosition.CenterParent
                ' Shown modally and kept, so the same instance is reused and reloaded for every
                ' row.
                ofrmTargetAdvanceSettings.ShowDialog()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Left-click handler: column 13 opens the days dialog, and columns 1 to 12 load the settings
    ''' form without showing it.
    ''' </summary>
    Private Sub dgvEmployee_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEmployee.CellClick
        Try
            If Not dgvEmployee.DataSource Is Nothing Then
                Dim cmEmp As CurrencyManager = BindingContext(CType(dgvEmployee.DataSource, DataView))
                ' A new frmTargetDays is built on every click, whatever the column, and disposed
                ' below whether or not it was shown.
                Dim ofrmTargetDays As New frmTargetDays(mdsWorkingDays)

                If e.ColumnIndex = 13 Then
                    If e.RowIndex > -1 Then

                        ofrmTargetDays.ObjectTypeID = 1  'Employee
                        ' Unlike the right-click handler, this one never sets CurrentCell and
                        ' relies on cmEmp.Current as the grid left it.
                        ofrmTargetDays.OwnerID = CType(cmEmp.Current, DataRowView)("OwnerID")
                        ' The row is handed over before SetWorkingDays and ShowDialog run on it.
                        ofrmTargetDays.TargetDay(CType(cmEmp.Current, DataRowView).Row)
                        ofrmTargetDays.SetWorkingDays()
                        ofrmTargetDays.ShowDialog()
                    End If
                End If
                ofrmTargetDays.Dispose()
                ' Column 0 and column 13 do not reach this, so a left-click there leaves the
                ' previously loaded row's settings in place.
                If e.ColumnIndex > 0 And e.ColumnIndex < 13 Then
                    If e.RowIndex > -1 Then

                        ofrmTargetAdvanceSettings.ObjectTypeID = 1 'Employee
                        ofrmTargetAdvanceSettings.Month = e.ColumnIndex
                        ofrmTargetAdvanceSettings.OwnerName = dgvEmployee.Rows(e.RowIndex).HeaderCell.Value.ToString.Split(" ")(0)
                        ofrmTargetAdvanceSettings.Target(CType(cmEmp.Current, DataRowView).Row)
                        ofrmTargetAdvanceSettings.TargetType = CInt(dgvEmployee.Rows(e.RowIndex).Cells("TargetType").Value)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvEmployee_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvEmployee.CellValidating
        Dim dgvCell As DataGridViewCell
        dgvCell = dgvEmployee(e.ColumnIndex, e.RowIndex)

        ' Exceptions here are swallowed with no message, unlike the other handlers.
        Try
            ' Only a cell being edited is touched; e.Cancel is never set, so this handler never
            ' stops the user leaving a cell.
            If dgvCell.IsInEditMode Then
                Dim txtControls As Control = dgvEmployee.EditingControl
                Dim len As Integer = txtControls.Text.Length
                ' Everything from the first "." on is dropped, e.g. "12.75" becomes "12" and ".5"
                ' becomes an empty string.
                Dim pnt As Integer = txtControls.Text.IndexOf(".")
                Dim NewValue As String

                If pnt <> -1 Then
                    NewValue = txtControls.Text.Remove(pnt, len - pnt)
                Else
                    NewValue = txtControls.Text
                End If


                ' Option Compare Text makes this match column names without regard to case.
                ' Non-month columns keep their decimals because their text is never written back.
                Select Case dgvEmployee.Columns(e.ColumnIndex).Name
                    Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                        ' The cleaned text replaces the editor text before the edit is committed,
                        ' so the cleaned value is the one parsed into the cell.
                        txtControls.Text = CleanInputNumber(NewValue)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' The year and channel come straight from the two combo boxes' current selections.
            SaveTarget(cmbYears.SelectedItem, cmbChannel.SelectedValue)
            ' Reached only when SaveTarget returns without throwing, so a failed save leaves
            ' mbChanges as it was.
            mbChanges = False
            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
            SetOptionButtons()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is restored on both the success and the error path.
            Me.Cursor = Cursors.Default
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub tpEmployee_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpEmployee.Enter
        ' The column styles are rebuilt every time the employee tab is entered.
        CreateEmployeeGridColumnStyle()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Dim intResult As Integer
            Dim intCompanyConnection As Decimal
            Dim decCompanyTarget As Decimal


            ' Yes distributes to company, sites and employees; No to company only; Cancel applies
            ' nothing.
            intResult = Windows.Forms.MessageBox.Show("You can also apply this distribution of the targets to sites and employees at the same time." & vbNewLine & _
                        "Do you wish to distribute targets accordingly?" & vbNewLine & vbNewLine & _
                        "Press ‘Yes’ to also distribute targets to sites and employees." & vbNewLine & _
                        "Press ‘No’ to distribute targets to company only.", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' The flag is set before the answer is checked, so it is also set when Cancel is
            ' chosen.
            mbChanges = True
            If intResult <> DialogResult.Cancel Then

                ' Company-level order: days first, then amount, then connections.
                ApplyNoofDaysforCompanyLevel()
                ' decCompanyTarget and intCompanyConnection are not assigned in this method; they
                ' start at 0, and whatever they hold after the company calls is what the site and
                ' employee steps receive.
                ApplyAmountCompanyLevel(decCompanyTarget)
                ApplyConnectionsToCompanyLevel(intCompanyConnection)
            End If

            If intResult = DialogResult.Yes Then
                ApplySiteLevelTotals(decCompanyTarget)
                ApplySiteLevelConnectionTotals(intCompanyConnection)
                ApplySitelevelDays()
                ' Called with 4 after the site steps and with 1 after the employee steps, 1 being
                ' the ObjectTypeID used for employees in this form.
                MapNoofDaysforBottomLevel(4)

                ' The employee steps are skipped entirely when tblEmployeeTarget has no rows.
                If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                    ApplyEmployeeLevelTotals(decCompanyTarget)
                    ApplyEmployeeLevelConnectionTotals(intCompanyConnection)
                    ApplyEmployeelevelDays()
                    MapNoofDaysforBottomLevel(1)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets site rows for amounts (TargetType 1) and then connections (TargetType 2), either
    ''' scaling by the percentage change since the last reset or splitting the company figure
    ''' evenly.
    ''' </summary>
    Private Sub btnSiteReset_Click(sender As Object, e As EventArgs) Handles btnSiteReset.Click
        Try
            Dim intPercentage As Decimal
            Dim intConnectionPercentage As Decimal
            Dim intConnectionAmount As Integer
            Dim decCompanyTarget As Decimal

            ' CInt rounds the text, e.g. "1000.6" gives 1001; an empty box gives 0 and non-numeric
            ' text throws into the Catch.
            decCompanyTarget = CInt(IIf(txtCompanyTarget.Text = "", 0, txtCompanyTarget.Text))

            ' When the target equals the stored total, intPercentage stays 0 and the proportional
            ' mode leaves every row unchanged.
            If decCompanyTarget <> mdecCompanyLevelTotalTargetForSite Then
                ' A stored total of zero or less gives 0 percent instead of dividing by it, so the
                ' first proportional reset changes nothing.
                If mdecCompanyLevelTotalTargetForSite > 0 Then
                    ' The change is stored as an exact percentage. For example, 1000 to 1154 is
                    ' 15.4%, so a site total of 400 becomes 461.6.
                    intPercentage = (((decCompanyTarget - mdecCompanyLevelTotalTargetForSite) / mdecCompanyLevelTotalTargetForSite) * 100)
                Else
                    intPercentage = 0
                End If
            End If

            If rbtnSitePropotioanlly.Checked = True Then

                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                    ' Total and each month are scaled separately, never recomputed from one
                    ' another.
                    s("Total") = s("Total") + ((s("Total") * intPercentage) / 100)
                Next

                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                    s("Jan") = s("Jan") + (s("Jan") * intPercentage / 100)
                    s("Feb") = s("Feb") + (s("Feb") * intPercentage / 100)
                    s("Mar") = s("Mar") + (s("Mar") * intPercentage / 100)
                    s("Apr") = s("Apr") + (s("Apr") * intPercentage / 100)
                    s("May") = s("May") + (s("May") * intPercentage / 100)
                    s("Jun") = s("Jun") + (s("Jun") * intPercentage / 100)
                    s("Jul") = s("Jul") + (s("Jul") * intPercentage / 100)
                    s("Aug") = s("Aug") + (s("Aug") * intPercentage / 100)
                    s("Sep") = s("Sep") + (s("Sep") * intPercentage / 100)
                    s("Oct") = s("Oct") + (s("Oct") * intPercentage / 100)
                    s("Nov") = s("Nov") + (s("Nov") * intPercentage / 100)
                    s("Dec") = s("Dec") + (s("Dec") * intPercentage / 100)
                Next

            Else
                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                    ' The divisor is half the row count of the whole table, both types included,
                    ' e.g. 6 rows and a target of 1200 give 400 per amount row.
                    s("Total") = decCompanyTarget / CDbl((mdsSiteDataGridView.Tables("tblSiteTarget").Rows.Count) / 2)
                Next
                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                    ' Months always become Total divided by 12, e.g. 400 gives 33.33 each, so any
                    ' earlier monthly shape is lost.
                    s("Jan") = s("Total") / 12
                    s("Feb") = s("Total") / 12
                    s("Mar") = s("Total") / 12
                    s("Apr") = s("Total") / 12
                    s("May") = s("Total") / 12
                    s("Jun") = s("Total") / 12
                    s("Jul") = s("Total") / 12
                    s("Aug") = s("Total") / 12
                    s("Sep") = s("Total") / 12
                    s("Oct") = s("Total") / 12
                    s("Nov") = s("Total") / 12
                    s("Dec") = s("Total") / 12
                Next

            End If
            ' Stored in both modes, so the next reset measures its percentage from this value.
            mdecCompanyLevelTotalTargetForSite = decCompanyTarget

            ' IIf returns an Object, and assigning it to an Integer rounds, e.g. "10.5" gives 10.
            intConnectionAmount = IIf(txtCompanyTargetConnection.Text = "", 0, txtCompanyTargetConnection.Text)

            ' The Integer amount is compared with the Decimal stored total.
            If intConnectionAmount <> mdecCompanyLevelTotalTargetForSiteConnection Then
                If mdecCompanyLevelTotalTargetForSiteConnection > 0 Then
                    ' Same exact percentage as the amount percentage, applied here to
                    ' connection (TargetType 2) rows.
                    intConnectionPercentage = (((intConnectionAmount - mdecCompanyLevelTotalTargetForSiteConnection) / mdecCompanyLevelTotalTargetForSiteConnection) * 100)
                Else
                    intConnectionPercentage = 0
                End If
            End If

            If rbtnSitePropotioanlly.Checked = True Then

                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 2)
                    s("Total") = s("Total") + ((s("Total") * intConnectionPercentage) / 100)
                Next

                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 2)
                    s("Jan") = s("Jan") + (s("Jan") * intConnectionPercentage / 100)
                    s("Feb") = s("Feb") + (s("Feb") * intConnectionPercentage / 100)
                    s("Mar") = s("Mar") + (s("Mar") * intConnectionPercentage / 100)
                    s("Apr") = s("Apr") + (s("Apr") * intConnectionPercentage / 100)
                    s("May") = s("May") + (s("May") * intConnectionPercentage / 100)
                    s("Jun") = s("Jun") + (s("Jun") * intConnectionPercentage / 100)
                    s("Jul") = s("Jul") + (s("Jul") * intConnectionPercentage / 100)
                    s("Aug") = s("Aug") + (s("Aug") * intConnectionPercentage / 100)
                    s("Sep") = s("Sep") + (s("Sep") * intConnectionPercentage / 100)
                    s("Oct") = s("Oct") + (s("Oct") * intConnectionPercentage / 100)
                    s("Nov") = s("Nov") + (s("Nov") * intConnectionPercentage / 100)
                    s("Dec") = s("Dec") + (s("Dec") * intConnectionPercentage / 100)
                Next

            Else
                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 2)
                    ' Same halved divisor, e.g. 6 rows and 90 connections give 30 per row and 2.5
                    ' per month, so connection months can be fractional.
                    s("Total") = intConnectionAmount / CDbl((mdsSiteDataGridView.Tables("tblSiteTarget").Rows.Count) / 2)
                Next
                For Each s As DataRow In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 2)
                    s("Jan") = s("Total") / 12
                    s("Feb") = s("Total") / 12
                    s("Mar") = s("Total") / 12
                    s("Apr") = s("Total") / 12
                    s("May") = s("Total") / 12
                    s("Jun") = s("Total") / 12
                    s("Jul") = s("Total") / 12
                    s("Aug") = s("Total") / 12
                    s("Sep") = s("Total") / 12
                    s("Oct") = s("Total") / 12
                    s("Nov") = s("Total") / 12
                    s("Dec") = s("Total") / 12
                Next
            End If

            ' Stored for the next connection percentage, whichever mode ran.
            mdecCompanyLevelTotalTargetForSiteConnection = intConnectionAmount

            ' Repaints dgvSite so the edited DataRow values show.
            dgvSite.Refresh()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
