' Lets a user choose the products and quantities for one purchase order in a grid, and keeps the
' owning purchase order form's total and tax up to date while they edit. The caller passes in a
' shared DataSet and the order's site, supplier and country IDs. Load fills the channel and
' category lookups and then binds the grid to that DataSet's PurchaseOrderDetail view. A search
' asks oWS for matching products, merges the result with rows the user already touched, and
' rebuilds and restyles the grid columns. Cell edits recompute each line total, then
' CalculatePOTotal writes the order totals back through SalestarOwner, which must be a
' frmPurchaseOrder. Option Compare Text makes every "=" string comparison in this file
' case-insensitive, so "bActionSelect" and "BactionSelect" match; String.Compare calls are not
' affected.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' SalestarOwner is cast to frmPurchaseOrder without a check in POTotal, POTax and
''' CalculatePOTotal. The opener must therefore set it to a frmPurchaseOrder before any selection or
''' price change. Otherwise the cast fails and the exception ends in a message box.
''' </summary>
Public Class frmPurchaseOrderDetails
    Inherits frmBase

    ''' <summary>
    ''' Holds the same DataSet object the caller passed in, so edits to PurchaseOrderDetail rows are
    ''' seen by the caller without copying back. Rows.Find in MergeProductSearch needs that table to
    ''' have ProductID as its primary key. PopulatePODetails and PopulateLookups also read the
    ''' PurchaseOrder and PurchaseOrderChannel tables from it.
    ''' </summary>
    Public mdsMain As DataSet
    Public mdsMainCopy As DataSet
    ''' <summary>
    ''' Built by PopulateLookups. After that runs, its tblChannel table holds only active channels,
    ''' in the same order as the items of chklbChannels, and btnSearch relies on that order to map
    ''' checked items to ChannelIDs.
    ''' </summary>
    Public mdsLookups As DataSet
    ''' <summary>
    ''' Cached category list for the "this supplier" search option. It is loaded once on first use,
    ''' so the "&lt;&lt; All &gt;&gt;" row that PopulateProductCategory inserts is added only once.
    ''' </summary>
    Public mdsProductCategorySelected As DataSet
    ''' <summary>
    ''' Cached category list for the "all suppliers" option, loaded once from a supplier ID of 0
    ''' with the same single insertion of "&lt;&lt; All &gt;&gt;".
    ''' </summary>
    Public mdsProductCategoryAll As DataSet

    ''' <summary>
    ''' Set by the constructor. PopulatePODetails replaces it with the PurchaseOrderID from the
    ''' PurchaseOrder table when it is below 1 and that table has a row.
    ''' </summary>
    Private iPurchaseOrderID As Integer
    Private iIssuingSite As Integer
    Private iInvoiceSiteID As Integer
    Private iReceivingSiteID As Integer
    Private iSupplierID As Integer
    Private iCountryID As Integer

    ''' <summary>
    ''' These flags mirror the Checked state of the column menu items. GridDraw reads them each time
    ''' the columns are regenerated, so a hidden column stays hidden after a new search rebuilds the
    ''' grid.
    ''' </summary>
    Private ShowColAvgDailySales As Boolean
    Private ShowColPendingSales As Boolean
    Private ShowColLastWeekSales As Boolean
    Private ShowColPendingPurchases As Boolean
    Private ShowColCheapestDeal As Boolean

    ''' <summary>
    ''' The untranslated text is kept in llAdvance.Tag while the translated text is shown. This lets
    ''' llAdvance_Click compare against the constant no matter what language is displayed.
    ''' </summary>
    Const SHOWADVANCE As String = "Advanced Search >>"
    Const HIDEADVANCE As String = "<< Simple Search"

    ''' <summary>
    ''' When this is nonzero, the grid uses the supplier-availability layout and shows the Check
    ''' Availability button. Missing SupplierProductCode values then trigger the prompt in
    ''' dgvDetails_CellContentClick. It must be set before the form loads, because Load and GridDraw
    ''' read it.
    ''' </summary>
    Public miTpointSupId As Integer
    ''' <summary>
    ''' Filled by btnCheckAvailability_Click from the current row's SupplierProductCode just before
    ''' the availability dialog opens.
    ''' </summary>
    Public miSupplierProduct As String



    ''' <summary>
    ''' Checked only when miTpointSupId is 0. It switches the grid to the layout that shows
    ''' IntegratedSupplierProductCode and turns on the integrated-code prompts.
    ''' </summary>
    Public bVirtualSite As Boolean = False
#Region "Properties"
    ''' <summary>
    ''' Passes straight through to the owner's POTotal, with no local copy. A null owner raises a
    ''' NullReferenceException and an owner of another type raises an InvalidCastException.
    ''' </summary>
    Public Property POTotal() As Decimal
        Get
            Return CType(Me.SalestarOwner, frmPurchaseOrder).POTotal
        End Get
        Set(ByVal value As Decimal)
            CType(Me.SalestarOwner, frmPurchaseOrder).POTotal = value
        End Set
    End Property
    ''' <summary>
    ''' Passes straight through to the owner's POTax, in the same way as POTotal.
    ''' </summary>
    Public Property POTax() As Decimal
        Get
            Return CType(Me.SalestarOwner, frmPurchaseOrder).POTax
        End Get
        Set(ByVal value As Decimal)
            CType(Me.SalestarOwner, frmPurchaseOrder).POTax = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The five menu handlers that follow all open frmPurchaseOrderDetailsSales for the selected
    ''' product and differ only in the tab they preselect. This one opens the sales tab. They act
    ''' only when exactly one row is selected; with none or several they do nothing.
    ''' </summary>
    Private Sub tsmiSaleDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaleDetails.Click
        Try
            If Me.dgvDetails.SelectedRows.Count = 1 Then
                ' ProductID is converted through its string form. A DBNull value becomes "" and
                ' CInt then throws, and the Catch turns that into a message box.
                Dim frm As New frmPurchaseOrderDetailsSales(CInt(Me.dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString), Me.dgvDetails.SelectedRows(0).Cells("Description").Value.ToString)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.tcPastSales.SelectedTab = frm.tpSales
                ' ShowDialog blocks until the child closes. Dispose is called afterwards because a
                ' form shown modally is not disposed when it is closed.
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same as the sales-details handler, but it preselects the channel breakdown tab.
    ''' </summary>
    Private Sub tsmiChannelSaleBreakdown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiChannelSaleBreakdown.Click
        Try
            If Me.dgvDetails.SelectedRows.Count = 1 Then
                Dim frm As New frmPurchaseOrderDetailsSales(CInt(Me.dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString), Me.dgvDetails.SelectedRows(0).Cells("Description").Value.ToString)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.tcPastSales.SelectedTab = frm.tpChannelBreakdown
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, preselecting the dealer breakdown tab.
    ''' </summary>
    Private Sub tsmiDealerSaleBreakdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDealerSaleBreakdown.Click
        Try
            If Me.dgvDetails.SelectedRows.Count = 1 Then
                Dim frm As New frmPurchaseOrderDetailsSales(CInt(Me.dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString), Me.dgvDetails.SelectedRows(0).Cells("Description").Value.ToString)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.tcPastSales.SelectedTab = frm.tpDealerBreakdown
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, preselecting the trend tab.
    ''' </summary>
    Private Sub tsmiTrend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrend.Click
        Try
            If Me.dgvDetails.SelectedRows.Count = 1 Then
                Dim frm As New frmPurchaseOrderDetailsSales(CInt(Me.dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString), Me.dgvDetails.SelectedRows(0).Cells("Description").Value.ToString)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.tcPastSales.SelectedTab = frm.tpTrend
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, preselecting the prices tab.
    ''' </summary>
    Private Sub tsmiPrices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPrices.Click
        Try
            If Me.dgvDetails.SelectedRows.Count = 1 Then
                Dim frm As New frmPurchaseOrderDetailsSales(CInt(Me.dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString), Me.dgvDetails.SelectedRows(0).Cells("Description").Value.ToString)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.tcPastSales.SelectedTab = frm.tpPrices
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without a separate save step, because grid edits have already been written into
    ''' mdsMain, which the caller shares.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order of steps matters. The column flags are read from the menus before any GridDraw
    ''' call, and the lookups (channels, categories) are filled before the grid is first bound.
    ''' </summary>
    Private Sub frmPurchaseOrderDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Size = New System.Drawing.Size(800, 600)
            ' Seeds each visibility flag from the designer's Checked state so that GridDraw and
            ' the toggle handlers start in agreement with the menu.
            ShowColAvgDailySales = tsmiColAvgDailySales.Checked
            ShowColPendingSales = tsmiColPendingSales.Checked
            ShowColLastWeekSales = tsmiColLastWeekSales.Checked
            ShowColPendingPurchases = tsmiColPendingPurchases.Checked
            ShowColCheapestDeal = tsmiColCheapestDeal.Checked

            llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
            llAdvance.Tag = SHOWADVANCE
            pnlSearchAdvanced.Visible = False
            ' If this changes the radio state, rbSupplierOption_CheckedChanged loads the
            ' supplier's categories right away. The later PopulateProductCategory call inside
            ' PopulateLookups then finds the cache filled, so it neither downloads again nor
            ' inserts a second "<< All >>" row.
            rbThisSupplier.Checked = True

            PopulateLookups()
            PopulatePODetails()

            ' There are three cases. A nonzero miTpointSupId shows both the button and the label.
            ' A zero ID hides the button, and the label then follows bVirtualSite.
            If (miTpointSupId <> 0) Then
                btnCheckAvailability.Visible = True
                lblSupProductCodeEditMsg.Visible = True
            Else
                btnCheckAvailability.Visible = False

                If bVirtualSite Then
                    lblSupProductCodeEditMsg.Visible = True
                Else
                    lblSupProductCodeEditMsg.Visible = False
                End If
            End If

            ' Not binds tighter than And, so this reads as "(button hidden) and (label shown)". In
            ' that case the label takes over the button's position.
            If Not btnCheckAvailability.Visible And lblSupProductCodeEditMsg.Visible Then
                lblSupProductCodeEditMsg.Left = btnCheckAvailability.Left
                lblSupProductCodeEditMsg.Top = btnCheckAvailability.Top
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' A search needs at least one channel. The checked channels become a comma-separated ID list,
    ''' the search result is merged into mdsMain, and then the grid is unbound, rebuilt, filtered
    ''' and restyled.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim strChannels As String = ""

            If chklbChannels.CheckedItems.Count <= 0 Then
                mCommon.MsgBox("Atleast one channel needed", MsgBoxStyle.Information, "salestar connect")
                ' llAdvance_Click toggles the panel, so it is called only when the panel is
                ' hidden, which guarantees the channel list is visible before it takes focus.
                If pnlSearchAdvanced.Visible = False Then llAdvance_Click(Nothing, Nothing)
                chklbChannels.Focus()
                Exit Sub
            Else
                ' Item i of the checked list box corresponds to row i of tblChannel. For example,
                ' with channel rows holding IDs 3, 5 and 9 and items 0 and 2 checked, strChannels
                ' becomes "3,9".
                For i As Integer = 0 To chklbChannels.Items.Count - 1
                    If chklbChannels.GetItemChecked(i) Then
                        If strChannels.Length = 0 Then
                            strChannels = mdsLookups.Tables("tblChannel").Rows(i)("ChannelID").ToString
                        Else
                            strChannels = strChannels & "," & mdsLookups.Tables("tblChannel").Rows(i)("ChannelID").ToString
                        End If
                    End If
                Next
            End If

            ' When criteria are ignored, the name, code, barcode and supplier product code are
            ' sent empty and the category as 0. Only the channels and the supplier scope still
            ' apply. The department argument is always 0.
            If chkIgnoreSearchCriteria.Checked Then
                MergeProductSearch(Me.iPurchaseOrderID, _
                                   Me.iIssuingSite, _
                                   Me.iInvoiceSiteID, _
                                   Me.iReceivingSiteID, _
                                   Me.iSupplierID, _
                                    "", "", "", _
                                   0, _
                                    strChannels, 0, "", _
                                   IIf(rbThisSupplier.Checked, mCommon.enumPOProductSearch.PreferredSupplier, mCommon.enumPOProductSearch.AllSuppliers))

            Else
                ' txtPCode is passed as both ProductCode and BarCode, so the one box searches both
                ' fields. A non-numeric category value is sent as 0, the same ID as the inserted
                ' "<< All >>" row.
                MergeProductSearch(Me.iPurchaseOrderID, _
                                  Me.iIssuingSite, _
                                  Me.iInvoiceSiteID, _
                                  Me.iReceivingSiteID, _
                                  Me.iSupplierID, _
                                   Me.txtPName.Text.Trim, _
                                   Me.txtPCode.Text.Trim, _
                                   Me.txtPCode.Text.Trim, _
                                  IIf(IsNumeric(Me.cmbPCategory.SelectedValue), Me.cmbPCategory.SelectedValue, 0), _
                                   strChannels, _
                                   0, _
                                  Me.txtSupplierProductCode.Text.Trim, _
                                   IIf(rbThisSupplier.Checked, mCommon.enumPOProductSearch.PreferredSupplier, mCommon.enumPOProductSearch.AllSuppliers))

            End If

            ' The grid is unbound first because GridInitialize clears Rows, and a DataGridView
            ' throws when the Rows of a data-bound grid are cleared. Binding again afterwards
            ' regenerates the columns from the table for GridDraw to style.
            Me.dgvDetails.DataSource = Nothing
            GridInitialize()

            Me.dgvDetails.DataSource = Me.mdsMain.Tables("PurchaseOrderDetail").DefaultView
            ' The DefaultView was just rebound, so the "selected only" filter is applied again to
            ' the refreshed data.
            ApplyLocalFilter()

            ' The header context menu is attached only when the table has rows.
            If Me.mdsMain.Tables("PurchaseOrderDetail").Rows.Count > 0 Then
                Me.dgvDetails.ContextMenuStrip = Me.cmsHeaderOptions
            Else
                Me.dgvDetails.ContextMenuStrip = Nothing
            End If

            GridDraw()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Flips the flag and applies it to the three weekly sales columns together, then syncs the
    ''' menu tick to the flag. If the grid has no such column the assignment fails and the message
    ''' box reports it.
    ''' </summary>
    Private Sub tsmiColLastWeekSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiColLastWeekSales.Click
        Try
            Me.ShowColLastWeekSales = Not Me.ShowColLastWeekSales
            Me.dgvDetails.Columns("LastWeekSoldQty").Visible = Me.ShowColLastWeekSales
            Me.dgvDetails.Columns("Last2WeekSoldQty").Visible = Me.ShowColLastWeekSales
            Me.dgvDetails.Columns("Last3WeekSoldQty").Visible = Me.ShowColLastWeekSales
            Me.tsmiColLastWeekSales.Checked = Me.ShowColLastWeekSales
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern for the pending sales column alone.
    ''' </summary>
    Private Sub tsmiColPendingSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiColPendingSales.Click
        Try
            Me.ShowColPendingSales = Not Me.ShowColPendingSales
            Me.dgvDetails.Columns("PendingSalesQty").Visible = Me.ShowColPendingSales
            Me.tsmiColPendingSales.Checked = Me.ShowColPendingSales
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern for the pending purchase column.
    ''' </summary>
    Private Sub tsmiColPendingPurchases_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiColPendingPurchases.Click
        Try
            Me.ShowColPendingPurchases = Not Me.ShowColPendingPurchases
            Me.dgvDetails.Columns("PendingPurchaseQty").Visible = Me.ShowColPendingPurchases
            Me.tsmiColPendingPurchases.Checked = Me.ShowColPendingPurchases
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern for the average daily sales column.
    ''' </summary>
    Private Sub tsmiColAvgDailySales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiColAvgDailySales.Click
        Try
            Me.ShowColAvgDailySales = Not Me.ShowColAvgDailySales
            Me.dgvDetails.Columns("AverageDailySales").Visible = Me.ShowColAvgDailySales
            Me.tsmiColAvgDailySales.Checked = Me.ShowColAvgDailySales
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern for the cheapest supplier column.
    ''' </summary>
    Private Sub tsmiColCheapestDeal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiColCheapestDeal.Click
        Try
            Me.ShowColCheapestDeal = Not Me.ShowColCheapestDeal
            Me.dgvDetails.Columns("CheapestSupplierAndPrice").Visible = Me.ShowColCheapestDeal
            Me.tsmiColCheapestDeal.Checked = Me.ShowColCheapestDeal
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' While only selected rows are shown, the search panel is disabled. The view filter is
    ''' reapplied, and the colours are redrawn because a different set of rows is now displayed.
    ''' </summary>
    Private Sub chkShowSelectedProductsOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowSelectedProductsOnly.CheckedChanged
        Try
            Me.pnlSearch.Enabled = Not Me.chkShowSelectedProductsOnly.Checked
            ApplyLocalFilter()
            GridColor()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' A double-click edits a supplier product code in one of two modes. When the availability
    ''' button is shown, a double-click on SupplierProductCode opens the editor for the owner's
    ''' selected supplier, but only if that supplier is marked IsPOIntegratedSupplier. In
    ''' virtual-site mode, a double-click on IntegratedSupplierProductCode opens the editor for the
    ''' supplier from GetTpointSupplierID. This handler has no Try, so its exceptions are not turned
    ''' into message boxes here.
    ''' </summary>
    Private Sub dgvDetails_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick
        If btnCheckAvailability.Visible Then
            Dim icurrentColumnIndex As Integer
            icurrentColumnIndex = dgvDetails.CurrentCell.ColumnIndex
            If icurrentColumnIndex = dgvDetails.Columns("SupplierProductCode").Index Then
                If TypeOf Me.SalestarOwner Is frmPurchaseOrder Then

                    ' If(cond, True, False) has the same value as cond. AndAlso stops before Row
                    ' is read when the owner has no supplier selected.
                    If (If(Not CType(CType(Me.SalestarOwner, frmPurchaseOrder).cmbSupplier.SelectedItem, System.Data.DataRowView) Is Nothing AndAlso CBool(CType(CType(Me.SalestarOwner, frmPurchaseOrder).cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")), True, False)) Then
                        ' While cSession reports a data refresh in progress, the editor is not
                        ' opened and the user is asked to wait.
                        If cSession.bRefreshDataAfterSaleInProgress Then
                            mCommon.MsgBox("Refreshing cache data, please wait for few seconds.", MsgBoxStyle.Information, "salestar connect")
                            Exit Sub
                        End If
                        ' The last argument names the grid column the editor is opened for. This
                        ' form is handed to the child as its SalestarOwner.
                        With New frmSupplierProductDetails(CInt(CType(Me.SalestarOwner, frmPurchaseOrder).cmbSupplier.SelectedValue), CInt(Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), False, "SupplierProductCode")
                            .SalestarOwner = Me
                            .StartPosition = FormStartPosition.CenterParent
                            .ShowDialog()
                            .Dispose()
                        End With
                    End If
                End If
            End If


        ElseIf bVirtualSite Then
            If dgvDetails.Columns.Contains("IntegratedSupplierProductCode") Then
                Dim iCurrentColumin As Integer
                iCurrentColumin = dgvDetails.CurrentCell.ColumnIndex

                If iCurrentColumin = dgvDetails.Columns("IntegratedSupplierProductCode").Index Then
                    ' Only real cell coordinates go on. A header double-click gives -1 for
                    ' RowIndex or ColumnIndex.
                    If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                        If Me.dgvDetails.Rows.Count > e.RowIndex AndAlso Not IsNothing(Me.dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)) Then
                            With New frmSupplierProductDetails(GetTpointSupplierID(), CInt(Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), True, "IntegratedSupplierProductCode")
                                .SalestarOwner = Me
                                .StartPosition = FormStartPosition.CenterParent
                                .ShowDialog()
                                .Dispose()
                                ' If the code is still empty once the editor closes, the row is
                                ' unselected. OrElse checks DBNull before the string comparison,
                                ' so DBNull is never compared with "".
                                If IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value) OrElse Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value = "" Then
                                    ' CellContentClick is detached while the selection is cleared
                                    ' in code and attached again afterwards. This keeps the change
                                    ' from re-entering the missing-code prompt logic.
                                    RemoveHandler dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                    Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = False
                                    ' RefreshEdit pushes the new cell value into any active
                                    ' editing control, so the checkbox on screen shows the cleared
                                    ' state.
                                    Me.dgvDetails.RefreshEdit()
                                    AddHandler Me.dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                End If
                            End With
                        End If
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' A price must be a non-negative decimal, with an optional leading currency symbol. A quantity
    ''' must be a non-negative whole number. Setting e.Cancel keeps the user in the cell, and the
    ''' row's ErrorText shows the problem on the row header.
    ''' </summary>
    Private Sub dgvDetails_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Try
            If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then

                Dim dDecimal As Decimal
                ' IIf evaluates both branches, so Remove(0, 1) runs even when there is no symbol.
                ' The AndAlso length check before it ensures the string has at least one
                ' character. With "$" as the symbol, "$12.50" parses as 12.5, "abc" fails, and
                ' "-3" parses but is rejected below.
                If e.FormattedValue.ToString.Length > 0 AndAlso Decimal.TryParse(IIf(e.FormattedValue.ToString.StartsWith(cSession.CurrencySymbol), e.FormattedValue.ToString.Remove(0, 1), e.FormattedValue.ToString), dDecimal) Then
                    If dDecimal < 0 Then
                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                    Else

                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = ""
                    End If
                Else
                    Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                    e.Cancel = True
                End If

            ElseIf Me.dgvDetails.Columns(e.ColumnIndex).Name = "ChosenOrderQty" Then

                Dim iPurchaseQty As Integer
                ' Integer.TryParse rejects fractions, so "2.5" fails here and is reported in the
                ' same way as text.
                If e.FormattedValue.ToString.Length > 0 AndAlso Integer.TryParse(e.FormattedValue.ToString, iPurchaseQty) Then

                    If iPurchaseQty < 0 Then
                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                    Else

                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = ""
                    End If
                Else
                    Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                    e.Cancel = True
                End If
            End If

            ' 17 is the column's position in the Columns collection, not its DisplayIndex. For
            ' that column, the first selected cell gets a fresh currency-format style and the
            ' colours are redrawn.
            If Me.dgvDetails.SelectedCells.Count > 0 And e.ColumnIndex = 17 Then
                Dim style As New DataGridViewCellStyle
                style.Format = cSession.CurrencySymbol & "#0.00"
                Me.dgvDetails.SelectedCells(0).Style = style
                GridColor()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Handles three kinds of change. A change to the selection checkbox refreshes the totals, and
    ''' on integrated suppliers it also blocks deselecting saved lines. A change to quantity or
    ''' price recomputes the line total and may select or deselect the row. A change to price also
    ''' sets or clears the permanent-price flag by comparing with decOriginalPrice.
    ''' </summary>
    Private Sub dgvDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "bActionSelect" Then
                    ' Deselection is refused when the owner's supplier is an integrated one and
                    ' the row already has a PurchaseOrderDetailID. The checkbox is set back to
                    ' True with this handler detached, so the reset does not re-run this logic.
                    If Me.dgvDetails.CurrentRow.Cells("BactionSelect").Value = False Then
                        If TypeOf Me.SalestarOwner Is frmPurchaseOrder Then

                            If (If(Not CType(CType(Me.SalestarOwner, frmPurchaseOrder).cmbSupplier.SelectedItem, System.Data.DataRowView) Is Nothing AndAlso CBool(CType(CType(Me.SalestarOwner, frmPurchaseOrder).cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) AndAlso Not IsDBNull(Me.dgvDetails.CurrentRow.Cells("PurchaseOrderDetailID").Value), True, False)) Then
                                Try
                                    mCommon.MsgBox("Can't remove this item", MsgBoxStyle.Information, "salestar connect")
                                    RemoveHandler dgvDetails.CellValueChanged, AddressOf dgvDetails_CellValueChanged
                                    Me.dgvDetails.CurrentRow.Cells("bActionSelect").Value = True
                                    Me.dgvDetails.RefreshEdit()
                                    AddHandler dgvDetails.CellValueChanged, AddressOf dgvDetails_CellValueChanged
                                Catch ex2 As Exception
                                    ' The handler is attached again on the failure path too, so a
                                    ' failed reset does not leave the grid without this handler.
                                    AddHandler dgvDetails.CellValueChanged, AddressOf dgvDetails_CellValueChanged
                                End Try
                            End If
                        End If
                    End If

                    ' Runs on every selection toggle, including a refused deselection after it has
                    ' been reset.
                    CalculatePOTotal()
                End If

                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ChosenOrderQty" Or Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                    ' DBNull quantity or price counts as 0. For example, a quantity of 4 at 2.50
                    ' gives a decTotal of 10.00.
                    Me.dgvDetails.Rows(e.RowIndex).Cells("decTotal").Value = CDec(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ProductPrice").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ProductPrice").Value))

                    ' If the row is selected, a price change recalculates the totals and a
                    ' quantity of 0 deselects the row. If it is not selected, a quantity above 0
                    ' selects it. Setting bActionSelect raises this event again for that column,
                    ' and that pass calls CalculatePOTotal.
                    If CBool(Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value) Then
                        If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                            CalculatePOTotal()
                        ElseIf Me.dgvDetails.Columns(e.ColumnIndex).Name = "ChosenOrderQty" Then
                            If CInt(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value) = 0 Then
                                Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value = 0
                            Else
                                CalculatePOTotal()
                            End If
                        End If
                    Else
                        If CInt(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value) > 0 Then
                            Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value = 1
                        End If

                    End If
                End If

                ' The typed price is compared with the row's decOriginalPrice. For example, with
                ' an original of 5.00, typing 4.75 sets bActionPricePermanent to 1, and typing
                ' 5.00 again clears it to 0.
                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                    If Decimal.Compare(CDec(Me.dgvDetails.CurrentCell.Value), CDec(Me.dgvDetails.Rows(e.RowIndex).Cells("decOriginalPrice").Value)) <> 0 Then
                        If Not CBool(Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value) Then
                            Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value = 1
                        End If
                    Else
                        Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value = 0
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' A checkbox cell normally commits only when the user leaves the cell. Committing as soon as
    ''' it becomes dirty makes CellValueChanged fire on the click itself, so the totals react at
    ''' once.
    ''' </summary>
    Private Sub dgvDetails_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.CurrentCellDirtyStateChanged
        Try
            If Me.dgvDetails.CurrentCell.ValueType Is System.Type.GetType("System.Boolean") Then
                Me.dgvDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Disables the category, name and code inputs while criteria are ignored.
    ''' txtSupplierProductCode stays enabled, but btnSearch sends an empty value for it in that
    ''' mode.
    ''' </summary>
    Private Sub chkIgnoreSearchCriteria_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIgnoreSearchCriteria.CheckedChanged
        Try
            cmbPCategory.Enabled = Not chkIgnoreSearchCriteria.Checked
            txtPName.Enabled = Not chkIgnoreSearchCriteria.Checked
            txtPCode.Enabled = Not chkIgnoreSearchCriteria.Checked
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so the editable-column colours and the red text for rows without
    ''' SupplierAvailableQty are applied again. CellContentClick also calls this handler directly
    ''' with Nothing arguments.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Try
            GridColor()
            colorGridRows()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a click on a checkbox in the IsSelected or bActionSelect column. When a row
    ''' becomes selected but lacks the supplier code its mode needs, the user is offered the editor.
    ''' If the code is still missing, or the user declines, the row is unselected again. Clicks that
    ''' leave the row unselected recompute the totals instead.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try

            Dim style As New DataGridViewCellStyle
            ' This style uses "#0.00" with no currency symbol. It is applied to the first selected
            ' cell when the clicked column is at position 17.
            style.Format = "#0.00"
            If Not Me.dgvDetails.DataSource Is Nothing Then
                If e.ColumnIndex = 17 Then
                    Me.dgvDetails.SelectedCells(0).Style = style
                End If

                Dim strColumnName As String = Me.dgvDetails.Columns(e.ColumnIndex).Name
                If strColumnName = "IsSelected" OrElse strColumnName = "bActionSelect" Then
                    If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                        If Me.dgvDetails.Rows.Count > e.RowIndex AndAlso Not IsNothing(Me.dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)) Then
                            If Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = True Then
                                ' The check for SupplierProductCode applies only when
                                ' miTpointSupId is nonzero. The ElseIf for
                                ' IntegratedSupplierProductCode applies only in virtual-site mode,
                                ' so at most one prompt appears per click.
                                If ((miTpointSupId <> 0) AndAlso (IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value) OrElse Me.dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value = "")) Then
                                    If mCommon.MsgBox("Supplier product code not found.Do you want enter now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                                        With New frmSupplierProductDetails(Me.miTpointSupId, CInt(Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), False, "SupplierProductCode")
                                            .SalestarOwner = Me
                                            .StartPosition = FormStartPosition.CenterParent
                                            .ShowDialog()
                                            .Dispose()
                                            If (IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value) OrElse Me.dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value = "") Then
                                                ' The handler is detached while the checkbox is
                                                ' cleared in code, and attached again so that later
                                                ' user clicks are still handled.
                                                RemoveHandler dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                                Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = False
                                                Me.dgvDetails.RefreshEdit()
                                                AddHandler Me.dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                            End If
                                        End With
                                    Else
                                        ' The user declined to enter a code, so the selection is
                                        ' undone with the same detach-and-reattach step.
                                        RemoveHandler dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                        Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = False
                                        Me.dgvDetails.RefreshEdit()
                                        AddHandler Me.dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                    End If

                                ElseIf ((bVirtualSite) AndAlso _
                                    (IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value) OrElse Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value = "")) Then

                                    If mCommon.MsgBox("Integrated supplier product code not found.Do you want enter now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                                        ' The integrated-code editor is opened for the supplier
                                        ' that GetTpointSupplierID resolves, not for
                                        ' miTpointSupId.
                                        With New frmSupplierProductDetails(GetTpointSupplierID(), CInt(Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), True, "IntegratedSupplierProductCode")
                                            .SalestarOwner = Me
                                            .StartPosition = FormStartPosition.CenterParent
                                            .ShowDialog()
                                            .Dispose()
                                            If (IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value) OrElse Me.dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value = "") Then
                                                RemoveHandler dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                                Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = False
                                                Me.dgvDetails.RefreshEdit()
                                                AddHandler Me.dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                            End If
                                        End With
                                    Else
                                        RemoveHandler dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                        Me.dgvDetails.CurrentCell.OwningRow.Cells("BactionSelect").Value = False
                                        Me.dgvDetails.RefreshEdit()
                                        AddHandler Me.dgvDetails.CellContentClick, AddressOf dgvDetails_CellContentClick
                                    End If

                                End If
                            End If

                            ' EditedFormattedValue holds the checkbox state that has not yet been
                            ' committed. Copying it into Value writes the click into the bound
                            ' row.
                            Me.dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Me.dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                        Else
                            ' This branch is reached when the row's BactionSelect is not True, so
                            ' a deselection updates the order totals here.
                            CalculatePOTotal()
                        End If
                    End If
                End If
            End If


            ' Runs after every content click, whatever the column, so the row colours and red text
            ' stay in step with the data.
            dgvDetails_Sorted(Nothing, Nothing)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The Tag holds the untranslated label. CStr of a Nothing Tag gives "", which does not equal
    ''' SHOWADVANCE, so in that case the panel is hidden and the Tag is reset to SHOWADVANCE.
    ''' </summary>
    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            If Trim(CStr(llAdvance.Tag)) = SHOWADVANCE Then
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(HIDEADVANCE, "")
                llAdvance.Tag = HIDEADVANCE
                pnlSearchAdvanced.Visible = True

            Else
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
                llAdvance.Tag = SHOWADVANCE
                pnlSearchAdvanced.Visible = False

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and it fires for the one being unchecked as well.
    ''' Acting only when the sender is checked loads categories once per switch.
    ''' </summary>
    Private Sub rbSupplierOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbThisSupplier.CheckedChanged, rbAllSuppliers.CheckedChanged
        Try
            If CType(sender, RadioButton).Checked Then
                PopulateProductCategory()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "Datagridview Edit Control Settings"

    ''' <summary>
    ''' The grid can reuse the same TextBox editing control for different cells. Both key filters
    ''' are removed first so that handlers do not pile up or carry over from another column. The
    ''' cell format then picks the filter. No format gives a limit of 50 characters and no filter.
    ''' The currency format and "#0" each give 8 characters with the matching filter. Any other
    ''' format adds no filter.
    ''' </summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                If e.CellStyle.Format.Length = 0 Then
                    CType(e.Control, TextBox).MaxLength = 50
                ElseIf String.Compare(e.CellStyle.Format, cSession.CurrencySymbol & "#0.00") = 0 Then
                    CType(e.Control, TextBox).MaxLength = 8
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                ElseIf String.Compare(e.CellStyle.Format, "#0") = 0 Then
                    CType(e.Control, TextBox).MaxLength = 8
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' And binds tighter than Or, so this allows a digit, or a dot when the text has no dot yet, or
    ''' backspace (code 8). For example, "12" then "." is accepted, but "12.5" then "." is rejected.
    ''' Minus signs and currency symbols are blocked.
    ''' </summary>
    Private Sub textBox_KeyPress_Currency(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = ".") And CType(sender, TextBox).Text.Split(".".ToCharArray).Length < 2 Or Asc(e.KeyChar) = 8)
    End Sub

    ''' <summary>
    ''' Allows only digits and backspace, so a quantity typed here cannot be negative or fractional.
    ''' </summary>
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

    ''' <summary>
    ''' While a price is being edited, the column format drops the currency symbol, so the editor
    ''' shows a plain number. CellEndEdit puts the symbol back. The change is made to the whole
    ''' column's default style.
    ''' </summary>
    Private Sub dgvDetails_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDetails.CellBeginEdit
        Try
            Dim strColumn As String = Me.dgvDetails.Columns(e.ColumnIndex).Name
            Select Case strColumn
                Case "ProductPrice"
                    Me.dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = "#0.00"
            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit
        Try
            Dim strColumn As String = Me.dgvDetails.Columns(e.ColumnIndex).Name
            Select Case strColumn
                Case "ProductPrice"
                    Me.dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' InitializeComponent must run first so that the controls exist before Load uses them. dsMain
    ''' is ByRef, but only the reference is stored, so this form and the caller share one DataSet
    ''' object.
    ''' </summary>
    Public Sub New(ByRef dsMain As DataSet, ByVal POID As Integer, ByVal IssuingSite As Integer, ByVal InvoiceSiteID As Integer, ByVal ReceivingSite As Integer, ByVal Supplier As Integer, ByVal CountryID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.mdsMain = dsMain
        Me.iPurchaseOrderID = POID
        Me.iIssuingSite = IssuingSite
        Me.iInvoiceSiteID = InvoiceSiteID
        Me.iReceivingSiteID = ReceivingSite
        Me.iSupplierID = Supplier
        Me.iCountryID = CountryID

    End Sub

    ''' <summary>
    ''' Merges channels, departments and active sites into one lookup DataSet and loads the
    ''' categories. It then narrows tblChannel to active channels and fills and pre-checks the
    ''' channel list. For a new order, the first pass through Load runs this before
    ''' PopulatePODetails, so the channel choice uses the ID given to the constructor.
    ''' </summary>
    Private Sub PopulateLookups()
        Try
            Me.mdsLookups = New DataSet

            Me.mdsLookups.Merge(cSession.ChannelList)
            Me.mdsLookups.Merge(oWS.DepartmentList(cSession.DealerCode))
            Me.mdsLookups.Merge(oWS.ActiveSiteList(0, cSession.DealerCode))

            Me.PopulateProductCategory()

            ' The active-channel view is copied into a new table that replaces the original. The
            ' checked-list items are then added from this table row by row, so item i and row i
            ' stay aligned for btnSearch. DataView.ToTable keeps the source table's name, so later
            ' lookups by "tblChannel" still find the copy.
            Me.mdsLookups.Tables("tblChannel").DefaultView.RowFilter = "bActive = 1"
            Dim dtChannels As DataTable = Me.mdsLookups.Tables("tblChannel").DefaultView.ToTable
            Me.mdsLookups.Tables.Remove((Me.mdsLookups.Tables("tblChannel")))
            Me.mdsLookups.Tables.Add(dtChannels)
            ' Marks the copied rows as unchanged.
            Me.mdsLookups.Tables("tblChannel").AcceptChanges()


            For Each dr As DataRow In Me.mdsLookups.Tables("tblChannel").Rows
                ' Every channel is added checked at first. The branches below then set each item's
                ' final state.
                Me.chklbChannels.Items.Add(dr("Name"), True)
            Next

            ' For a saved order, a channel is checked only when PurchaseOrderChannel has exactly
            ' one row for it. For a new order without an issuing site, all channels are checked.
            ' Otherwise, the issuing site's channel list from oWS decides.
            If Me.iPurchaseOrderID > 0 Then
                For Each dr As DataRow In Me.mdsLookups.Tables("tblChannel").Rows
                    Dim drResult() As DataRow
                    drResult = Me.mdsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & dr("ChannelID").ToString)
                    If drResult.Length = 1 Then
                        Me.chklbChannels.SetItemChecked(Me.mdsLookups.Tables("tblChannel").Rows.IndexOf(dr), True)
                    Else
                        Me.chklbChannels.SetItemChecked(Me.mdsLookups.Tables("tblChannel").Rows.IndexOf(dr), False)
                    End If
                Next
            Else
                If Me.iIssuingSite = 0 Then
                    For Each dr As DataRow In Me.mdsLookups.Tables("tblChannel").Rows
                        Me.chklbChannels.SetItemChecked(Me.mdsLookups.Tables("tblChannel").Rows.IndexOf(dr), True)
                    Next
                Else
                    Dim dsSiteChannels As DataSet = oWS.SiteChannelList(Me.iIssuingSite, 0, cSession.DealerCode)
                    For Each dr As DataRow In Me.mdsLookups.Tables("tblChannel").Rows
                        Dim drResult() As DataRow
                        drResult = dsSiteChannels.Tables("tblSiteChannel").Select("ChannelID = " & dr("ChannelID").ToString)
                        If drResult.Length = 1 Then
                            Me.chklbChannels.SetItemChecked(Me.mdsLookups.Tables("tblChannel").Rows.IndexOf(dr), True)
                        Else
                            Me.chklbChannels.SetItemChecked(Me.mdsLookups.Tables("tblChannel").Rows.IndexOf(dr), False)
                        End If
                    Next
                End If
            End If


            'Prepare Lookup data for Detail Grid
            Dim drNew As DataRow

            ' Adds a department row with ID 0 and a translated "<< All >>" name at the top of
            ' tblDepartment.
            drNew = Me.mdsLookups.Tables("tblDepartment").NewRow
            drNew("DepartmentID") = 0
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            Me.mdsLookups.Tables("tblDepartment").Rows.InsertAt(drNew, 0)

            ' Works on a copy, so tblSite itself gets no "All" row. The copy's view keeps sites
            ' whose CountryID is the form's country or is null, and the inserted row has a null
            ' CountryID, so it passes that filter.
            Dim dtTemp As DataTable = Me.mdsLookups.Tables("tblSite").Copy
            drNew = dtTemp.NewRow
            drNew("SiteID") = 0
            drNew("Name") = "All"
            dtTemp.Rows.InsertAt(drNew, 0)
            dtTemp.DefaultView.RowFilter = "CountryID = " & Me.iCountryID.ToString & " OR CountryID IS NULL"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Picks the category list for the checked supplier option. The list for the order's supplier
    ''' or for all suppliers (supplier 0) is downloaded on first use as compressed bytes, then
    ''' decompressed and cached. The combo is rebound to a Name-sorted view each time, so the
    ''' position of "&lt;&lt; All &gt;&gt;" in the list follows that sort rather than its insert
    ''' position.
    ''' </summary>
    Private Sub PopulateProductCategory()
        Try
            Dim blnData As Boolean = False
            Dim dsCategories As DataSet
            Dim iUncompressedLength As Integer

            If rbThisSupplier.Checked Then
                If IsNothing(Me.mdsProductCategorySelected) Then
                    Dim dataByte() As Byte = oWS.ProductCategoryTangibleListByte(Me.iSupplierID, cSession.LogedInCountryID, 0, cSession.DealerCode)
                    Me.mdsProductCategorySelected = mCommon.DecompressDataSet(dataByte, iUncompressedLength)
                    blnData = True
                End If
                dsCategories = Me.mdsProductCategorySelected
            Else
                If IsNothing(Me.mdsProductCategoryAll) Then
                    Dim dataByte() As Byte = oWS.ProductCategoryTangibleListByte(0, cSession.LogedInCountryID, 0, cSession.DealerCode)
                    Me.mdsProductCategoryAll = mCommon.DecompressDataSet(dataByte, iUncompressedLength)
                    blnData = True
                End If
                dsCategories = Me.mdsProductCategoryAll
            End If

            ' blnData is True only right after a download, so the "<< All >>" row with ID 0 goes
            ' into each cached table only once.
            If blnData Then
                Dim drNew As DataRow
                drNew = dsCategories.Tables("tblProductCategory").NewRow
                drNew("ProductCategoryID") = 0
                drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
                dsCategories.Tables("tblProductCategory").Rows.InsertAt(drNew, 0)
            End If

            With Me.cmbPCategory
                .DataSource = New DataView(dsCategories.Tables("tblProductCategory"), "", "Name", DataViewRowState.CurrentRows)
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With
            ' Selects the ID 0 row, so a search made without choosing a category sends 0.
            Me.cmbPCategory.SelectedValue = 0

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Must run while the grid is unbound, because clearing Rows on a bound grid throws. Clearing
    ''' Columns makes the next binding regenerate them from the table. The fixed 45-pixel header
    ''' height goes with the wrap mode so that long header text shows on several lines.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            Me.dgvDetails.Rows.Clear()
            Me.dgvDetails.Columns.Clear()

            ' The shared base styling is applied first, and the settings below override parts of
            ' it.
            GridStyling(Me.dgvDetails)

            Me.dgvDetails.AllowUserToAddRows = False
            Me.dgvDetails.AllowUserToDeleteRows = False
            Me.dgvDetails.AllowUserToOrderColumns = False
            Me.dgvDetails.AllowUserToResizeColumns = True

            Me.dgvDetails.AllowUserToResizeRows = False
            Me.dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            Me.dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            Me.dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            Me.dgvDetails.ColumnHeadersHeight = 45
            Me.dgvDetails.RowHeadersWidth = 25
            Me.dgvDetails.MultiSelect = False
            Me.dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.dgvDetails.RowHeadersVisible = True

            Me.dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub GridDraw()
        Dim style As DataGridViewCellStyle
        Dim styleHeaderLeft As DataGridViewCellStyle
        Dim styleHeaderRight As DataGridViewCellStyle
        Dim styleHeaderCenter As DataGridViewCellStyle
        Dim styleContentRight As DataGridViewCellStyle
        Dim col As DataGridViewColumn
        Dim cbcBActionSelect As DataGridViewCheckBoxColumn
        Dim cbcPriceChangePermanent As DataGridViewCheckBoxColumn
        Dim ctbcProductPrice As DataGridViewTextBoxColumn
        Dim ctbcTotal As DataGridViewTextBoxColumn

        Try
            ' Each style is cloned from the grid's current defaults, so changing its alignment
            ' does not change the grid-wide header or cell style.
            styleHeaderLeft = New DataGridViewCellStyle()
            styleHeaderLeft = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            styleHeaderLeft.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft

            styleHeaderRight = New DataGridViewCellStyle()
            styleHeaderRight = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            styleHeaderRight.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight

            styleHeaderCenter = New DataGridViewCellStyle()
            styleHeaderCenter = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            styleHeaderCenter.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter

            styleContentRight = New DataGridViewCellStyle()
            styleContentRight = dgvDetails.DefaultCellStyle.Clone
            styleContentRight.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

            For Each col In dgvDetails.Columns
                Dim columnName As String = col.Name
                If columnName = "bActionSelect" Then
                    ' The cast works only if bActionSelect was generated as a checkbox column,
                    ' which needs a Boolean column in the data table.
                    cbcBActionSelect = CType(dgvDetails.Columns("bActionSelect"), DataGridViewCheckBoxColumn)
                    cbcBActionSelect.Width = 25
                    cbcBActionSelect.HeaderText = ""
                    cbcBActionSelect.ReadOnly = False
                    cbcBActionSelect.HeaderCell.Style = styleHeaderCenter
                    cbcBActionSelect.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "ChosenOrderQty" Then
                    col.Width = 65
                    col.HeaderText = "Purchase Quantity"
                    col.ReadOnly = False
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    ' The "#0" format is what dgvDetails_EditingControlShowing looks for to attach
                    ' the integer-only key filter to quantity edits.
                    col.DefaultCellStyle.Format = "#0"
                ElseIf columnName = "SuggestedOrderQty" Then
                    col.Width = 65
                    col.HeaderText = "Proposed Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "ProductCode" Then
                    col.Width = 100
                    col.HeaderText = "Product Code"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "SupplierProductCode" Then
                    col.Width = 100
                    col.HeaderText = "Supplier Product Code"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "IntegratedSupplierProductCode" Then
                    col.Width = 100
                    col.HeaderText = "Integrated Supplier Product Code"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "Description" Then
                    col.Width = 200
                    col.HeaderText = "Product Name"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "Note" Then
                    col.Width = 200
                    col.HeaderText = "Note"
                    col.ReadOnly = False
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "QtyOnOrder" Then
                    col.Width = 65
                    col.HeaderText = "On Order Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "QtyInTransit" Then
                    col.Width = 65
                    col.HeaderText = "In Transit Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "QtyAvailable" Then
                    col.Width = 65
                    col.HeaderText = "Available Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = False
                ElseIf columnName = "QtyInStock" Then
                    col.Width = 65
                    col.HeaderText = "In Stock Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                ElseIf columnName = "SupplierAvailableQty" Then
                    col.Width = 65
                    col.HeaderText = "Supplier Available Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                ElseIf columnName = "SupplierBackOrderQty" Then
                    col.Width = 65
                    col.HeaderText = "Supplier Back Order Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                ElseIf columnName = "QtyOnBackorder" Then
                    col.Width = 65
                    col.HeaderText = "Back Order Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "QtyAllocated" Then
                    col.Width = 65
                    col.HeaderText = "Allocated Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                ElseIf columnName = "ProductPrice" Then
                    ctbcProductPrice = CType(col, DataGridViewTextBoxColumn)
                    ctbcProductPrice.Width = 65
                    ctbcProductPrice.HeaderText = "Product Price"
                    ctbcProductPrice.ReadOnly = False
                    ctbcProductPrice.HeaderCell.Style = styleHeaderRight
                    ' The clone gives the price column its own style, so its currency format stays
                    ' out of the other columns that share styleContentRight.
                    ctbcProductPrice.DefaultCellStyle = styleContentRight.Clone
                    ' This format string is the one EditingControlShowing matches to attach the
                    ' currency key filter and the 8-character limit.
                    ctbcProductPrice.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                    ctbcProductPrice.ContextMenuStrip = Me.cmsDetailOptions
                    ctbcProductPrice.MaxInputLength = 15
                ElseIf columnName = "bActionPricePermanent" Then
                    cbcPriceChangePermanent = CType(dgvDetails.Columns("bActionPricePermanent"), DataGridViewCheckBoxColumn)
                    cbcPriceChangePermanent.Width = 80
                    cbcPriceChangePermanent.HeaderText = "Price Change Permanently"
                    cbcPriceChangePermanent.ReadOnly = False
                    col.HeaderCell.Style = styleHeaderCenter
                    cbcPriceChangePermanent.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "AverageDailySales" Then
                    col.Width = 70
                    col.HeaderText = "Average Daily Sale Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight.Clone
                    col.DefaultCellStyle.Format = "#0.00"
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    ' Visibility comes from the menu flags, so a rebuilt grid keeps the user's
                    ' column choices.
                    col.Visible = ShowColAvgDailySales
                ElseIf columnName = "PendingSalesQty" Then
                    col.Width = 70
                    col.HeaderText = "Pending Sale Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColPendingSales
                ElseIf columnName = "LastWeekSoldQty" Then
                    col.Width = 73
                    col.HeaderText = "Last Week Sale Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColLastWeekSales
                ElseIf columnName = "Last2WeekSoldQty" Then
                    col.Width = 80
                    col.HeaderText = "Last 2 Weeks Sale Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColLastWeekSales
                ElseIf columnName = "Last3WeekSoldQty" Then
                    col.Width = 80
                    col.HeaderText = "Last 3 Weeks Sale Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColLastWeekSales
                ElseIf columnName = "PendingPurchaseQty" Then
                    col.Width = 70
                    col.HeaderText = "Pending Purchase Quantity"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderRight
                    col.DefaultCellStyle = styleContentRight
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColPendingPurchases
                ElseIf columnName = "CheapestSupplierAndPrice" Then
                    col.Width = 200
                    col.HeaderText = "Cheapest Supplier/Price"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                    col.Visible = ShowColCheapestDeal
                ElseIf columnName = "decTotal" Then
                    ctbcTotal = CType(col, DataGridViewTextBoxColumn)
                    ctbcTotal.Width = 70
                    ctbcTotal.HeaderText = "Total"
                    ctbcTotal.ReadOnly = True
                    ctbcTotal.HeaderCell.Style = styleHeaderRight.Clone
                    ' The Total header gets its own cloned style with wrapping turned off, so the
                    ' change does not reach the other right-aligned headers.
                    ctbcTotal.HeaderCell.Style.WrapMode = DataGridViewTriState.False
                    ctbcTotal.DefaultCellStyle = styleContentRight.Clone
                    ctbcTotal.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                    ctbcTotal.ContextMenuStrip = Me.cmsDetailOptions
                ElseIf columnName = "ProductCategoryName" Then
                    col.Width = 200
                    col.HeaderText = "Category Name"
                    col.ReadOnly = True
                    col.HeaderCell.Style = styleHeaderLeft
                    col.ContextMenuStrip = Me.cmsDetailOptions
                Else
                    ' Columns without a case, such as ProductID, TaxRate, decOriginalPrice and
                    ' PurchaseOrderDetailID, stay in the grid for the code to read but are hidden
                    ' from the user.
                    col.Visible = False
                End If
            Next

            ' The layout step runs only when the grid has columns. Each lookup by name fails if
            ' the table lacks that column, and the Catch then reports it.
            If dgvDetails.Columns.Count > 0 Then
                ' Three layouts follow. A nonzero miTpointSupId shows the supplier availability
                ' and supplier code columns. A virtual site shows the integrated code instead. The
                ' default hides all four supplier-related columns. Setting DisplayIndex in
                ' ascending order moves each column into place one after another.
                If (miTpointSupId <> 0) Then
                    'tPoint Supplier
                    dgvDetails.Columns("SupplierAvailableQty").Visible = True
                    dgvDetails.Columns("SupplierBackOrderQty").Visible = True
                    dgvDetails.Columns("SupplierProductCode").Visible = True
                    dgvDetails.Columns("IntegratedSupplierProductCode").Visible = False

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
                    dgvDetails.Columns("LastWeekSoldQty").DisplayIndex = 15
                    dgvDetails.Columns("Last2WeekSoldQty").DisplayIndex = 16
                    dgvDetails.Columns("Last3WeekSoldQty").DisplayIndex = 17
                    dgvDetails.Columns("AverageDailySales").DisplayIndex = 18
                    dgvDetails.Columns("PendingSalesQty").DisplayIndex = 19
                    dgvDetails.Columns("PendingPurchaseQty").DisplayIndex = 20
                    dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 21
                    dgvDetails.Columns("CheapestSupplierAndPrice").DisplayIndex = 22
                    dgvDetails.Columns("ProductCategoryName").DisplayIndex = 23
                    dgvDetails.Columns("ProductCode").DisplayIndex = 24
                    dgvDetails.Columns("Note").DisplayIndex = 25
                ElseIf bVirtualSite Then
                    dgvDetails.Columns("SupplierAvailableQty").Visible = False
                    dgvDetails.Columns("SupplierBackOrderQty").Visible = False
                    dgvDetails.Columns("SupplierProductCode").Visible = False
                    dgvDetails.Columns("IntegratedSupplierProductCode").Visible = True
                    dgvDetails.Columns("IntegratedSupplierProductCode").HeaderText = "Integrated Supplier Product Code"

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
                    dgvDetails.Columns("LastWeekSoldQty").DisplayIndex = 13
                    dgvDetails.Columns("Last2WeekSoldQty").DisplayIndex = 14
                    dgvDetails.Columns("Last3WeekSoldQty").DisplayIndex = 15
                    dgvDetails.Columns("AverageDailySales").DisplayIndex = 16
                    dgvDetails.Columns("PendingSalesQty").DisplayIndex = 17
                    dgvDetails.Columns("PendingPurchaseQty").DisplayIndex = 18
                    dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 19
                    dgvDetails.Columns("CheapestSupplierAndPrice").DisplayIndex = 20
                    dgvDetails.Columns("ProductCategoryName").DisplayIndex = 21
                    dgvDetails.Columns("SupplierProductCode").DisplayIndex = 22
                    dgvDetails.Columns("Note").DisplayIndex = 23
                Else
                    dgvDetails.Columns("SupplierAvailableQty").Visible = False
                    dgvDetails.Columns("SupplierBackOrderQty").Visible = False
                    dgvDetails.Columns("SupplierProductCode").Visible = False
                    dgvDetails.Columns("IntegratedSupplierProductCode").Visible = False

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
                    dgvDetails.Columns("LastWeekSoldQty").DisplayIndex = 12
                    dgvDetails.Columns("Last2WeekSoldQty").DisplayIndex = 13
                    dgvDetails.Columns("Last3WeekSoldQty").DisplayIndex = 14
                    dgvDetails.Columns("AverageDailySales").DisplayIndex = 15
                    dgvDetails.Columns("PendingSalesQty").DisplayIndex = 16
                    dgvDetails.Columns("PendingPurchaseQty").DisplayIndex = 17
                    dgvDetails.Columns("bActionPricePermanent").DisplayIndex = 18
                    dgvDetails.Columns("CheapestSupplierAndPrice").DisplayIndex = 19
                    dgvDetails.Columns("ProductCategoryName").DisplayIndex = 20
                    dgvDetails.Columns("SupplierProductCode").DisplayIndex = 21
                    dgvDetails.Columns("Note").DisplayIndex = 22

                End If

                ' The rows are sorted by product name. In a DataGridView, freezing a column also
                ' freezes every column before it in display order, so the selection, code and name
                ' columns stay fixed while scrolling.
                Me.dgvDetails.Sort(Me.dgvDetails.Columns("Description"), System.ComponentModel.ListSortDirection.Ascending)
                Me.dgvDetails.Columns("bActionSelect").Frozen = True
                Me.dgvDetails.Columns("Description").Frozen = True
                Me.dgvDetails.Columns("ProductCode").Frozen = True

                ' Colours are applied after the sort and freeze, so the styling matches the final
                ' layout.
                GridColor()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The first binding of the grid to the shared detail table. It is unbound then, so
    ''' GridInitialize can clear it. For a new order it adopts the PurchaseOrderID from the
    ''' PurchaseOrder table, and later searches send that ID.
    ''' </summary>
    Protected Sub PopulatePODetails()
        Try
            GridInitialize()
            Me.dgvDetails.DataSource = Me.mdsMain.Tables("PurchaseOrderDetail").DefaultView
            ' And evaluates both operands, so the PurchaseOrder row count is read even when the ID
            ' is already set.
            If Me.iPurchaseOrderID < 1 And mdsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                Me.iPurchaseOrderID = CInt(Me.mdsMain.Tables("PurchaseOrder").Rows(0)("PurchaseOrderID"))
            End If
            ApplyLocalFilter()

            If Me.mdsMain.Tables("PurchaseOrderDetail").Rows.Count > 0 Then
                Me.dgvDetails.ContextMenuStrip = Me.cmsHeaderOptions
            Else
                Me.dgvDetails.ContextMenuStrip = Nothing
            End If

            GridDraw()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the detail rows with a fresh server search while keeping the user's work. Rows the
    ''' user added or modified, and unchanged rows that are selected, are captured first. The table
    ''' is then cleared and the results merged. Each captured row is written back by ProductID, over
    ''' a matching row or as a new one. For example, if product 42 was modified to a quantity of 3
    ''' and the search returns it with 0, it ends with 3.
    ''' </summary>
    Protected Sub MergeProductSearch(ByVal PurchaseOrderID As Integer, ByVal IssuingSite As Integer, ByVal InvoiceSiteID As Integer, ByVal ReceivingSiteID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal strChannels As String, ByVal ProductDepartmentID As Integer, ByVal SupplierProductCode As String, ByVal SearchType As Integer)
        Dim ChangeAdd() As DataRow
        Dim ChangeModify() As DataRow
        Dim Selected() As DataRow
        ' The snapshots are taken from copies of the table, which keep the row states so that
        ' Select can filter by DataViewRowState. The copied rows are not touched by the Clear
        ' below. These lines sit outside the Try, so a failure here goes back to the caller.
        ChangeAdd = Me.mdsMain.Tables("PurchaseOrderDetail").Copy.Select("", "", DataViewRowState.Added)
        ChangeModify = Me.mdsMain.Tables("PurchaseOrderDetail").Copy.Select("", "", DataViewRowState.ModifiedCurrent)
        Selected = Me.mdsMain.Tables("PurchaseOrderDetail").Copy.Select("bActionSelect = 1", "", DataViewRowState.Unchanged)

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The web method returns a compressed byte array, which mCommon.DecompressDataSet
            ' turns back into a DataSet.
            Dim sResult() As Byte = oWS.PurchaseOrderDetailProductSearchByte(PurchaseOrderID, IssuingSite, InvoiceSiteID, ReceivingSiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, strChannels, ProductDepartmentID, SupplierProductCode, SearchType, cSession.DealerCode)
            Dim uncompressedlength As Integer = Nothing
            Dim dsResult As DataSet = mCommon.DecompressDataSet(sResult, uncompressedlength)
            Me.mdsMain.Tables("PurchaseOrderDetail").Clear()
            ' preserveChanges is False because the table has just been cleared and is filled only
            ' from the search result.
            Me.mdsMain.Merge(dsResult, False)

            'Reselect rows already added by user
            For Each dr As DataRow In ChangeAdd
                ' Rows.Find requires a primary key on PurchaseOrderDetail and throws when none is
                ' set.
                Dim nr As DataRow = Me.mdsMain.Tables("PurchaseOrderDetail").Rows.Find(dr("ProductID"))
                If IsNothing(nr) Then
                    ' Upsert loads a missing user-added or modified row back into the table as a
                    ' change.
                    Me.mdsMain.Tables("PurchaseOrderDetail").LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Else
                    nr.ItemArray = dr.ItemArray
                End If
            Next
            For Each dr As DataRow In ChangeModify
                Dim nr As DataRow = Me.mdsMain.Tables("PurchaseOrderDetail").Rows.Find(dr("ProductID"))
                If IsNothing(nr) Then
                    Me.mdsMain.Tables("PurchaseOrderDetail").LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Else
                    nr.ItemArray = dr.ItemArray
                End If
            Next
            For Each dr As DataRow In Selected
                Dim nr As DataRow = Me.mdsMain.Tables("PurchaseOrderDetail").Rows.Find(dr("ProductID"))
                If IsNothing(nr) Then
                    ' OverwriteChanges restores a selected row that the search did not return with
                    ' the same values in both its current and original versions.
                    Me.mdsMain.Tables("PurchaseOrderDetail").LoadDataRow(dr.ItemArray, LoadOption.OverwriteChanges)
                Else
                    nr.ItemArray = dr.ItemArray
                End If
            Next

        Catch ex As Exception
            ' The cursor is reset before the message box so the user does not see a wait cursor
            ' over the error. Finally resets it again on every path.
            Windows.Forms.Cursor.Current = Cursors.Default
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The filter is set on the DefaultView the grid is bound to, so switching the checkbox takes
    ''' effect without rebinding. It shows only rows with bActionSelect = 1.
    ''' </summary>
    Private Sub ApplyLocalFilter()
        Try
            If Me.chkShowSelectedProductsOnly.Checked Then
                Me.mdsMain.Tables("PurchaseOrderDetail").DefaultView.RowFilter = "bActionSelect = 1"
            Else
                Me.mdsMain.Tables("PurchaseOrderDetail").DefaultView.RowFilter = ""
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds qty × price over all selected rows, plus tax at each row's TaxRate percent, then adds
    ''' the owner's delivery cost to the total only. Example: a selected line of 2 × 10.00 at a 15%
    ''' rate gives 20.00 and 3.00 tax, and a delivery cost of 5 makes the total 25.00. The current
    ''' row is taken out of the table query and read from the grid cells instead, because its latest
    ''' edit may not yet be in the row version that Select sees.
    ''' </summary>
    Private Sub CalculatePOTotal()
        Try
            Dim mdTotal, mdTotalTax, ProductLineTotal As Decimal
            Dim strSelect As String = ""
            If IsNothing(Me.dgvDetails.CurrentCell) Then
                strSelect = "bActionSelect = 1"
            ElseIf (Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value & "") = "" Then
                strSelect = "bActionSelect = 1 AND ProductID IS NOT NULL"
            Else
                strSelect = "bActionSelect = 1 AND ProductID <> " & Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value.ToString
            End If
            Dim drResult() As DataRow
            drResult = Me.mdsMain.Tables("PurchaseOrderDetail").Select(strSelect)
            For Each dr As DataRow In drResult
                ' Missing quantity, price or tax rate each count as 0, so such a line adds
                ' nothing.
                ProductLineTotal = CDec(IIf(IsDBNull(dr("ChosenOrderQty")), 0, dr("ChosenOrderQty"))) * CDec(IIf(IsDBNull(dr("ProductPrice")), 0, dr("ProductPrice")))
                mdTotal = mdTotal + ProductLineTotal
                mdTotalTax = mdTotalTax + (ProductLineTotal * CDec(IIf(IsDBNull(dr("TaxRate")), 0, dr("TaxRate"))) / 100)
            Next

            If Not IsNothing(Me.dgvDetails.CurrentCell) Then
                If CBool(Me.dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value) Then
                    ProductLineTotal = CDec(IIf(IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value), 0, Me.dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value), 0, Me.dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value))
                    mdTotal = mdTotal + ProductLineTotal
                    mdTotalTax = mdTotalTax + (ProductLineTotal * CDec(IIf(IsDBNull(Me.dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value), 0, Me.dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value))) / 100
                End If
            End If

            ' The delivery cost text is added only when it is numeric. Otherwise the total is left
            ' without delivery, and tax is never charged on delivery.
            If IsNumeric(CType(Me.SalestarOwner, frmPurchaseOrder).txtDeliveryCost.Text) Then
                mdTotal = mdTotal + CDec(CType(Me.SalestarOwner, frmPurchaseOrder).txtDeliveryCost.Text)
            End If

            ' These property setters write straight into the owning frmPurchaseOrder.
            Me.POTotal = mdTotal
            Me.POTax = mdTotalTax

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub GridColor()
        Try
            ' Marks the editable columns with the editable colour, then removes that colour from
            ' decTotal again, because decTotal is read-only.
            Dim strCurrentDataGridViewEditableColumns() As String = {"decTotal"}
            GridStylingSetEditableColor(Me.dgvDetails)
            GridStylingRemoveColumnColor(strCurrentDataGridViewEditableColumns, Me.dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Collects the ProductIDs of every selected row and opens the availability check for supplier
    ''' miTpointSupId. It returns early when the grid is empty or nothing is selected.
    ''' </summary>
    Private Sub btnCheckAvailability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAvailability.Click
        Try
            If dgvDetails.RowCount = 0 Then
                Exit Sub
            End If

            If dgvDetails.CurrentCell Is Nothing Then
                ' A current cell is made sure to exist before the SupplierProductCode read below.
                dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("bActionSelect")
            End If


            ' Queries the underlying table rather than the filtered view, so selected rows hidden
            ' by a filter still count. "bActionSelect=True" here and "=1" below both match a true
            ' Boolean.
            If ((CType(dgvDetails.DataSource, DataView)).Table.Select("bActionSelect=True")).Length = 0 Then
                mCommon.MsgBox("Plese select a product to check availability.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            miSupplierProduct = dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value

            Dim salesArray() As DataRow = (CType(dgvDetails.DataSource, DataView)).Table.Select("bActionSelect=1")
            ' In VB the bound is the highest index, so Length - 1 gives exactly one slot per
            ' selected row.
            Dim ProductIDs(salesArray.Length - 1) As Integer
            For i As Integer = 0 To salesArray.Length - 1
                ProductIDs(i) = salesArray(i).Item("ProductID")
            Next
            With New frmCheckAvalibilty(Me.miTpointSupId, ProductIDs)
                .SalestarOwner = Me
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rows whose SupplierAvailableQty is DBNull get red text on white. Other rows keep whatever
    ''' style they already had, because nothing here resets them.
    ''' </summary>
    Private Sub colorGridRows()
        For Each dr As DataGridViewRow In dgvDetails.Rows
            If IsDBNull(dr.Cells("SupplierAvailableQty").Value) Then
                dr.DefaultCellStyle.BackColor = Color.White
                dr.DefaultCellStyle.ForeColor = Color.Red
            End If

        Next
    End Sub
    ''' <summary>
    ''' Has no return type, so it returns Object. A system setting gives the ID of an e-business
    ''' process, and that process is looked up among the InventoryCosting-type processes to get its
    ''' SupplierID. If no process matches, it uses the first listed process's SupplierID. If the
    ''' setting has no rows, it keeps the starting value of 11.
    ''' </summary>
    Private Function GetTpointSupplierID()
        Dim iSupID As Integer = 11
        Dim iCategoryID As Integer = 0
        Dim dsData As DataSet

        dsData = Common.oWS.SystemSettingList(mComSQL.enumSystemSettingID.iVirtualPOSiteTpointSupplierID, cSession.DealerCode)
        If Not dsData.Tables(0) Is Nothing Then
            If dsData.Tables(0).Rows.Count > 0 Then
                ' Val of an empty or non-numeric setting gives 0, which then goes into the lookup
                ' below as the process ID.
                iCategoryID = Val(dsData.Tables(0).Rows(0)("Value") & "")
            End If
        End If

        If Not dsData Is Nothing Then
            If dsData.Tables(0).Rows.Count > 0 Then
                ' dsData is reused, so from here on it holds the process list, not the setting.
                dsData = Common.oWS.EBusinessProcessListWithSupplierType(0, mCommon.enumEBusinessProcessSupplierType.InventoryCosting, cSession.DealerCode)
                Dim drRow() As DataRow
                drRow = dsData.Tables(0).Select("EBusinessProcessID=" & iCategoryID)
                If drRow.Length > 0 Then
                    iSupID = drRow(0)("SupplierID")
                ElseIf (Not dsData Is Nothing AndAlso dsData.Tables(0).Rows.Count > 0) Then
                    iSupID = dsData.Tables(0).Rows(0)("SupplierID")
                End If
            End If
        End If

        Return iSupID
    End Function

End Class
