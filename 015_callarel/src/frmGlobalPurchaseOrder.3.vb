' Handles the purchase order form's site choice, product search launch and detail grid editing.
' Picking an issuing site fills the shared dtSelectedSites table, then ApplySiteIDChanges runs
' and, if a specified delivery site is chosen, SetDeliverySiteAndAddress runs. The product button
' opens a modal search over the shared dtSelectedProducts table in site or sale order mode, then
' adds detail rows from it. Errors from the search helpers rise to the click handler, which shows
' them. Option Compare Text makes string comparisons such as column names case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Windows.Forms

Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports System.Drawing.Drawing2D
Imports salestar.DataLayer
Imports salestar.DTO
Imports salestartyped

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Acts only in the for-site mode. Index 0 loads all active non-virtual sites, index 1 lets the
    ''' user pick sites with btnSiteSelect, and any higher index loads just the site whose SiteID is
    ''' the combo's selected value.
    ''' </summary>
    Private Sub cmbIssuingSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIssuingSite.SelectedIndexChanged
        Try

            If rbForSite.Checked Then
                Dim dtSitesGet() As DataRow
                Dim dtSites() As DataRow
                Dim drSite As DataRow

                ' Indexes 0 and 1 are the "all sites" and "pick sites" entries; any other index
                ' maps to one real site.
                If cmbIssuingSite.SelectedIndex <> 0 AndAlso cmbIssuingSite.SelectedIndex <> 1 Then
                    If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblSite") IsNot Nothing Then
                        dtSites = dsLookups.Tables("tblSite").Select("SiteID =" & cmbIssuingSite.SelectedValue)

                        If dtSites.Length > 0 Then
                            ' The single chosen site replaces any earlier selection, and manual
                            ' picking is turned off.
                            dtSelectedSites.Rows.Clear()
                            ClearSiteRows()
                            drSite = dtSelectedSites.NewRow()
                            drSite.Item("SiteID") = dtSites(0).Item("SiteID")
                            drSite.Item("Name") = dtSites(0).Item("Name")
                            drSite.Item("AddressID") = dtSites(0).Item("AddressID")
                            drSite.Item("bActive") = True
                            dtSelectedSites.Rows.Add(drSite)
                            btnSiteSelect.Enabled = False
                            txtSelectedSites.Text = dtSites(0).Item("Name")
                        End If
                    End If
                Else
                    If cmbIssuingSite.SelectedIndex = 0 Then
                        If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblSite") IsNot Nothing Then
                            ' Sites that are inactive or are virtual warehouses are left out of
                            ' the "all sites" list.
                            dtSites = dsLookups.Tables("tblSite").Select("bIsActive = 1 And bVirtualWarehouse = 0")
                            If dtSites.Length > 0 Then
                                dtSelectedSites.Rows.Clear()
                                ClearSiteRows()
                                For Each dr As DataRow In dtSites
                                    drSite = dtSelectedSites.NewRow()
                                    drSite.Item("SiteID") = dr.Item("SiteID")
                                    drSite.Item("Name") = dr.Item("Name")
                                    drSite.Item("AddressID") = dr.Item("AddressID")
                                    drSite.Item("bActive") = True
                                    dtSelectedSites.Rows.Add(drSite)
                                    btnSiteSelect.Enabled = False
                                Next
                                Dim SiteName As String = ""
                                If dtSelectedSites IsNot Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                                    dtSitesGet = dtSelectedSites.Select("bActive=1")
                                    For Each row As DataRow In dtSitesGet
                                        ' Each pass trims the trailing ", " before setting the
                                        ' text, so for sites A and B the text goes "A" then "A,
                                        ' B".
                                        SiteName += row("Name") + ", "
                                        txtSelectedSites.Text = SiteName.Substring(0, SiteName.Length - 2)
                                    Next
                                    ' Clears the text box when no selected site is active, because
                                    ' the loop above then never sets it.
                                    If dtSelectedSites.Select("bActive = 1").Length = 0 Then txtSelectedSites.Text = ""
                                    If rbSpecifiedSite.Checked = True Then SetDeliverySiteAndAddress()
                                Else
                                    txtSelectedSites.Text = ""
                                End If
                            End If
                        End If
                    ElseIf cmbIssuingSite.SelectedIndex = 1 Then
                        btnSiteSelect.Enabled = True
                        ' The earlier selection is cleared only when the user arrives from another
                        ' entry; reselecting "pick sites" keeps the sites already chosen.
                        If iPreviousSelectedIndex <> 1 Then
                            If dtSelectedSites IsNot Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                                dtSelectedSites.Rows.Clear()
                                ClearSiteRows()
                            End If
                            txtSelectedSites.Text = ""
                        End If
                    End If
                End If

                ' Runs after every branch so the product rows pick up the new site set, but only
                ' once both tables exist.
                If dtSelectedSites IsNot Nothing AndAlso dtSelectedProducts IsNot Nothing Then
                    ApplySiteIDChanges()
                End If
                If rbSpecifiedSite.Checked = True Then SetDeliverySiteAndAddress()
                ' Saved so the next change can tell whether the user was already on the "pick
                ' sites" entry.
                iPreviousSelectedIndex = cmbIssuingSite.SelectedIndex
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while the modal search runs; Finally restores it even if the search
    ''' throws. Auto product search is enabled only in site mode.
    ''' </summary>
    Private Sub btnProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProducts.Click
        Try
            Cursor = Cursors.WaitCursor
            If IsCreateForSite Then
                OnProductSearchForSite()
                tssbProductSearchAuto.Enabled = True
            Else
                OnProductSearchForSO()
                tssbProductSearchAuto.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one active selected site. The search dialog works on the same
    ''' dtSelectedProducts table, and ShowDialog blocks, so AddDetailsWithProduct runs only after
    ''' the user closes the search. Errors are passed up to btnProducts_Click for display.
    ''' </summary>
    Private Sub OnProductSearchForSite()
        Try
            If dtSelectedSites IsNot Nothing AndAlso dtSelectedSites.Rows.Count > 0 AndAlso dtSelectedSites.Select("bActive = 1").Length > 0 Then
                Dim frm As New frmProductSearchNew(dtSelectedProducts)

                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent

                frm.ShowDialog()
                frm.Dispose()

                AddDetailsWithProduct()
            Else
                mCommon.MsgBox("Please select one or more site(s) to continue.", MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one sale order marked bSelect. The dialog is put in PO-for-SO mode and given
    ''' the selected sale order IDs before it opens, so the search can use them.
    ''' </summary>
    Private Sub OnProductSearchForSO()
        Try
            If dtSelectedSaleOrders IsNot Nothing AndAlso dtSelectedSaleOrders.Rows.Count > 0 AndAlso dtSelectedSaleOrders.Select("bSelect = 1").Length > 0 Then
                Dim frm As New frmProductSearchNew(dtSelectedProducts)

                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent

                frm.IsPOForSO = True
                frm.SaleOrderIDsForPO = GetSelectedSOIDList()

                frm.ShowDialog()
                frm.Dispose()

                AddDetailsWithProductForSO()
            Else
                mCommon.MsgBox("Please select one or more Sale Order(s) to continue.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Blocks edits by row type. Header rows cannot change PurchaseQty, and non-header rows cannot
    ''' change SupplierCost. In site mode, the PurchaseQty block applies only when rbPurchasedSites
    ''' is checked.
    ''' </summary>
    Private Sub dgvDetails_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDetails.CellBeginEdit
        Try
            Dim strColName As String = dgvDetails.Columns(e.ColumnIndex).Name
            ' Shows supplier cost with two decimals while editing, e.g. 5 appears as 5.00.
            If strColName = "SupplierCost" Then dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = "#0.00"
            If rbForSaleOrders.Checked Then
                ' A negative row index is the column header row, which has no bHeader cell to
                ' read.
                If (e.RowIndex >= 0) Then
                    If strColName = "PurchaseQty" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        e.Cancel = True
                    ElseIf strColName = "SupplierCost" AndAlso Not CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        e.Cancel = True
                    End If
                End If
            Else
                If (e.RowIndex >= 0) Then
                    If strColName = "PurchaseQty" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        If rbPurchasedSites.Checked Then
                            e.Cancel = True
                        End If
                    ElseIf strColName = "SupplierCost" AndAlso Not CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fits each row's height to its contents just before it is painted, so wrapped text is not cut
    ''' off.
    ''' </summary>
    Private Sub dgvDetails_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvDetails.RowPrePaint
        Me.dgvDetails.AutoResizeRow(e.RowIndex)
    End Sub

End Class
