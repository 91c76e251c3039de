' Keeps the twelve month columns and the Total column of the employee target grid table in step:
' nulls become zero, totals are summed from months, and totals are spread back over the months
' either equally or in proportion to the existing month values. The table-wide methods walk
' tblEmployeeTargetGrid in mdsEmployeeDataGridView directly. The single-row methods reach their
' row through the DataView bound to dgvEmployee, either by grid index or through that view's
' CurrencyManager. The two Apply methods rewrite only rows of TargetType 1 or 2 respectively, and
' rbtnCompanyLevelPropotion chooses between scaling by a percentage and splitting a company-wide
' figure. Each method ends by refreshing dgvEmployee so the grid repaints the edited table.
Option Compare Text

Partial Public Class frmTarget
    Inherits callarel.frmBase

#Region " Employee Level Grid Management "

	''' <summary>
	''' Null months are set to 0 first so the addition below has only numbers to add. Total is then
	''' filled from the month sum only where it is currently 0, so months of 100 each with Total 0
	''' give 1200, while a nonzero Total is left as it stands even if the months add to something
	''' else.
	''' </summary>
	Private Sub CalculateEmployeeLevelTotalTarget()
		'only one level of categories.
		For Each drEmployeeLevelGridRow As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows
			If IsDBNull(drEmployeeLevelGridRow("Jan")) Then : drEmployeeLevelGridRow("Jan") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Feb")) Then : drEmployeeLevelGridRow("Feb") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Mar")) Then : drEmployeeLevelGridRow("Mar") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Apr")) Then : drEmployeeLevelGridRow("Apr") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("May")) Then : drEmployeeLevelGridRow("May") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Jun")) Then : drEmployeeLevelGridRow("Jun") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Jul")) Then : drEmployeeLevelGridRow("Jul") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Aug")) Then : drEmployeeLevelGridRow("Aug") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Sep")) Then : drEmployeeLevelGridRow("Sep") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Oct")) Then : drEmployeeLevelGridRow("Oct") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Nov")) Then : drEmployeeLevelGridRow("Nov") = 0 : End If
			If IsDBNull(drEmployeeLevelGridRow("Dec")) Then : drEmployeeLevelGridRow("Dec") = 0 : End If
			' Keeping a nonzero Total lets a figure set elsewhere survive, so the Distribute
			' methods can later spread it over the months.
			If drEmployeeLevelGridRow("Total") = 0 Then _
				drEmployeeLevelGridRow("Total") = _
					drEmployeeLevelGridRow("Jan") + drEmployeeLevelGridRow("Feb") + drEmployeeLevelGridRow("Mar") + _
					drEmployeeLevelGridRow("Apr") + drEmployeeLevelGridRow("May") + drEmployeeLevelGridRow("Jun") + _
					drEmployeeLevelGridRow("Jul") + drEmployeeLevelGridRow("Aug") + drEmployeeLevelGridRow("Sep") + _
					drEmployeeLevelGridRow("Oct") + drEmployeeLevelGridRow("Nov") + drEmployeeLevelGridRow("Dec")
		Next
		' Refresh repaints the grid from the changed table once, after all rows are done.
		dgvEmployee.Refresh()
	End Sub

    ''' <summary>
    ''' Unlike the table-wide version, this always overwrites Total with the month sum. An index of
    ''' -1, which DataGridView events use for the header row, does nothing.
    ''' </summary>
    Private Sub CalculateEmployeeLevelTotalTarget_RowLevel(ByVal iRowIndex As Integer)
        'only one level of categories.
        If Not iRowIndex = -1 Then
            ' The grid row index is resolved through the bound view, so sorting or filtering the
            ' grid still reaches the matching table row.
            Dim drEmployeeLevelGridRow As DataRow = CType(dgvEmployee.DataSource, DataView).Item(iRowIndex).Row
            If IsDBNull(drEmployeeLevelGridRow("Jan")) Then : drEmployeeLevelGridRow("Jan") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Feb")) Then : drEmployeeLevelGridRow("Feb") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Mar")) Then : drEmployeeLevelGridRow("Mar") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Apr")) Then : drEmployeeLevelGridRow("Apr") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("May")) Then : drEmployeeLevelGridRow("May") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Jun")) Then : drEmployeeLevelGridRow("Jun") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Jul")) Then : drEmployeeLevelGridRow("Jul") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Aug")) Then : drEmployeeLevelGridRow("Aug") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Sep")) Then : drEmployeeLevelGridRow("Sep") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Oct")) Then : drEmployeeLevelGridRow("Oct") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Nov")) Then : drEmployeeLevelGridRow("Nov") = 0 : End If
            If IsDBNull(drEmployeeLevelGridRow("Dec")) Then : drEmployeeLevelGridRow("Dec") = 0 : End If
            ' Recomputed unconditionally, so after a month edit Total follows the new sum: Jan
            ' raised from 100 to 150 with eleven other months at 100 gives 1250.
            drEmployeeLevelGridRow("Total") = _
                drEmployeeLevelGridRow("Jan") + drEmployeeLevelGridRow("Feb") + drEmployeeLevelGridRow("Mar") + _
                drEmployeeLevelGridRow("Apr") + drEmployeeLevelGridRow("May") + drEmployeeLevelGridRow("Jun") + _
                drEmployeeLevelGridRow("Jul") + drEmployeeLevelGridRow("Aug") + drEmployeeLevelGridRow("Sep") + _
                drEmployeeLevelGridRow("Oct") + drEmployeeLevelGridRow("Nov") + drEmployeeLevelGridRow("Dec")
            dgvEmployee.Refresh()
        End If
    End Sub

	''' <summary>
	''' Works on the row the grid's binding considers current rather than on an index passed in.
	''' Every month is overwritten with Total/12, so a Total of 1200 puts 100 in each month.
	''' </summary>
	Private Sub DistributeEmployeeLevelTotalsEqually()
		' Looking up the same DataView instance the grid is bound to returns the manager that
		' tracks the grid's current row.
		Dim cmBindingManager As CurrencyManager = BindingContext(CType(dgvEmployee.DataSource, DataView))
		Dim CategoryRow As DataRow
		Dim drView As DataRowView
		drView = cmBindingManager.Current
		CategoryRow = drView.Row
		CategoryRow("Jan") = CategoryRow("Total") / 12
		CategoryRow("Feb") = CategoryRow("Total") / 12
		CategoryRow("Mar") = CategoryRow("Total") / 12
		CategoryRow("Apr") = CategoryRow("Total") / 12
		CategoryRow("May") = CategoryRow("Total") / 12
		CategoryRow("Jun") = CategoryRow("Total") / 12
		CategoryRow("Jul") = CategoryRow("Total") / 12
		CategoryRow("Aug") = CategoryRow("Total") / 12
		CategoryRow("Sep") = CategoryRow("Total") / 12
		CategoryRow("Oct") = CategoryRow("Total") / 12
		CategoryRow("Nov") = CategoryRow("Total") / 12
		CategoryRow("Dec") = CategoryRow("Total") / 12
		dgvEmployee.Refresh()
	End Sub

	''' <summary>
	''' Scales the current row's months by one common percentage so they add up to Total while
	''' keeping their ratios to each other. For a Total of 900 over months summing 1000, row becomes
	''' -10 and a month of 120 becomes 108.
	''' </summary>
	Private Sub DistributeEmployeeLevelTotalsPropotionally()
		Dim cmBindingManager As CurrencyManager = BindingContext(CType(dgvEmployee.DataSource, DataView))
		Dim CategoryRow As DataRow
		Dim drView As DataRowView
		drView = cmBindingManager.Current
		CategoryRow = drView.Row

        Dim origTotal As Decimal
        Dim subTotal As Decimal

        subTotal = CategoryRow("Jan") + CategoryRow("Feb") + CategoryRow("Mar") + CategoryRow("Apr") + _
        CategoryRow("May") + CategoryRow("Jun") + CategoryRow("Jul") + CategoryRow("Aug") + _
        CategoryRow("Sep") + CategoryRow("Oct") + CategoryRow("Nov") + CategoryRow("Dec")
        origTotal = CategoryRow("Total")

		' All-zero months have no ratios to keep, and the percentage below would divide by zero,
		' so the row is split equally instead.
		If subTotal = 0 Then
			DistributeEmployeeLevelTotalsEqually()
			Exit Sub
		End If

		Dim row As Decimal
		If origTotal <> subTotal Then
			' The exact percentage: a total of 1125 over months summing 1000 gives 12.5, and the
			' months end at 1125. When total and month sum already match, row stays 0 and the
			' months are left unchanged.
			row = ((origTotal - subTotal) / subTotal) * 100
		End If
		' Each month grows by row percent of its own value; since each line reads only its own
		' month, the order of these lines does not matter.
		CategoryRow("Jan") = CategoryRow("Jan") + (CategoryRow("Jan") * row) / 100
		CategoryRow("Feb") = CategoryRow("Feb") + (CategoryRow("Feb") * row) / 100
		CategoryRow("Mar") = CategoryRow("Mar") + (CategoryRow("Mar") * row) / 100
		CategoryRow("Apr") = CategoryRow("Apr") + (CategoryRow("Apr") * row) / 100
		CategoryRow("May") = CategoryRow("May") + (CategoryRow("May") * row) / 100
		CategoryRow("Jun") = CategoryRow("Jun") + (CategoryRow("Jun") * row) / 100
		CategoryRow("Jul") = CategoryRow("Jul") + (CategoryRow("Jul") * row) / 100
		CategoryRow("Aug") = CategoryRow("Aug") + (CategoryRow("Aug") * row) / 100
		CategoryRow("Sep") = CategoryRow("Sep") + (CategoryRow("Sep") * row) / 100
		CategoryRow("Oct") = CategoryRow("Oct") + (CategoryRow("Oct") * row) / 100
		CategoryRow("Nov") = CategoryRow("Nov") + (CategoryRow("Nov") * row) / 100
		CategoryRow("Dec") = CategoryRow("Dec") + (CategoryRow("Dec") * row) / 100
        dgvEmployee.Refresh()

	End Sub

    ''' <summary>
    ''' Rows of TargetType 1 are either scaled by iPercentage or given an even share of the company
    ''' target. Scaling Total and every month by the same percentage keeps months that summed to
    ''' Total still summing to it: at 10%, a Total of 500 becomes 550 and a Jan of 40 becomes 44.
    ''' </summary>
    Private Sub ApplyEmployeeLevelTotals(ByVal iPercentage As Decimal)

        If rbtnCompanyLevelPropotion.Checked Then

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                ' Only Total is scaled in this pass; the next loop scales the months separately.
                i("Total") = i("Total") + ((i("Total") * iPercentage) / 100)
            Next

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                i("Jan") = i("Jan") + ((i("Jan") * iPercentage) / 100)
                i("Feb") = i("Feb") + ((i("Feb") * iPercentage) / 100)
                i("Mar") = i("Mar") + ((i("Mar") * iPercentage) / 100)
                i("Apr") = i("Apr") + ((i("Apr") * iPercentage) / 100)
                i("May") = i("May") + ((i("May") * iPercentage) / 100)
                i("Jun") = i("Jun") + ((i("Jun") * iPercentage) / 100)
                i("Jul") = i("Jul") + ((i("Jul") * iPercentage) / 100)
                i("Aug") = i("Aug") + ((i("Aug") * iPercentage) / 100)
                i("Sep") = i("Sep") + ((i("Sep") * iPercentage) / 100)
                i("Oct") = i("Oct") + ((i("Oct") * iPercentage) / 100)
                i("Nov") = i("Nov") + ((i("Nov") * iPercentage) / 100)
                i("Dec") = i("Dec") + ((i("Dec") * iPercentage) / 100)
            Next

        Else

            ' Without the proportion option, each type 1 row gets an equal share of the company
            ' target, replacing its earlier values.
            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                ' A blank box counts as 0, and CInt raises an InvalidCastException for text that
                ' is not a number. The divisor is half the table's row count, counting rows of
                ' every TargetType: a target of 12000 with 8 rows gives 12000 / 4 = 3000 per row.
                i("Total") = CInt(IIf(txtCompanyTarget.Text = "", 0, txtCompanyTarget.Text)) / (Me.mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Count / 2)
            Next

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                ' Months come from the new Total, so 3000 gives 250 in each month.
                i("Jan") = i("Total") / 12
                i("Feb") = i("Total") / 12
                i("Mar") = i("Total") / 12
                i("Apr") = i("Total") / 12
                i("May") = i("Total") / 12
                i("Jun") = i("Total") / 12
                i("Jul") = i("Total") / 12
                i("Aug") = i("Total") / 12
                i("Sep") = i("Total") / 12
                i("Oct") = i("Total") / 12
                i("Nov") = i("Total") / 12
                i("Dec") = i("Total") / 12
            Next

        End If

        ' One refresh covers both passes over the table.
        dgvEmployee.Refresh()
    End Sub

    ''' <summary>
    ''' Same two modes as ApplyEmployeeLevelTotals, but applied only to TargetType 2 rows, using
    ''' iConnectionPercentage and txtCompanyTargetConnection. Type 1 rows are not touched.
    ''' </summary>
    Private Sub ApplyEmployeeLevelConnectionTotals(ByVal iConnectionPercentage As Decimal)

        If rbtnCompanyLevelPropotion.Checked Then

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 2)
                ' At 20%, a Total of 250 becomes 300; the months in the next loop grow by the same
                ' 20%, so their sum stays matched to Total.
                i("Total") = i("Total") + ((i("Total") * iConnectionPercentage) / 100)
            Next

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 2)
                i("Jan") = i("Jan") + ((i("Jan") * iConnectionPercentage) / 100)
                i("Feb") = i("Feb") + ((i("Feb") * iConnectionPercentage) / 100)
                i("Mar") = i("Mar") + ((i("Mar") * iConnectionPercentage) / 100)
                i("Apr") = i("Apr") + ((i("Apr") * iConnectionPercentage) / 100)
                i("May") = i("May") + ((i("May") * iConnectionPercentage) / 100)
                i("Jun") = i("Jun") + ((i("Jun") * iConnectionPercentage) / 100)
                i("Jul") = i("Jul") + ((i("Jul") * iConnectionPercentage) / 100)
                i("Aug") = i("Aug") + ((i("Aug") * iConnectionPercentage) / 100)
                i("Sep") = i("Sep") + ((i("Sep") * iConnectionPercentage) / 100)
                i("Oct") = i("Oct") + ((i("Oct") * iConnectionPercentage) / 100)
                i("Nov") = i("Nov") + ((i("Nov") * iConnectionPercentage) / 100)
                i("Dec") = i("Dec") + ((i("Dec") * iConnectionPercentage) / 100)
            Next

        Else
            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 2)
                ' Uses the same half-of-all-rows divisor as the type 1 split: 600 with 6 rows
                ' gives 600 / 3 = 200 per row, and then 200/12 in each month.
                i("Total") = CInt(IIf(txtCompanyTargetConnection.Text = "", 0, txtCompanyTargetConnection.Text)) / (Me.mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Count / 2)
            Next

            For Each i As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 2)
                i("Jan") = i("Total") / 12
                i("Feb") = i("Total") / 12
                i("Mar") = i("Total") / 12
                i("Apr") = i("Total") / 12
                i("May") = i("Total") / 12
                i("Jun") = i("Total") / 12
                i("Jul") = i("Total") / 12
                i("Aug") = i("Total") / 12
                i("Sep") = i("Total") / 12
                i("Oct") = i("Total") / 12
                i("Nov") = i("Total") / 12
                i("Dec") = i("Total") / 12
            Next
        End If

        dgvEmployee.Refresh()
    End Sub


#End Region

End Class
