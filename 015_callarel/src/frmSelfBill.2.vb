' Option Compare Text makes string comparisons in this file case-insensitive. This partial form
' class accepts an invoice-period dataset from outside, reports whether the free-text-only
' checkbox is ticked, and builds the fixed column layout of the results grid. Each column binds to
' a named data property, so the data source must supply those names.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSelfBill
    Inherits frmBase

#Region " Methods "

#Region " Set"
    Public WriteOnly Property PeriodDataSet() As DataSet
        Set(ByVal Value As DataSet)
            ' The dataset is stored before totals are recalculated, so the calculation runs only
            ' after the field holds the new value.
            mdsInvoicePeriod = Value
            CalculateTotals()
        End Set
    End Property

#End Region

#Region " Get"
    Public ReadOnly Property bFreeTextOnly() As Boolean
        Get
            ' The checkbox is read on each access, so callers always get its current state rather
            ' than a cached value.
            Return Me.chkFreetextOnly.Checked
        End Get
    End Property
#End Region

#End Region

#Region "Create Summary GRid "

    ''' <summary>
    ''' Purpose: To create format of datagrid for display
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            Call GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the columns added below appear, even if the bound
            ' data has more fields.
            dgvResults.AutoGenerateColumns = False
            ' Together with full-row selection, at most one whole row can be selected at a time.
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                ' Existing columns are cleared first, so calling this method again rebuilds the
                ' layout instead of adding duplicate columns.
                .Clear()
                .Add(AddDataGridViewColumn("Select", "SelectDealer", 60, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer", "OrganisationName", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format puts the session currency symbol before a .NET custom numeric
                ' pattern, so with symbol "£" the value 12.5 shows as "£12.50", and 0.5 shows as
                ' "£.50" because "#" drops the leading zero.
                .Add(AddDataGridViewColumn("Account Balance", "AccountBalance", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Self-Bill Commission (Exc " & sVATText & ")", "DealerCommissionDue", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Self-Bill Adjustment (Exc " & sVATText & ")", "DealerCommissionAdjustment", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Free Text Commission (Exc " & sVATText & ")", "FreeTextValue", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn(sVATText, "Vat", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Total", "Total", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bOnStop", "bOnStop", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
            ' The data-bound flag is reset after the columns are rebuilt.
            Me.IsDatabind = False
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller carries on with
            ' whatever columns were added.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
