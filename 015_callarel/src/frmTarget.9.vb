' Handles the target form's actions that total, rescale and redistribute sales targets. The
' employee reset rebuilds each Performance and Connection row of the employee grid from the two
' company target text boxes. It either scales rows by the percentage change against a stored
' baseline or splits the new value evenly, then stores the new baseline. Editing the company grid
' re-sums its two rows into those text boxes and total fields. Changing the year builds save
' datasets for the old selection, offers to save, reloads, and only then records the new year and
' channel.
Option Compare Text

Imports System.Drawing.Printing
Imports Salestar.BO.MasterData
Imports Salestar.BO.Sales
Imports Salestar.Reports
Imports Salestar.BO.LocationHierarchyEntity

Partial Public Class frmTarget
    Inherits frmBase
#Region "Variables"

#End Region

    ''' <summary>
    ''' Runs only when employee targets are loaded, and treats Performance and Connection rows as
    ''' two separate passes. Each pass has its own text box and its own baseline field, so one type
    ''' can change while the other's difference stays 0.
    ''' </summary>
    Private Sub btnResetEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetEmployee.Click
        Try
            If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then

                'obtain the current value of company target (text box display)
                Dim lcurCurrentValue As Decimal = CInt(IIf(txtCompanyTarget.Text = "", 0, txtCompanyTarget.Text))
                ' The change is kept as an exact percentage. When the target is unchanged it
                ' stays 0, so the proportional branch leaves every row as it is.
                Dim diff_proportion As Decimal

                'check the target is changed
                If lcurCurrentValue <> mdecCompanyLevelTotalTargetForEmployee Then
                    'get difference proportion
                    If mdecCompanyLevelTotalTargetForEmployee > 0 Then
                        ' For example, going from 20000 to 25000 gives (5000 / 20000) * 100 = 25,
                        ' so every row grows by 25%, and 20000 to 20090 gives 0.45%.
                        diff_proportion = ((lcurCurrentValue - mdecCompanyLevelTotalTargetForEmployee) / mdecCompanyLevelTotalTargetForEmployee) * 100
                    Else
                        ' With no earlier baseline, a percentage cannot be formed, so the
                        ' proportional branch leaves every row unchanged even though the value
                        ' differs.
                        diff_proportion = 0
                    End If
                End If

                ' The radio button picks the method; the computed difference is used only by the
                ' proportional branch, while the even split works from the current value alone.
                If rbtnEmployeePropotionally.Checked = True Then
                    ' Total is scaled in its own pass, separately from the months, so Total and
                    ' the sum of months stay consistent only if they already were.
                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Performance)
                        drTarget("Total") += drTarget("Total") * diff_proportion / 100
                    Next

                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Performance)
                        drTarget("Jan") += drTarget("Jan") * diff_proportion / 100
                        drTarget("Feb") += drTarget("Feb") * diff_proportion / 100
                        drTarget("Mar") += drTarget("Mar") * diff_proportion / 100
                        drTarget("Apr") += drTarget("Apr") * diff_proportion / 100
                        drTarget("May") += drTarget("May") * diff_proportion / 100
                        drTarget("Jun") += drTarget("Jun") * diff_proportion / 100
                        drTarget("Jul") += drTarget("Jul") * diff_proportion / 100
                        drTarget("Aug") += drTarget("Aug") * diff_proportion / 100
                        drTarget("Sep") += drTarget("Sep") * diff_proportion / 100
                        drTarget("Oct") += drTarget("Oct") * diff_proportion / 100
                        drTarget("Nov") += drTarget("Nov") * diff_proportion / 100
                        drTarget("Dec") += drTarget("Dec") * diff_proportion / 100
                    Next
                Else
                    ' Even split: the grid's row count is halved because every employee is
                    ' expected to have one Performance and one Connection row. With 6 rows and a
                    ' target of 30000, each Performance Total becomes 30000 / 3 = 10000.
                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Performance)
                        drTarget("Total") = CDbl(lcurCurrentValue) / (mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Count / 2)
                    Next

                    ' This pass must follow the Total pass because each month is derived from the
                    ' new Total; for a Total of 10000 every month becomes about 833.33.
                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Performance)
                        drTarget("Jan") = drTarget("Total") / 12
                        drTarget("Feb") = drTarget("Total") / 12
                        drTarget("Mar") = drTarget("Total") / 12
                        drTarget("Apr") = drTarget("Total") / 12
                        drTarget("May") = drTarget("Total") / 12
                        drTarget("Jun") = drTarget("Total") / 12
                        drTarget("Jul") = drTarget("Total") / 12
                        drTarget("Aug") = drTarget("Total") / 12
                        drTarget("Sep") = drTarget("Total") / 12
                        drTarget("Oct") = drTarget("Total") / 12
                        drTarget("Nov") = drTarget("Total") / 12
                        drTarget("Dec") = drTarget("Total") / 12
                    Next
                End If

                ' The entered value becomes the new baseline, so the next reset measures its
                ' percentage from here rather than from the original figure.
                mdecCompanyLevelTotalTargetForEmployee = lcurCurrentValue

                'obtain the current value of company target (text box display)
                Dim lintCurrentValueConnection As Integer = IIf(txtCompanyTargetConnection.Text = "", 0, txtCompanyTargetConnection.Text)
                Dim diff_proportion_connection As Decimal

                'check the target is changed
                If lintCurrentValueConnection <> mdecCompanyLevelTotalTargetForEmployeeConnection Then
                    'get difference proportion
                    If mdecCompanyLevelTotalTargetForEmployeeConnection > 0 Then
                        ' Same percentage rule as the Performance pass; going from 400 to 500
                        ' gives (100 / 400) * 100 = 25, so each Connection row grows by 25%.
                        diff_proportion_connection = ((lintCurrentValueConnection - mdecCompanyLevelTotalTargetForEmployeeConnection) / mdecCompanyLevelTotalTargetForEmployeeConnection) * 100
                    Else
                        diff_proportion_connection = 0
                    End If
                End If

                If rbtnEmployeePropotionally.Checked = True Then
                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Connection)
                        drTarget("Total") += drTarget("Total") * diff_proportion_connection / 100
                    Next

                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Connection)
                        drTarget("Jan") += drTarget("Jan") * diff_proportion_connection / 100
                        drTarget("Feb") += drTarget("Feb") * diff_proportion_connection / 100
                        drTarget("Mar") += drTarget("Mar") * diff_proportion_connection / 100
                        drTarget("Apr") += drTarget("Apr") * diff_proportion_connection / 100
                        drTarget("May") += drTarget("May") * diff_proportion_connection / 100
                        drTarget("Jun") += drTarget("Jun") * diff_proportion_connection / 100
                        drTarget("Jul") += drTarget("Jul") * diff_proportion_connection / 100
                        drTarget("Aug") += drTarget("Aug") * diff_proportion_connection / 100
                        drTarget("Sep") += drTarget("Sep") * diff_proportion_connection / 100
                        drTarget("Oct") += drTarget("Oct") * diff_proportion_connection / 100
                        drTarget("Nov") += drTarget("Nov") * diff_proportion_connection / 100
                        drTarget("Dec") += drTarget("Dec") * diff_proportion_connection / 100
                    Next
                Else
                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Connection)
                        ' Integer divided by the halved row count yields a Double; with 4 rows and
                        ' 200 connections, each employee gets 200 / 2 = 100.
                        drTarget("Total") = lintCurrentValueConnection / (mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Count / 2)
                    Next

                    For Each drTarget As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & DataGridType.Connection)
                        drTarget("Jan") = drTarget("Total") / 12
                        drTarget("Feb") = drTarget("Total") / 12
                        drTarget("Mar") = drTarget("Total") / 12
                        drTarget("Apr") = drTarget("Total") / 12
                        drTarget("May") = drTarget("Total") / 12
                        drTarget("Jun") = drTarget("Total") / 12
                        drTarget("Jul") = drTarget("Total") / 12
                        drTarget("Aug") = drTarget("Total") / 12
                        drTarget("Sep") = drTarget("Total") / 12
                        drTarget("Oct") = drTarget("Total") / 12
                        drTarget("Nov") = drTarget("Total") / 12
                        drTarget("Dec") = drTarget("Total") / 12
                    Next
                End If

                ' Saved only after both Connection passes, so a failure earlier in the method
                ' leaves the old baseline in place.
                mdecCompanyLevelTotalTargetForEmployeeConnection = lintCurrentValueConnection

                ' The rows are edited directly in the bound table, so the grid is repainted to
                ' show the new values.
                dgvEmployee.Refresh()
            End If
        Catch ex As Exception
            ' Any failure is reported, but rows already changed before the error keep their new
            ' values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub cmbYears_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYears.SelectedIndexChanged
        Try
            If Not mbLoading Then
                ' The busy cursor is restored both at the end and in the Catch block, so an error
                ' does not leave it set.
                Cursor = Calritro.View.Common.cSession.BusyMousePointer

                ' The save datasets are built from the previously selected year and channel before
                ' the new selection is read, so they capture the grid as it was for the old year.
                CreateCompanyChannelTargetDataSet_for_Save(miSelectedYear, miSelectedChannel)
                CreateSiteChannelTargetDataSet_for_Save(miSelectedYear, miSelectedChannel)
                ' The employee save dataset is built only when employee targets exist for the old
                ' year.
                If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                    CreateEmployeeTargetDataSet_for_Save(miSelectedYear)
                End If
                CreateCompanyWorkigDays()

                ' The new year and channel are read into locals; the fields keep the old ones
                ' until the very end.
                Dim liSelectedYear As Integer = cmbYears.SelectedItem
                Dim liSelectedChannel As Integer = cmbChannel.SelectedValue
                If mbChanges Then
                    ' The answer is compared with DialogResult.Yes, whose numeric value matches
                    ' MsgBoxResult.Yes.
                    Dim liMsgResult As Integer = MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "salestar connect")
                    If liMsgResult = DialogResult.Yes Then
                        'save current
                        UpdateTarget(liSelectedYear, liSelectedChannel)
                        ' Whichever path is taken, the change flag is cleared so the next switch
                        ' does not prompt again for the same edits.
                        mbChanges = False
                    Else
                        'reset value
                        ReloadTarget(liSelectedYear, liSelectedChannel)
                        mbChanges = False
                    End If
                Else
                    'reset value
                    ReloadTarget(liSelectedYear, liSelectedChannel)
                    mbChanges = False
                End If
                ' The selection fields are updated only after saving or reloading, so the next
                ' change event treats the current year and channel as the old ones.
                SetOptionButtons()
                miSelectedYear = liSelectedYear
                miSelectedChannel = liSelectedChannel
                Cursor = Calritro.View.Common.cSession.NormalMousePointer
            End If
        Catch ex As Exception
            Cursor = Calritro.View.Common.cSession.NormalMousePointer
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Ignored while the form is loading, so filling the combo does not overwrite the day check
    ''' boxes.
    ''' </summary>
    Private Sub cmbWorkingDays_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWorkingDays.SelectedIndexChanged
        'to set wwekdays
        If Not mbLoading Then
            'is company level selected
            If cmbWorkingDays.SelectedIndex = 0 Then
                ' Index 0 applies a fixed pattern of Monday to Saturday worked and Sunday off, and
                ' locks the group so it cannot be edited.
                chkMonday.Checked = True
                chkTuesday.Checked = True
                chkWendsday.Checked = True
                chkThrusday.Checked = True
                chkFriday.Checked = True
                chkSunday.Checked = False
                chkSaturday.Checked = True
                gbWeekDays.Enabled = False
            Else
                ' All boxes are cleared before SetCompanyLevelWorkingDays is called, so no tick
                ' from the previous selection survives unless that call sets it again.
                gbWeekDays.Enabled = True
                chkMonday.Checked = False
                chkTuesday.Checked = False
                chkWendsday.Checked = False
                chkThrusday.Checked = False
                chkFriday.Checked = False
                chkSunday.Checked = False
                chkSaturday.Checked = False
                SetCompanyLevelWorkingDays()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row 0 of the company grid holds the Performance months and row 1 the Connection months; each
    ''' is re-totalled after any cell edit.
    ''' </summary>
    Private Sub dgvCompany_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompany.CellEndEdit
        Try
            Dim drSales As DataRow = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(0)
            ' Blank months are written back as 0, so the twelve-month sum below adds numbers only
            ' and the grid shows 0 instead of an empty cell. For example, Jan 1000 with the rest
            ' blank gives a total of 1000.
            If IsDBNull(drSales("Jan")) Then drSales("Jan") = 0
            If IsDBNull(drSales("Feb")) Then drSales("Feb") = 0
            If IsDBNull(drSales("Mar")) Then drSales("Mar") = 0
            If IsDBNull(drSales("Apr")) Then drSales("Apr") = 0
            If IsDBNull(drSales("May")) Then drSales("May") = 0
            If IsDBNull(drSales("Jun")) Then drSales("Jun") = 0
            If IsDBNull(drSales("Jul")) Then drSales("Jul") = 0
            If IsDBNull(drSales("Aug")) Then drSales("Aug") = 0
            If IsDBNull(drSales("Sep")) Then drSales("Sep") = 0
            If IsDBNull(drSales("Oct")) Then drSales("Oct") = 0
            If IsDBNull(drSales("Nov")) Then drSales("Nov") = 0
            If IsDBNull(drSales("Dec")) Then drSales("Dec") = 0

            txtCompanyTarget.Amount = drSales("Jan") + drSales("Feb") + drSales("Mar") + drSales("Apr") + drSales("May") + drSales("Jun") + drSales("Jul") + drSales("Aug") + drSales("Sep") + drSales("Oct") + drSales("Nov") + drSales("Dec")
            ' The stored company total is read back from the text box after it is set, so it holds
            ' the value as that box presents it.
            mdecCompanyLevelTotalTarget = IIf(txtCompanyTarget.Text = "", 0, txtCompanyTarget.Text)

            Dim drSalesConnection As DataRow = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(1)
            If IsDBNull(drSalesConnection("Jan")) Then drSalesConnection("Jan") = 0
            If IsDBNull(drSalesConnection("Feb")) Then drSalesConnection("Feb") = 0
            If IsDBNull(drSalesConnection("Mar")) Then drSalesConnection("Mar") = 0
            If IsDBNull(drSalesConnection("Apr")) Then drSalesConnection("Apr") = 0
            If IsDBNull(drSalesConnection("May")) Then drSalesConnection("May") = 0
            If IsDBNull(drSalesConnection("Jun")) Then drSalesConnection("Jun") = 0
            If IsDBNull(drSalesConnection("Jul")) Then drSalesConnection("Jul") = 0
            If IsDBNull(drSalesConnection("Aug")) Then drSalesConnection("Aug") = 0
            If IsDBNull(drSalesConnection("Sep")) Then drSalesConnection("Sep") = 0
            If IsDBNull(drSalesConnection("Oct")) Then drSalesConnection("Oct") = 0
            If IsDBNull(drSalesConnection("Nov")) Then drSalesConnection("Nov") = 0
            If IsDBNull(drSalesConnection("Dec")) Then drSalesConnection("Dec") = 0

            ' The Connection sum is assigned to Text, unlike the Performance total, which goes
            ' through Amount.
            txtCompanyTargetConnection.Text = drSalesConnection("Jan") + drSalesConnection("Feb") + drSalesConnection("Mar") + drSalesConnection("Apr") + drSalesConnection("May") + drSalesConnection("Jun") + drSalesConnection("Jul") + drSalesConnection("Aug") + drSalesConnection("Sep") + drSalesConnection("Oct") + drSalesConnection("Nov") + drSalesConnection("Dec")
            mdecCompanyLevelTotalTargetConnection = IIf(txtCompanyTargetConnection.Text = "", 0, txtCompanyTargetConnection.Text)

        Catch ex As InvalidCastException

        Catch ex As Exception
            ' An InvalidCastException is swallowed with no message and leaves the totals as they
            ' were at the point of failure; any other exception is shown.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' The tab decides the level: tab 0 distributes site totals and tab 1 employee totals; any
    ''' other tab does nothing.
    ''' </summary>
    Private Sub tsmiEqually_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiEqually.Click
        Try
            If tcMain.SelectedIndex = 0 Then
                DistributeSiteLevelTotalsEqually()
            ElseIf tcMain.SelectedIndex = 1 Then
                DistributeEmployeeLevelTotalsEqually()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same tab routing as the equal split, but it calls the proportional distribution helpers.
    ''' </summary>
    Private Sub tsmiPropotionally_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPropotionally.Click
        Try
            If tcMain.SelectedIndex = 0 Then
                DistributeSiteLevelTotalsPropotionally()
            ElseIf tcMain.SelectedIndex = 1 Then
                DistributeEmployeeLevelTotalsPropotionally()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
