' Lets the user pick a replacement product code for each row of a supplier mapping table and
' optionally save those picks through the web service. The caller sets dtMapProduct and dtProduct
' before the form loads. Load shows a working copy of the mapping. Clicking a row's image cell
' opens a product search and writes the chosen product into that row, or into every row with the
' same code. Import hands the copy and the enlarged product cache back to the owner.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Public Class frmProductMap
    Public iNetworkID As Integer
    Public ProductCode As String
    Public ProductType As Integer
    ''' <summary>
    ''' Must be set before Load, which copies it. Import then points it at the edited copy.
    ''' </summary>
    Public dtMapProduct As DataTable
    Private TmpProduct As DataTable
    ''' <summary>
    ''' Cache of known products, searched by code. Products fetched from the service are added to
    ''' it, and it is handed back to the owner on import.
    ''' </summary>
    Public dtProduct As DataTable
    Private NetworkServiceProvider As Integer
    Private Sub frmProductMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        dgvMapData.AutoGenerateColumns = False
        dgvMapData.AllowUserToAddRows = False
        dgvMapData.AllowUserToDeleteRows = False
        dgvMapData.AllowUserToOrderColumns = False
        dgvMapData.AllowUserToResizeColumns = True
        dgvMapData.AllowUserToResizeRows = False
        mCommon.GridStyling(dgvMapData)
        With dgvMapData.Columns
            .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 150))
            .Add(mCommon.AddDataGridViewColumn("Duration", "Duration", 60))
            .Add(mCommon.AddDataGridViewColumn("Upgrade", "Upgrade", 60))
            .Add(mCommon.AddDataGridViewColumn("Sharer", "Shearer", 60))
            .Add(mCommon.AddDataGridViewColumn("Minutes", "Minutes", 60))
            .Add(mCommon.AddDataGridViewColumn("New Product Code", "NewProductCode", 150))
            .Add(mCommon.AddDataGridViewColumn("", "ItemImage", 30, , , mCommon.GridColumnType.ImageColumn))
            .Add(mCommon.AddDataGridViewColumn("ProducttypeId", "ProducttypeId", 0))
            .Add(mCommon.AddDataGridViewColumn("", "ProductId", 0))
            .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 150))
            .Add(mCommon.AddDataGridViewColumn("NetworkId", "NetworkId", 150))
        End With
        dgvMapData.Columns("ProducttypeId").Visible = False
        dgvMapData.Columns("ProductId").Visible = False
        dgvMapData.Columns("ProductName").Visible = False
        dgvMapData.Columns("NetworkId").Visible = False
        ' Edits go to a copy, so the caller's table stays unchanged unless Import is used.
        TmpProduct = dtMapProduct.Copy
        dgvMapData.DataSource = TmpProduct
        For Each dr As DataGridViewRow In dgvMapData.Rows
            ' The image column is filled per grid row rather than from the table, so it must be
            ' refilled after every rebind.
            dr.Cells("ItemImage").Value = WinResourceFile.ss_sub_browse_16
        Next
        For Each dgvColumn As DataGridViewColumn In dgvMapData.Columns
            With dgvColumn
                ' Keeping columns unsortable keeps grid row order equal to TmpProduct row order,
                ' which the click handler relies on when it indexes TmpProduct by grid row.
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With
        Next

        Dim dtNSP As DataTable
        dtNSP = oWS.NetworkSelect(iNetworkID, cSession.DealerCode).Tables(0)
        If dtNSP.Rows.Count > 0 Then
            ' Taken from the first returned row only. It stays 0 when the network lookup returns
            ' no rows.
            NetworkServiceProvider = dtNSP.Rows(0)("defaultServiceProviderID")
        End If
    End Sub

    Private Sub dgvMapData_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMapData.CellMouseClick
        Try
            ' Column 6 is the browse image cell. Clicks on other columns do nothing.
            If dgvMapData.CurrentCell.ColumnIndex = 6 Then
                Dim ProductId As Integer
                ' Reads column 7, the row's ProducttypeId cell. An empty or zero value becomes -1
                ' for the search.
                If dgvMapData.CurrentRow.Cells(7).Value.ToString = "" Or Val(dgvMapData.CurrentRow.Cells(7).Value.ToString) = 0 Then
                    ProductId = -1
                Else
                    ProductId = Val(dgvMapData.CurrentRow.Cells(7).Value.ToString)
                End If
                Dim frmChildPopup As New frmProductSearchForChannels(mCommon.SaleOrderChannel.All, ProductId, 0, 0, False, False, mCommon.PriceType.Consumer, dgvMapData.CurrentRow.Cells(10).Value, 0, False, Nothing, False, 0, 0, 0, 0, False)
                ' Cleared before the dialog so a code from an earlier pick is not reused. After
                ' the dialog, an empty code means nothing was chosen.
                ProductCode = ""
                frmChildPopup.SalestarOwner = Me
                frmChildPopup.StartPosition = FormStartPosition.CenterScreen
                frmChildPopup.ShowDialog()
                frmChildPopup.Dispose()
                If ProductCode = Nothing Or ProductCode = "" Or IsDBNull(ProductCode) Then Exit Sub
                Dim product As DataRow() = dtProduct.Select("ProductCode = '" & ProductCode & "'")
                ' Codes not yet in the cache are looked up on the service for the row's network,
                ' and the first hit is added to dtProduct.
                If product.Length <= 0 Then
                    Dim product1 As DataRow() = oWS.ProductSearch("", ProductCode, "", dgvMapData.CurrentRow.Cells(10).Value, "", 0, 0, 0, "", cSession.DealerCode).Tables(0).Select()
                    If product1.Length > 0 Then
                        dtProduct.ImportRow(product1(0))
                    End If
                End If
                product = dtProduct.Select("ProductCode = '" & ProductCode & "'")
                If product.Length > 0 Then
                    ' Product types 2 and 3 change only the clicked row. Any other type changes
                    ' every row sharing the clicked row's ProductCode: with three rows coded X,
                    ' picking a type 1 product fills all three.
                    If product(0)("ProducttypeId") = 2 Or product(0)("ProducttypeId") = 3 Then
                        Dim irow = TmpProduct.Rows(dgvMapData.CurrentRow.Index)
                        irow("NewProductCode") = product(0)("ProductCode")
                        irow("ProducttypeId") = product(0)("ProducttypeId")
                        irow("ProductId") = product(0)("ProductId")
                        irow("ProductName") = product(0)("Name")
                    Else
                        Dim drUpdate As DataRow() = TmpProduct.Select("ProductCode ='" & dgvMapData.CurrentRow.Cells("ProductCode").Value.ToString & "'")
                        For i As Integer = 0 To drUpdate.Length - 1
                            Dim irow = drUpdate(i)
                            irow("NewProductCode") = product(0)("ProductCode")
                            irow("ProducttypeId") = product(0)("ProducttypeId")
                            irow("ProductId") = product(0)("ProductId")
                            irow("ProductName") = product(0)("Name")
                        Next
                    End If
                End If
                ' Rebinding shows the changed values, after which the image cells are refilled.
                dgvMapData.DataSource = Nothing
                dgvMapData.DataSource = TmpProduct
                For Each dr As DataGridViewRow In dgvMapData.Rows
                    dr.Cells("ItemImage").Value = WinResourceFile.ss_sub_browse_16
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnImpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpot.Click
        Try
            ' From here dtMapProduct and TmpProduct are the same table, so the edits reach the
            ' owner whether the user answers Yes or No.
            dtMapProduct = TmpProduct
            If mCommon.MsgBox("Do you want to update these supplier codes permanently?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                Dim ds As New DataSet()
                ' Clone copies only the schema. Only rows that received a new code are sent.
                Dim dt As DataTable = dtMapProduct.Clone()
                For Each dr As DataRow In dtMapProduct.Rows
                    If dr("NewProductCode").ToString <> "" Then
                        dt.ImportRow(dr)
                    End If
                Next
                ds.Merge(dt)
                ds = oWS.ProductSupplierCodeUpdate(ds, iNetworkID, cSession.DealerCode)
            End If
            ' The connection import that opened the dialog (its owner) takes the mapping back.
            CObj(Owner).dtMapProduct = dtMapProduct
            ' Late-bound through CObj, so the owner must expose dtMapProduct and dtProduct.
            ' Otherwise the call throws, and the catch below shows the message.
            CObj(Owner).dtProduct = dtProduct
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvMapData_ColumnSortModeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvMapData.ColumnSortModeChanged
        ' Setting SortMode in Load raises this event, so the images are refilled each time it
        ' does.
        For Each dr As DataGridViewRow In dgvMapData.Rows
            dr.Cells("ItemImage").Value = WinResourceFile.ss_sub_browse_16
        Next
    End Sub

End Class
