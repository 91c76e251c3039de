' Builds the column layout of the results grid on the deals details form. It applies shared grid
' styling, stops users adding or deleting rows, turns off column auto-generation, then rebuilds
' every column from scratch. Which Price and Total fields are bound depends on rdoIncVat when the
' method runs, so it has to run again for the grid to follow a change of that choice. Any
' exception is shown in a message box rather than passed to the caller.
Imports Calritro.View
Imports Calritro.View.Common
Imports System.Windows.Forms.DataGridView

Partial Public Class frmDealsDetails
  Inherits frmBase

  Private Sub CreateGridColumnStyle()
    Try
      ' GridStyling runs first, so the assignments after it win for any property both of them set.
      GridStyling(dgvResults)
      dgvResults.AllowUserToAddRows = False
      dgvResults.AllowUserToDeleteRows = False
      ' Without this, binding a data source would add a generated column for each field next to
      ' the hand-built columns below.
      dgvResults.AutoGenerateColumns = False
      dgvResults.MultiSelect = False
      ' Together with MultiSelect off, at most one whole row can be selected at a time.
      dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
      dgvResults.AllowUserToResizeColumns = True
      ' Lets long text, such as product names in the 300-wide column, wrap inside the cell instead
      ' of being cut off.
      dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
      With dgvResults.Columns
        ' Clearing first means a repeated call replaces the columns instead of appending a second
        ' set.
        .Clear()
        .Add(AddDataGridViewColumn("Product Name", "ProductName", 300, DataGridViewContentAlignment.MiddleLeft, _
                                   True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        .Add(AddDataGridViewColumn("Product Code", "ProductCode", 175, DataGridViewContentAlignment.MiddleLeft, _
                                   True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        ' The "#0" format shows whole numbers with no decimals, so a quantity of 3 displays as
        ' "3".
        .Add(AddDataGridViewColumn("Qty", "Qty", 80, DataGridViewContentAlignment.MiddleRight, _
                                   True, GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

        ' With VAT included, two columns headed Price are added. The first is bound to
        ' PriceWithVat. The second is bound to Price and differs only in passing False for the
        ' argument after -1.
        If rdoIncVat.Checked Then
          .Add(AddDataGridViewColumn("Price", "PriceWithVat", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
          .Add(AddDataGridViewColumn("Price", "Price", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
        Else
          ' Without VAT, only the plain Price column is added, so the grid has one fewer column.
          .Add(AddDataGridViewColumn("Price", "Price", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        End If

        ' Commission, Cost, Cash Back and GP are the same in both modes; only the Price and Total
        ' columns depend on the VAT choice.
        .Add(AddDataGridViewColumn("Commission", "Commission", 80, DataGridViewContentAlignment.MiddleRight, _
                                   True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        .Add(AddDataGridViewColumn("Cost", "Cost", 80, DataGridViewContentAlignment.MiddleRight, _
                                   True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        .Add(AddDataGridViewColumn("Cash Back", "CashBack", 80, _
                                   DataGridViewContentAlignment.MiddleRight, True, _
                                   GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        .Add(AddDataGridViewColumn("GP", "GP", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, _
                                   cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                   DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        ' Follows the same pairing as Price: TotalWithVat comes first, then Total with False in
        ' the argument after -1.
        If rdoIncVat.Checked Then
          .Add(AddDataGridViewColumn("Total", "TotalWithVat", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
          .Add(AddDataGridViewColumn("Total", "Total", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
        Else
          ' The plain Total field is used when VAT is not included.
          .Add(AddDataGridViewColumn("Total", "Total", 80, _
                                     DataGridViewContentAlignment.MiddleRight, True, _
                                     GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
        End If
      End With
    Catch ex As Exception
      ' Columns added before the failure stay in the grid, so after an error the grid may hold
      ' only part of the layout.
      MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
    End Try
  End Sub

End Class
