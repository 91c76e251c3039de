' Sets up the columns of the dgvSecondary grid, which lists returned or exchanged items. Each
' column is created through the AddDataGridViewColumn helper and then added to the grid in a fixed
' order. The columns are a select checkbox, product identity, quantities, tax and price shown with
' the session currency symbol, a return-location combo, and several link-label columns. The combo
' lists only active locations of the logged-in site; for example, a site ID of 3 gives the filter
' "SiteID=3 AND isActive=1". After the columns are added, ProductID is hidden, and the location
' column is locked when IsVoucherMeAllowed is True.
Imports Calritro.Reports
Imports Calritro.View.Common
Partial Public Class frmConsumerReturn
    Inherits frmBase

    ''' <summary>
    ''' Builds the columns of dgvSecondary in display order. Call it once, because a second call
    ''' would add a second set of columns.
    ''' </summary>
    Private Sub GridDrawReturnedOrExchanged()
        Try
            ' The checkbox column has a single space as its header text, so its header looks
            ' blank.
            Dim dgvColSelect As DataGridViewColumn = mCommon.AddDataGridViewColumn(" ", "Select", 30, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, , , , , , , , , , , False)

            ' This column is created like the others but hidden once all columns are added, so
            ' each row keeps its product ID without showing it.
            Dim dgvcChkProductID As DataGridViewColumn = AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, , "", , , "", , System.Windows.Forms.DataGridViewColumnSortMode.Automatic, 0, , False, , True, 0)
            ' The second argument is the column name that later lookups such as
            ' Columns("ProductID") and Columns("LocationID") rely on.
            Dim dgvcProductCode As DataGridViewColumn = mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.TopLeft, True)
            Dim dgvcbProductName As DataGridViewColumn = mCommon.AddDataGridViewColumn("Description", "ProductName", 200, DataGridViewContentAlignment.TopLeft, True)

            Dim dgvcbQuantity As DataGridViewColumn = mCommon.AddDataGridViewColumn("Quantity", "Quantity", 65, DataGridViewContentAlignment.TopRight, True)
            ' The rejected quantity sits next to Quantity and is right-aligned the same way.
            Dim dgvcbRejectedQty As DataGridViewColumn = AddDataGridViewColumn("Rejected Quantity", "RejectedQty", 65, DataGridViewContentAlignment.TopRight, True, , , , , , , , , , , , False)
            ' The currency symbol becomes part of the format string. For example, 4.5 shows as the
            ' symbol followed by 4.50.
            Dim dgvcbTotalTax As DataGridViewColumn = mCommon.AddDataGridViewColumn(mCommon.sVATText, "TotalTax", 65, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00")
            ' Uses the same currency format string as the tax column, so both show two decimal
            ' places after the symbol.
            Dim dgvcbSellingPrice As DataGridViewColumn = mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 65, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00")

            'SITE
            Dim dgvcbSiteLocation As DataGridViewColumn = mCommon.AddDataGridViewColumn("Return Location", "LocationID", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.ComboColumn, , , New  _
                DataView(Me.dtSiteLocation, "SiteID=" & cSession.LogedInSiteID.ToString & " AND isActive=1", "", DataViewRowState.CurrentRows), "Name", "LocationID")


            ' Despite its variable name, this holds the Phone Number column.
            Dim dgvcbTextThirdCol As DataGridViewColumn = mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 200, DataGridViewContentAlignment.TopLeft, True)
            Dim dgvcbTrackableItemDetails As DataGridViewColumn = mCommon.AddDataGridViewColumn("Trackable Details", "TrackableItemDetails", 250, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn)


            ' The columns from here to ProductCategory share one argument pattern: link-label type
            ' with automatic sorting.
            Dim dgvcbTrackableItemNumber As DataGridViewColumn = mCommon.AddDataGridViewColumn("Trackable Number", "TrackableNumber", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, , , , , , System.Windows.Forms.DataGridViewColumnSortMode.Automatic, , , False, , False)
            Dim dgvcbStatus As DataGridViewColumn = mCommon.AddDataGridViewColumn("Status", "Status", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, , , , , , System.Windows.Forms.DataGridViewColumnSortMode.Automatic, , , False, , False)
            Dim dgvcbLocationText As DataGridViewColumn = mCommon.AddDataGridViewColumn("LocationText", "LocationText", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, , , , , , System.Windows.Forms.DataGridViewColumnSortMode.Automatic, , , False, , False)
            Dim dgvcbProductCategory As DataGridViewColumn = mCommon.AddDataGridViewColumn("ProductCategory", "ProductCategory", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, , , , , , System.Windows.Forms.DataGridViewColumnSortMode.Automatic, , , False, , False)
            ' Despite its variable name, this column is named ExchangeProductName and headed
            ' "Exchanged With".
            Dim dgvcbNewProductCode As DataGridViewColumn = mCommon.AddDataGridViewColumn("Exchanged With", "ExchangeProductName", 200, DataGridViewContentAlignment.TopLeft, True)

            ' Columns appear in the order they are added here. The Visible and ReadOnly settings
            ' below find columns by the name given when each was created, not by position.
            dgvSecondary.Columns.Add(dgvColSelect)
            ' With Select at index 0, ProductID is at index 1.
            dgvSecondary.Columns.Add(dgvcChkProductID)
            dgvSecondary.Columns.Add(dgvcProductCode)
            dgvSecondary.Columns.Add(dgvcbProductName)
            dgvSecondary.Columns.Add(dgvcbQuantity)
            dgvSecondary.Columns.Add(dgvcbRejectedQty)
            dgvSecondary.Columns.Add(dgvcbTotalTax)
            dgvSecondary.Columns.Add(dgvcbSellingPrice)

            ' Eight columns come before it, so the return location sits at index 8, and the grid
            ' ends with 16 columns at index 15.
            dgvSecondary.Columns.Add(dgvcbSiteLocation)

            dgvSecondary.Columns.Add(dgvcbTextThirdCol)

            dgvSecondary.Columns.Add(dgvcbTrackableItemDetails)
            dgvSecondary.Columns.Add(dgvcbTrackableItemNumber)
            dgvSecondary.Columns.Add(dgvcbStatus)
            dgvSecondary.Columns.Add(dgvcbLocationText)
            dgvSecondary.Columns.Add(dgvcbProductCategory)
            dgvSecondary.Columns.Add(dgvcbNewProductCode)

            ' The name indexer returns Nothing for an unknown name, and setting Visible on it then
            ' throws into the Catch below.
            dgvSecondary.Columns("ProductID").Visible = False
            ' Locks the return location only. Quantities and other editable columns stay editable
            ' either way.
            If (IsVoucherMeAllowed = True) Then
                ' ReadOnly on the column covers every cell in it, including rows added later.
                dgvSecondary.Columns("LocationID").ReadOnly = True
            End If
        Catch ex As Exception
            ' The error is shown and not rethrown. The grid may be left with none or only some of
            ' its columns.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
