' The owner sets the default Item property, plus LocationID, BinBulkID and dsTrackables, before
' showing the form; Load then prepares the product table and seeds mdsItems from the earlier
' choice. Each time the current product changes, ShowItems asks the server for a trackable
' product's items only when mdsItems has none of that product's key marked bListed; it merges them
' into mdsItems and shows a filtered view. Ticking a box or scanning a number sets bisSelect, and
' CountTicked rewrites that product's TranferQuantity. Non-trackable products keep a typed
' quantity. OK checks every quantity against availability and writes both DataSets back through
' CalritroOwner.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The items moved by an internal transfer (frmInternalTransfer): the products ticked for the
''' transfer, with the quantity of each; for a trackable product, its items in stock at the
''' product's location, status and bin (wsMain.TrackableItemListForInternalTransfer) are ticked
''' one by one and their count is the quantity. OK hands the products back to the owner's
''' dsSelectedProduct and the ticked items (table tblTrackableItem, column bisSelect) to its
''' dsTrackables.
''' </summary>
Public Class frmInternalTransferTrackableItem
    Inherits frmBase

    Friend WithEvents dgvProducts As DataGridView
    Friend WithEvents dgvTrackables As DataGridView
    Friend WithEvents txtScan As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    ''' <summary>
    ''' The DataSet passed in, edited in place: Load adds columns and defaults to it, and OK hands
    ''' this same object back.
    ''' </summary>
    Private mdsSelectedProduct As DataSet
    Private mdsLookUp As DataSet
    Private msBatchNo As String
    Private miGRNID As Integer
    Private msTrackableNumber As String
    ''' <summary>
    ''' Row of dgvProducts made current on load; a value outside the grid's rows is ignored.
    ''' </summary>
    Private miRowIndex As Integer
    ''' <summary>Every trackable item listed so far, in table tblTrackableItem; bisSelect marks the ones moved.</summary>
    Private mdsItems As New DataSet

    ''' <summary>The new location and bin/bulk of the transfer (0 when not chosen yet).</summary>
    Public Property LocationID As Integer
    ''' <summary>
    ''' Like LocationID, it is written only into product rows whose destination is still null, and
    ''' only when above 0.
    ''' </summary>
    Public Property BinBulkID As Integer
    ''' <summary>The items ticked before (the owner's earlier choice); Nothing the first time.</summary>
    Public Property dsTrackables As DataSet

    ''' <summary>The ticked products (table tblInternalTransferProductList), the owner's lookups, the batch and GRN searched, a scanned number; the value is the row of the product to start on.</summary>
    Default Public WriteOnly Property Item(ByVal dsSelectedProduct As DataSet, ByVal dsLookUp As DataSet, ByVal sBatchNo As String, ByVal iGRNID As Integer, ByVal sTrackableNumber As String) As Integer
        Set(ByVal value As Integer)
            ' Load reads these fields, so the setter has to run before the form is shown.
            mdsSelectedProduct = dsSelectedProduct
            mdsLookUp = dsLookUp
            ' A Nothing batch becomes "0" and a Nothing scanned number becomes an empty string, so
            ' neither field holds Nothing.
            msBatchNo = If(sBatchNo, "0")
            miGRNID = iGRNID
            msTrackableNumber = If(sTrackableNumber, "")
            miRowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' dgvProducts generates no columns (Load adds four bound ones); dgvTrackables generates one
    ''' column for each field of the item view.
    ''' </summary>
    Public Sub New()
        Text = "calritro connect - " & mCommon.TranslateText("Internal Transfer Items")
        ClientSize = New Size(700, 470)
        dgvProducts = New DataGridView With {.Name = "dgvProducts", .Location = New Point(12, 12), .Size = New Size(676, 160), .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False}
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Scan:"), .Location = New Point(12, 185), .AutoSize = True})
        txtScan = New TextBox With {.Name = "txtScan", .Location = New Point(60, 182), .Width = 220}
        dgvTrackables = New DataGridView With {.Name = "dgvTrackables", .Location = New Point(12, 210), .Size = New Size(676, 210), .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AutoGenerateColumns = True}
        btnOK = New Button With {.Name = "btnOK", .Text = mCommon.TranslateText("OK"), .Location = New Point(488, 430), .Width = 96}
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(592, 430), .Width = 96}
        Controls.AddRange(New Control() {dgvProducts, txtScan, dgvTrackables, btnOK, btnCancel})
        ' Escape closes through btnCancel; no AcceptButton is set, so Enter is left to txtScan's
        ' KeyDown handler.
        CancelButton = btnCancel
    End Sub

    Private Sub frmInternalTransferTrackableItem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Without a product table the form opens empty.
            If mdsSelectedProduct Is Nothing OrElse mdsSelectedProduct.Tables.Count = 0 Then Exit Sub
            Dim dt As DataTable = mdsSelectedProduct.Tables(0)
            ' The columns are added when missing, so the loop below can read them.
            For Each sColumn As String In {"NewLocation", "NewBinBulk"}
                If Not dt.Columns.Contains(sColumn) Then dt.Columns.Add(sColumn, GetType(Integer))
            Next
            For Each dr As DataRow In dt.Rows
                ' Only nulls are filled, so destinations already set are kept; a LocationID or
                ' BinBulkID of 0 leaves them null.
                If IsDBNull(dr("NewLocation")) AndAlso LocationID > 0 Then dr("NewLocation") = LocationID
                If IsDBNull(dr("NewBinBulk")) AndAlso BinBulkID > 0 Then dr("NewBinBulk") = BinBulkID
                ' A null quantity becomes 0, so the grid starts from a number.
                If IsDBNull(dr("TranferQuantity")) Then dr("TranferQuantity") = 0
            Next
            With dgvProducts.Columns
                .Add(New DataGridViewTextBoxColumn With {.Name = "ProductCode", .DataPropertyName = "ProductCode", .HeaderText = mCommon.TranslateText("Product Code"), .ReadOnly = True, .Width = 100})
                .Add(New DataGridViewTextBoxColumn With {.Name = "ProductName", .DataPropertyName = "ProductName", .HeaderText = mCommon.TranslateText("Product Name"), .ReadOnly = True, .Width = 220})
                .Add(New DataGridViewTextBoxColumn With {.Name = "AvailableQuantity", .DataPropertyName = "AvailableQuantity", .HeaderText = mCommon.TranslateText("Available Quantity"), .ReadOnly = True, .Width = 90})
                ' The only editable product column; ShowItems makes it read-only while a trackable
                ' product is current, because its quantity is counted.
                .Add(New DataGridViewTextBoxColumn With {.Name = "TranferQuantity", .DataPropertyName = "TranferQuantity", .HeaderText = mCommon.TranslateText("Transfer Quantity"), .Width = 90})
            End With
            dgvProducts.DataSource = dt
            If dsTrackables IsNot Nothing AndAlso dsTrackables.Tables.Count > 0 Then
                ' Works on a copy, so the owner's earlier table stays untouched; OK later hands
                ' back a separate table.
                Dim dtOld As DataTable = dsTrackables.Tables(0).Copy
                dtOld.TableName = "tblTrackableItem"
                ' A DefaultValue set after Add only affects rows added later, which is why the
                ' loop below marks the existing rows as ticked.
                If Not dtOld.Columns.Contains("bisSelect") Then dtOld.Columns.Add("bisSelect", GetType(Boolean)).DefaultValue = True
                For Each dr As DataRow In dtOld.Rows
                    If IsDBNull(dr("bisSelect")) Then dr("bisSelect") = True
                Next
                ' Seeds mdsItems with the earlier choice; ShowItems later replaces a product's
                ' rows with a fresh server list.
                mdsItems.Tables.Add(dtOld)
            End If
            ' ShowItems is then called directly for the product made current here.
            If miRowIndex >= 0 AndAlso miRowIndex < dgvProducts.Rows.Count Then dgvProducts.CurrentCell = dgvProducts.Rows(miRowIndex).Cells("TranferQuantity")
            ShowItems()
            ' A scanned number passed in is ticked at once among the items just shown.
            If msTrackableNumber <> "" Then TickNumber(msTrackableNumber)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing when no row is current; otherwise the bound row of the product table.
    ''' </summary>
    Private Function CurrentProduct() As DataRow
        If dgvProducts.CurrentRow Is Nothing Then Return Nothing
        Return CType(dgvProducts.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    ''' <summary>
    ''' A missing or null bTrackable counts as not trackable.
    ''' </summary>
    Private Shared Function IsTrackable(ByVal dr As DataRow) As Boolean
        Return dr.Table.Columns.Contains("bTrackable") AndAlso Not IsDBNull(dr("bTrackable")) AndAlso CBool(dr("bTrackable"))
    End Function

    ''' <summary>
    ''' Matches items to a product by four keys; e.g. ProductID 12, ItemStatusID 1, LocationID 3 and
    ''' a null container give "ProductID=12 And ItemStatusID=1 And LocationID=3 And ContainerID is
    ''' null", because "=" never matches a null.
    ''' </summary>
    Private Shared Function KeyFilter(ByVal dr As DataRow) As String
        Return "ProductID=" & dr("ProductID") & " And ItemStatusID=" & dr("ItemStatusID") & " And LocationID=" & dr("LocationID") & _
               " And ContainerID" & If(IsDBNull(dr("ContainerID")), " is null", "=" & dr("ContainerID"))
    End Function

    ''' <summary>The current product's items in stock (listed once from the server), ticked or not.</summary>
    Private Sub ShowItems()
        Dim drProduct As DataRow = CurrentProduct()
        dgvTrackables.DataSource = Nothing
        ' For no product, or a non-trackable one, the item grid is left empty and disabled.
        If drProduct Is Nothing OrElse Not IsTrackable(drProduct) Then
            dgvTrackables.Enabled = False
            If drProduct IsNot Nothing Then dgvProducts.Columns("TranferQuantity").ReadOnly = False
            Exit Sub
        End If
        dgvProducts.Columns("TranferQuantity").ReadOnly = True
        dgvTrackables.Enabled = True
        ' The server is asked only when this product's key has no bListed row, so returning to a
        ' product reuses its list and its ticks.
        If Not mdsItems.Tables.Contains("tblTrackableItem") OrElse mdsItems.Tables("tblTrackableItem").Select("bListed = True And " & KeyFilter(drProduct)).Length = 0 Then
            ' A null container is sent as 0.
            Dim iContainerID As Integer = If(IsDBNull(drProduct("ContainerID")), 0, CInt(drProduct("ContainerID")))
            Dim ds As DataSet = Common.oWS.TrackableItemListForInternalTransfer(cSession.LogedInSiteID, CInt(drProduct("LocationID")), CInt(drProduct("ProductID")), CInt(drProduct("ItemStatusID")), iContainerID, msBatchNo, miGRNID, "", cSession.DealerCode)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                Dim dtNew As DataTable = ds.Tables(0).Copy
                dtNew.TableName = "tblTrackableItem"
                ' Each fetched row is stamped with the product's key, so KeyFilter can pick it out
                ' from other products' items.
                For Each sColumn As String In {"ProductID", "ItemStatusID", "LocationID", "ContainerID"}
                    If Not dtNew.Columns.Contains(sColumn) Then dtNew.Columns.Add(sColumn, GetType(Integer))
                Next
                If Not dtNew.Columns.Contains("bisSelect") Then dtNew.Columns.Add("bisSelect", GetType(Boolean))
                dtNew.Columns.Add("bListed", GetType(Boolean))
                For Each dr As DataRow In dtNew.Rows
                    dr("ProductID") = drProduct("ProductID")
                    dr("ItemStatusID") = drProduct("ItemStatusID")
                    dr("LocationID") = drProduct("LocationID")
                    dr("ContainerID") = drProduct("ContainerID")
                    dr("bListed") = True
                    ' Ticks come from dsTrackables by TrackableItemID, so an item chosen earlier
                    ' stays ticked after the refetch.
                    dr("bisSelect") = IsTicked(dr)
                Next
                If mdsItems.Tables.Contains("tblTrackableItem") Then
                    ' This product's seeded rows are deleted before the merge so that no item
                    ' appears twice; AcceptChanges removes them for good.
                    For Each drOld As DataRow In mdsItems.Tables("tblTrackableItem").Select(KeyFilter(drProduct))
                        drOld.Delete()
                    Next
                    mdsItems.Tables("tblTrackableItem").AcceptChanges()
                End If
                ' Creates tblTrackableItem on first use and adds any server columns it lacks.
                mdsItems.Merge(dtNew, False, MissingSchemaAction.Add)
            End If
        End If
        If Not mdsItems.Tables.Contains("tblTrackableItem") Then Exit Sub
        ' CurrentRows keeps deleted rows out, and the filter limits the view to the current
        ' product.
        Dim dv As New DataView(mdsItems.Tables("tblTrackableItem"), KeyFilter(drProduct), "", DataViewRowState.CurrentRows)
        dgvTrackables.DataSource = dv
        For Each col As DataGridViewColumn In dgvTrackables.Columns
            ' Only the tick box can be edited; columns ending in ID and bListed are hidden, while
            ' bisSelect always stays visible.
            col.ReadOnly = col.Name <> "bisSelect"
            col.Visible = col.Name = "bisSelect" OrElse Not (col.Name.EndsWith("ID") OrElse col.Name = "bListed")
        Next
    End Sub

    ''' <summary>An item ticked in the owner's earlier choice stays ticked.</summary>
    Private Function IsTicked(ByVal dr As DataRow) As Boolean
        ' False when there is no earlier choice, or when either side lacks TrackableItemID.
        If dsTrackables Is Nothing OrElse dsTrackables.Tables.Count = 0 OrElse Not dr.Table.Columns.Contains("TrackableItemID") Then Return False
        If Not dsTrackables.Tables(0).Columns.Contains("TrackableItemID") Then Return False
        ' E.g. item 57 is ticked when the earlier table holds a row with TrackableItemID=57.
        Return dsTrackables.Tables(0).Select("TrackableItemID=" & dr("TrackableItemID")).Length > 0
    End Function

    ''' <summary>Ticks the current product's item whose number (any text column) is sNumber.</summary>
    Private Sub TickNumber(ByVal sNumber As String)
        ' Searches only the items on show, so the number must belong to the current product;
        ' nothing happens before a trackable product is shown.
        Dim dv As DataView = TryCast(dgvTrackables.DataSource, DataView)
        If dv Is Nothing Then Exit Sub
        For Each drv As DataRowView In dv
            For Each col As DataColumn In dv.Table.Columns
                ' Any string column may match, and the first match wins; under Option Compare Text
                ' the comparison ignores case.
                If col.DataType Is GetType(String) AndAlso drv(col.ColumnName).ToString.Trim = sNumber Then
                    drv("bisSelect") = True
                    ' The quantity is recounted as soon as the tick is set.
                    CountTicked()
                    Exit Sub
                End If
            Next
        Next
        ' Reached only when no row matched; an item that is already ticked and matches again
        ' simply stays ticked.
        mCommon.MsgBox("The number " & sNumber & " is not an item of this product here.", MsgBoxStyle.Information, "calritro connect")
    End Sub

    ''' <summary>A trackable product's quantity is the count of its ticked items.</summary>
    Private Sub CountTicked()
        Dim drProduct As DataRow = CurrentProduct()
        If drProduct Is Nothing OrElse Not IsTrackable(drProduct) OrElse Not mdsItems.Tables.Contains("tblTrackableItem") Then Exit Sub
        ' Counts every ticked item with this product's key in mdsItems; e.g. three ticked out of
        ' ten listed sets the quantity to 3.
        drProduct("TranferQuantity") = mdsItems.Tables("tblTrackableItem").Select("bisSelect = True And " & KeyFilter(drProduct)).Length
    End Sub

    Private Sub dgvProducts_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvProducts.SelectionChanged
        ' Selection changes raised while the form is hidden, such as those from binding, are
        ' ignored.
        If Not Me.Visible Then Exit Sub
        Try
            ShowItems()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvTrackables_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvTrackables.CurrentCellDirtyStateChanged
        ' Commits a check-box click at once; otherwise the value waits in edit mode, and
        ' CellValueChanged, and with it the count, would lag.
        If dgvTrackables.IsCurrentCellDirty Then dgvTrackables.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgvTrackables_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvTrackables.CellValueChanged
        ' Changes raised for the header row (index -1) are skipped.
        If e.RowIndex >= 0 Then CountTicked()
    End Sub

    Private Sub txtScan_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtScan.KeyDown
        If e.KeyCode <> Keys.Enter OrElse txtScan.Text.Trim = "" Then Exit Sub
        TickNumber(txtScan.Text.Trim)
        txtScan.Clear()
        ' Keeps the handled Enter key from going any further.
        e.SuppressKeyPress = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' Commits a quantity still being typed before it is checked.
            dgvProducts.EndEdit()
            For Each dr As DataRow In mdsSelectedProduct.Tables(0).Rows
                ' Val reads a blank quantity as 0 and stops at the first non-numeric character, so
                ' "12x" becomes 12.
                Dim iQty As Integer = CInt(Val(dr("TranferQuantity").ToString))
                ' A negative quantity fails the same check with the same message; a null
                ' AvailableQuantity sets no upper limit.
                If iQty < 0 OrElse (dr.Table.Columns.Contains("AvailableQuantity") AndAlso Not IsDBNull(dr("AvailableQuantity")) AndAlso iQty > CInt(dr("AvailableQuantity"))) Then
                    mCommon.MsgBox("The transfer quantity of " & dr("ProductName").ToString & " is more than the available quantity.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Next
            ' Late-bound: the owner must expose dsSelectedProduct and dsTrackables, or these
            ' assignments throw and the Catch shows the error.
            Dim oOwner As Object = CalritroOwner
            oOwner.dsSelectedProduct = mdsSelectedProduct
            If mdsItems.Tables.Contains("tblTrackableItem") Then
                Dim dsTicked As New DataSet
                ' The whole item table goes back, ticked and unticked rows alike, as a copy.
                dsTicked.Tables.Add(mdsItems.Tables("tblTrackableItem").Copy)
                oOwner.dsTrackables = dsTicked
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without writing back, but the DataSet passed in already holds the columns,
        ' defaults and quantities changed here.
        Me.Close()
    End Sub
End Class
