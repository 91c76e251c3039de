' Lays out the purchase order detail grid and the supplier-dependent status controls, and
' exchanges product availability and supplier cost data with web services. GridDraw styles each
' known column by name and hides the rest, then picks one of three column orders: integrated
' supplier (the selected supplier row's IsPOIntegratedSupplier flag), bVirtualSite, or the
' default. LoadSupplierAvailableQtyPrices and UpdateProductSupplierPrices both refill the shared
' mdsProductSupplierCost field for an integrated supplier, and the update routine saves only the
' rows it added. Option Compare Text makes the string comparisons case-insensitive, including the
' Select Case on column names.
Option Compare Text
Imports Calritro.View.Common
Imports System.Web
Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Run after dgvDetails has its columns and eMode is set, because editability is read from
    ''' eMode. Running it again reapplies every setting.
    ''' </summary>
    Private Sub GridDraw()
        Try
            Dim cellStyle As DataGridViewCellStyle
            Dim cellStyle1 As DataGridViewCellStyle
            Dim cellStyle2 As DataGridViewCellStyle
            Dim cellStyle3 As DataGridViewCellStyle
            ' Each header style is cloned from the grid's header default, so font and colours are
            ' kept and only the alignment differs. The New instance is replaced straight away by
            ' the clone. cellStyle3 is cloned from the data cell default and right-aligns numbers.
            cellStyle1 = New DataGridViewCellStyle
            cellStyle1 = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            cellStyle1.Alignment = DataGridViewContentAlignment.TopLeft
            cellStyle2 = New DataGridViewCellStyle
            cellStyle2 = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            cellStyle2.Alignment = DataGridViewContentAlignment.TopRight
            cellStyle = New DataGridViewCellStyle
            cellStyle = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            cellStyle.Alignment = DataGridViewContentAlignment.TopCenter
            cellStyle3 = New DataGridViewCellStyle
            cellStyle3 = dgvDetails.DefaultCellStyle.Clone
            cellStyle3.Alignment = DataGridViewContentAlignment.MiddleRight
            For Each col As DataGridViewColumn In dgvDetails.Columns
                Select Case col.Name
                    Case "bActionSelect"
                        ' The column is fetched again by name because only a checkbox column has
                        ' this type. The cast throws if "bActionSelect" is some other kind of
                        ' column, and the catch then reports the error.
                        With CType(dgvDetails.Columns("bActionSelect"), DataGridViewCheckBoxColumn)
                            .Width = 25
                            .HeaderText = ""
                            ' Selection can only be changed while adding or editing. In any other
                            ' mode the column is read-only. The same mode test is used for the
                            ' quantity, note, price and permanent-price columns.
                            If Me.eMode = enumMode.Edit Or eMode = enumMode.Add Then
                                .ReadOnly = False
                            Else
                                .ReadOnly = True
                            End If
                            .HeaderCell.Style = cellStyle
                        End With
                    Case "ChosenOrderQty"
                        With col
                            .Width = 65
                            .HeaderText = "Purchase Quantity"
                            If Me.eMode = enumMode.Edit Or eMode = enumMode.Add Then
                                .ReadOnly = False
                            Else
                                .ReadOnly = True
                            End If
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                            ' "#0" shows whole numbers only. For example 12.7 is shown as "13";
                            ' the stored value is not changed.
                            .DefaultCellStyle.Format = "#0"
                        End With
                    Case "SuggestedOrderQty"
                        With col
                            .Width = 65
                            .HeaderText = "Proposed Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "ProductCode"
                        With col
                            .Width = 100
                            .HeaderText = "Product Code"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle1
                        End With
                    Case "SupplierProductCode"
                        With col
                            .Width = 100
                            .HeaderText = "Supplier Product Code"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle1
                        End With
                    Case "Description"
                        With col
                            .Width = 200
                            .HeaderText = "Product Name"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle1
                        End With
                    Case "Note"
                        With col
                            .Width = 200
                            .HeaderText = "Note"
                            If Me.eMode = enumMode.Edit Or eMode = enumMode.Add Then
                                .ReadOnly = False
                            Else
                                .ReadOnly = True
                            End If
                            .HeaderCell.Style = cellStyle1
                        End With
                    Case "QtyOnOrder"
                        With col
                            .Width = 65
                            .HeaderText = "On Order Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "QtyInTransit"
                        With col
                            .Width = 65
                            .HeaderText = "In Transit Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "QtyAvailable"
                        With col
                            .Width = 65
                            .HeaderText = "Available Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                            ' The column is styled like the other quantities but stays hidden, and
                            ' no layout below shows it again.
                            .Visible = False
                        End With
                    Case "QtyInStock"
                        With col
                            .Width = 65
                            .HeaderText = "In Stock Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "SupplierAvailableQty"
                        With col
                            .Width = 65
                            .HeaderText = "Supplier Available Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "SupplierBackOrderQty"
                        With col
                            .Width = 65
                            .HeaderText = "Supplier Back Order Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "QtyOnBackorder"
                        With col
                            .Width = 65
                            .HeaderText = "Back Order Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "QtyAllocated"
                        With col
                            .Width = 65
                            .HeaderText = "Allocated Quantity"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle2
                            .DefaultCellStyle = cellStyle3
                        End With
                    Case "ProductPrice"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 65
                            .HeaderText = "Product Price"
                            If Me.eMode = enumMode.Edit Or eMode = enumMode.Add Then
                                .ReadOnly = False
                            Else
                                .ReadOnly = True
                            End If
                            .HeaderCell.Style = cellStyle2
                            ' A clone is used so that the currency format set next applies only to
                            ' this column's own style object.
                            .DefaultCellStyle = cellStyle3.Clone
                            ' The currency symbol is prepended as literal text. If CurrencySymbol
                            ' were "$", a value of 1234.5 would show as "$1234.50".
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                            ' Limits typed input in a price cell to 15 characters.
                            .MaxInputLength = 15
                        End With
                    Case "bActionPricePermanent"
                        With CType(dgvDetails.Columns("bActionPricePermanent"), DataGridViewCheckBoxColumn)
                            .Width = 80
                            .HeaderText = "Price Change Permanently"
                            If Me.eMode = enumMode.Edit Or eMode = enumMode.Add Then
                                .ReadOnly = False
                            Else
                                .ReadOnly = True
                            End If
                            ' col and the With target are the same column, so this sets that
                            ' column's header style.
                            col.HeaderCell.Style = cellStyle
                        End With
                    Case "decTotal"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = "Total"
                            .ReadOnly = True
                            ' The header style is cloned before WrapMode is changed, so that
                            ' "Total" stays on one line without affecting other columns that share
                            ' cellStyle2.
                            .HeaderCell.Style = cellStyle2.Clone
                            .HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
                            .DefaultCellStyle = cellStyle3.Clone
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        End With
                    Case "ProductCategoryName"
                        With col
                            .Width = 200
                            .HeaderText = "Category Name"
                            .ReadOnly = True
                            .HeaderCell.Style = cellStyle1
                        End With
                    Case Else
                        ' Any column not named above is hidden, including ProductID, SupplierID
                        ' and IntegratedSupplierProductCode. The virtual-site layout below shows
                        ' IntegratedSupplierProductCode again.
                        col.Visible = False
                End Select
            Next
            ' Skipped when the grid has no columns yet, because every lookup by name below would
            ' fail on an empty column collection.
            If dgvDetails.Columns.Count > 0 Then
                ' An integrated supplier gets the supplier availability, back order and product
                ' code columns. Price is read-only whatever the mode, and the visible columns are
                ' ordered 0 to 17.
                If Not cmbSupplier.SelectedItem Is Nothing AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
                    dgvDetails.Columns("SupplierAvailableQty").Visible = True
                    dgvDetails.Columns("SupplierBackOrderQty").Visible = True
                    dgvDetails.Columns("SupplierProductCode").Visible = True
                    dgvDetails.Columns("ProductPrice").ReadOnly = True
                    ' DisplayIndex values are set from 0 upward. Each column lands in its intended
                    ' slot, and the columns it displaces shift to the right.
                    dgvDetails.Columns("bActionSelect").DisplayIndex = 0
                    dgvDetails.Columns("ProductCode").DisplayIndex = 1
                    dgvDetails.Columns("Description").DisplayIndex = 2
                    dgvDetails.Columns("SupplierProductCode").DisplayIndex = 3
                    dgvDetails.Columns("ChosenOrderQty").DisplayIndex = 4
                    dgvDetails.Columns("SuggestedOrderQty").DisplayIndex = 5
                    dgvDetails.Columns("SupplierAvailableQty").DisplayIndex = 6
                    dgvDetails.Columns("SupplierBackOrderQty").DisplayIndex = 7
                    dgvDetails.Columns("ProductPrice").DisplayIndex = 8
                    dgvDetails.Columns("decTotal").DisplayIndex = 9
                    dgvDetails.Columns("QtyInStock").DisplayIndex = 10
                    dgvDetails.Columns("QtyOnOrder").DisplayIndex = 11
                    dgvDetails.Columns("QtyInTransit").DisplayIndex = 12
                    dgvDetails.Columns("QtyOnBackorder").DisplayIndex = 13
                    dgvDetails.Columns("QtyAllocated").DisplayIndex = 14
                    dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 15
                    dgvDetails.Columns("ProductCategoryName").DisplayIndex = 16
                    dgvDetails.Columns("Note").DisplayIndex = 17
                Else
                    ' On a virtual site the integrated product code replaces the supplier product
                    ' code as a read-only column. Price is editable even outside Add or Edit mode.
                    If bVirtualSite Then
                        dgvDetails.Columns("SupplierAvailableQty").Visible = False
                        dgvDetails.Columns("SupplierBackOrderQty").Visible = False
                        dgvDetails.Columns("SupplierProductCode").Visible = False
                        dgvDetails.Columns("IntegratedSupplierProductCode").Visible = True
                        dgvDetails.Columns("IntegratedSupplierProductCode").ReadOnly = True
                        dgvDetails.Columns("IntegratedSupplierProductCode").HeaderText = "Integrated Product Code"
                        dgvDetails.Columns("ProductPrice").ReadOnly = False
                        dgvDetails.Columns("bActionSelect").DisplayIndex = 0
                        dgvDetails.Columns("ProductCode").DisplayIndex = 1
                        dgvDetails.Columns("Description").DisplayIndex = 2
                        dgvDetails.Columns("IntegratedSupplierProductCode").DisplayIndex = 3
                        dgvDetails.Columns("ChosenOrderQty").DisplayIndex = 4
                        dgvDetails.Columns("SuggestedOrderQty").DisplayIndex = 5
                        dgvDetails.Columns("ProductPrice").DisplayIndex = 6
                        dgvDetails.Columns("decTotal").DisplayIndex = 7
                        dgvDetails.Columns("QtyInStock").DisplayIndex = 8
                        dgvDetails.Columns("QtyOnOrder").DisplayIndex = 9
                        dgvDetails.Columns("QtyInTransit").DisplayIndex = 10
                        dgvDetails.Columns("QtyOnBackorder").DisplayIndex = 11
                        dgvDetails.Columns("QtyAllocated").DisplayIndex = 12
                        dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 13
                        dgvDetails.Columns("ProductCategoryName").DisplayIndex = 14
                        dgvDetails.Columns("Note").DisplayIndex = 15
                    Else
                        dgvDetails.Columns("SupplierAvailableQty").Visible = False
                        dgvDetails.Columns("SupplierBackOrderQty").Visible = False
                        dgvDetails.Columns("SupplierProductCode").Visible = False
                        ' With neither an integrated supplier nor a virtual site, price editing
                        ' follows the mode, as it did in the column loop.
                        dgvDetails.Columns("ProductPrice").ReadOnly = Not (Me.eMode = enumMode.Edit Or eMode = enumMode.Add)
                        dgvDetails.Columns("bActionSelect").DisplayIndex = 0
                        dgvDetails.Columns("ProductCode").DisplayIndex = 1
                        dgvDetails.Columns("Description").DisplayIndex = 2
                        dgvDetails.Columns("ChosenOrderQty").DisplayIndex = 3
                        dgvDetails.Columns("SuggestedOrderQty").DisplayIndex = 4
                        dgvDetails.Columns("ProductPrice").DisplayIndex = 5
                        dgvDetails.Columns("decTotal").DisplayIndex = 6
                        dgvDetails.Columns("QtyInStock").DisplayIndex = 7
                        dgvDetails.Columns("QtyOnOrder").DisplayIndex = 8
                        dgvDetails.Columns("QtyInTransit").DisplayIndex = 9
                        dgvDetails.Columns("QtyOnBackorder").DisplayIndex = 10
                        dgvDetails.Columns("QtyAllocated").DisplayIndex = 11
                        dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 12
                        dgvDetails.Columns("ProductCategoryName").DisplayIndex = 13
                        dgvDetails.Columns("Note").DisplayIndex = 14
                    End If
                End If
                ' Rows are sorted by product name after every layout.
                dgvDetails.Sort(dgvDetails.Columns("Description"), System.ComponentModel.ListSortDirection.Ascending)
                ' Freezing a column also freezes every column to its left in display order.
                ' Select, code and name hold display slots 0 to 2 in all three layouts, so those
                ' three stay in view during horizontal scrolling.
                dgvDetails.Columns("bActionSelect").Frozen = True
                dgvDetails.Columns("Description").Frozen = True
                dgvDetails.Columns("ProductCode").Frozen = True
                ' Called only after columns, order and sorting are final.
                GridColor()
            End If
            ' The no-VAT checkbox can only be used when bPOwithoutVATAllowed is set.
            If bPOwithoutVATAllowed = False Then
                chkNoVAT.Enabled = False
            Else
                chkNoVAT.Enabled = True
            End If
        Catch ex As Exception
            ' Any failure stops the layout at that point and is shown as a critical message. The
            ' grid keeps whatever settings were applied before the failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Integration code"
    ''' <summary>
    ''' For an integrated supplier, reloads the latest cost list for the selected supplier into
    ''' mdsProductSupplierCost. It then asks owInt for product availability on dsMain for every
    ''' supplier type.
    ''' </summary>
    Private Sub LoadSupplierAvailableQtyPrices()

        Try
            If Not cmbSupplier.SelectedItem Is Nothing AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
                ' The arguments are 0, the selected supplier ID and the dealer code.
                ' UpdateProductSupplierPrices makes the same call.
                mdsProductSupplierCost = oWS.LatestSupplierProductCostList(0, CInt(cmbSupplier.SelectedValue), cSession.DealerCode)
            End If
            ' This call runs even when the supplier check above fails or no supplier is selected.
            owInt.GetProductAvaliability(dsMain, wsi.OrderType.PurchersOrder, "", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Records a new cost row for each selected grid row whose price differs from the supplier's
    ''' latest cost, then saves only those added rows. Does nothing for a non-integrated supplier.
    ''' </summary>
    Private Sub UpdateProductSupplierPrices()
        Try
            If Not cmbSupplier.SelectedItem Is Nothing AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
                Dim dsProductSupplier As DataSet
                ' The supplier-product link list is needed below to fill productsupplierid on each
                ' new cost row.
                dsProductSupplier = oWS.SuppliersProductList(CInt(cmbSupplier.SelectedValue), 0, cSession.DealerCode)

                Dim drrProductSupplier() As DataRow
                Dim odrProductSupplierCost As DataRow
                ' The cost list is reloaded here, so only rows added in this call count as changes
                ' when saving below.
                mdsProductSupplierCost = oWS.LatestSupplierProductCostList(0, CInt(cmbSupplier.SelectedValue), cSession.DealerCode)
                For Each dgvr As DataGridViewRow In dgvDetails.Rows
                    ' Only rows whose selection checkbox is ticked are considered.
                    If dgvr.Cells("bActionSelect").Value = True Then
                        ' The filter is built by joining the cell values into the expression text.
                        ' ProductID and SupplierID are expected to be numeric so the expression
                        ' parses.
                        If Not mdsProductSupplierCost.Tables("tblProductSupplierCost").Select("ProductID=" & dgvr.Cells("ProductID").Value & " And SupplierID=" & dgvr.Cells("SupplierID").Value) Is Nothing Then
                            drrProductSupplier = mdsProductSupplierCost.Tables("tblProductSupplierCost").Select("ProductID=" & dgvr.Cells("ProductID").Value & " And SupplierID=" & dgvr.Cells("SupplierID").Value)
                            ' A row is added when no cost exists for the product and supplier, or
                            ' when the first cost found differs from the grid price and that price
                            ' is nonzero. For example, cost 10.00 with grid price 12.50 adds a
                            ' row; grid price 0 adds nothing unless no cost exists. The And does
                            ' not short-circuit, so both comparisons are always evaluated.
                            If drrProductSupplier.Length <= 0 OrElse (drrProductSupplier(0)("Cost") <> dgvr.Cells("ProductPrice").Value And dgvr.Cells("ProductPrice").Value <> 0) Then
                                odrProductSupplierCost = mdsProductSupplierCost.Tables("tblProductSupplierCost").NewRow()
                                ' The new cost takes effect from today's date without a time, with
                                ' the grid price and the current employee and country.
                                odrProductSupplierCost("EffectiveDate") = Now.Date
                                odrProductSupplierCost("Cost") = dgvr.Cells("ProductPrice").Value
                                odrProductSupplierCost("productID") = dgvr.Cells("productid").Value
                                odrProductSupplierCost("supplierid") = dgvr.Cells("SupplierId").Value
                                ' The supplier-product link is matched on ProductID alone, and the
                                ' first match is used. If there is no match, indexing the empty
                                ' array throws and the catch shows the message, so no cost row
                                ' from this call is saved.
                                drrProductSupplier = dsProductSupplier.Tables("tblProductSupplier").Select("ProductID=" & dgvr.Cells("productid").Value)
                                odrProductSupplierCost("productsupplierid") = drrProductSupplier(0)("productsupplierID")
                                odrProductSupplierCost("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                odrProductSupplierCost("CountryID") = cSession.CountryID
                                mdsProductSupplierCost.Tables("tblProductSupplierCost").Rows.Add(odrProductSupplierCost)
                            End If
                        End If
                    End If
                Next
                ' GetChanges returns only the rows added above, or Nothing when none were added,
                ' so the web service receives nothing in that case.
                If Not mdsProductSupplierCost Is Nothing AndAlso Not mdsProductSupplierCost.GetChanges Is Nothing Then
                    oWS.ProductSupplierCostSave(mdsProductSupplierCost.GetChanges, cSession.DealerCode)
                End If
            End If
        Catch ex As Exception
            ' Failures here are shown with the information icon instead of the critical one used
            ' by the other handlers.
            MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the status checkboxes and supplier labels between the integrated supplier set and
    ''' the standard set. It does not catch exceptions, so a selected row without
    ''' IsPOIntegratedSupplier throws to the caller.
    ''' </summary>
    Private Sub ChangeStatusForSupplier()
        ' A combo whose text contains "DataRowView" is treated the same as having no supplier
        ' selected, so the flag is read only from a properly displayed selection.
        If Not (cmbSupplier.SelectedItem Is Nothing OrElse cmbSupplier.Text.Contains("DataRowView")) AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
            ' For an integrated supplier, only "supplier confirmed" is offered. The approved, sent
            ' and responded checkboxes are hidden.
            If chkStatusSupplierConfirmed.Visible = False Then
                chkStatusSupplierConfirmed.Visible = True
            Else
            End If
            chkStatusApproved.Visible = False
            chkStatusSentToSupplier.Visible = False
            chkStatusSupplierResponded.Visible = False
            ' lblSupplierRespondedStatus is not set in this branch, so it keeps the visibility it
            ' had before.
            lblSupResStatus.Visible = True
            lblSupProductCodeEditMsg.Visible = True
        Else
            ' For other suppliers the confirmed checkbox is hidden, and the three manual status
            ' checkboxes are shown again below.
            If chkStatusSupplierConfirmed.Visible = True Then
                chkStatusSupplierConfirmed.Visible = False
            End If
            ' Only a virtual site shows the product code edit message and the supplier response
            ' labels when the supplier is not integrated.
            If bVirtualSite Then
                lblSupProductCodeEditMsg.Visible = True
                lblSupplierRespondedStatus.Visible = True
                lblSupResStatus.Visible = True
            Else
                lblSupProductCodeEditMsg.Visible = False
                lblSupplierRespondedStatus.Visible = False
                lblSupResStatus.Visible = False
            End If
            chkStatusApproved.Visible = True
            chkStatusSentToSupplier.Visible = True
            chkStatusSupplierResponded.Visible = True
        End If
    End Sub
#End Region

End Class
