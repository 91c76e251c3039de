' Runs the consumer return and exchange screen: it finds a sale by invoice reference or by scanned
' barcode, lets the user tick rows in the search grid, and passes the ticked rows on to return or
' exchange processing. The Select column of tblInvoiceSearch in mdsSaleInvoiceSearch holds the
' selection that all handlers share. Barcode search, grid clicks and entire-connection expansion
' set it, and btnReturn_Click and btnExchange_Click read it. A search must load
' mdsSaleInvoiceSearch first, because both buttons exit when it is Nothing. Option Compare Text
' makes every string comparison here case-insensitive, including the product code and barcode
' matches.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmSaleReturn
    Inherits frmBase

    ' Once setting the values, then
    ' handle the operation in set that property
    Public WriteOnly Property SelectedProductIDsForExchange() As Integer()

        Set(ByVal value As Integer())
            ' The array is stored before AddExchangeItem runs, so setting this property both
            ' records the chosen products and adds them as exchange items in one step.
            iSelectedProductIDs = value
            AddExchangeItem(iSelectedProductIDs)
        End Set

    End Property
    Public WriteOnly Property SelectedTrackableItemIDsForExchange() As Integer()

        Set(ByVal value As Integer())
            ' The value is only stored here. btnReturn_Click and btnExchange_Click reset this
            ' field to Nothing in their Finally blocks, so a value lasts only until one of those
            ' handlers finishes.
            iSelectedTrackableItemIDs = value
        End Set

    End Property
    Public WriteOnly Property SetExchangeTrackableFormatItem() As DataTable
        Set(ByVal value As DataTable)
            dtExchangeTrackableFormatList = value
        End Set
    End Property

    Public Property InvoiceReferenceFromSaleSearch()
        Get
            ' The getter returns Nothing whatever was set; the last reference set is kept in
            ' sInvoiceRefFromSaleSearch.
            Return Nothing
        End Get
        Set(ByVal value)
            ' Runs the same steps as a typed invoice search: search, bind the results grid, and
            ' clear the detail grid so it shows nothing from an earlier selection. Unlike
            ' btnInvoiceSearch_Click, it neither trims the value nor calls HideScanItem.
            sInvoiceRefFromSaleSearch = value
            txtInvoiceRef.Text = value
            SearchByInvoiceRef(value)
            BindSearchResult()
            dgSearchresult.DataSource = dvInvoiceSearch
            dvDetailView = Nothing
            dgDetailSelect.DataSource = Nothing
        End Set
    End Property
    Public Property bReturnableSalesOnly() As Boolean
        Get
            Return _bReturnableSalesOnly
        End Get
        Set(ByVal value As Boolean)
            _bReturnableSalesOnly = value
        End Set
    End Property
    Private _bReturnableSalesOnly As Boolean
    Private Sub frmSaleReturn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception, such as a missing cached table, is swallowed, so this cleanup of the
        ' session-wide dsCache never stops the form from closing.
        Try
            'portion for the code handling the issue created for equipment registration screen
            If Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem").Columns("Select") IsNot Nothing Then
                Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem").Columns.Remove("Select")
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub
    Private Sub frmSaleReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The busy pointer covers lookup loading and is put back only after
            ' LoadSaleReturnWithLookUps and HideScanItem have returned.
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Text = Calritro.View.Common.mCommon.TranslateText("consumer return", "")

            LoadSaleReturnWithLookUps()

            HideScanItem(False)
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer

            ' Setting 32 drives mbReturnEntireConnection. When that setting row is absent, the
            ' flag defaults to False.
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=32").Length > 0 Then
                mbReturnEntireConnection = CBool(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=32")(0)("Value"))
            Else
                mbReturnEntireConnection = False
            End If
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024").Length > 0 Then
                ' A DBNull value counts as False. If setting 1024 has no row,
                ' bUseCombinationCommissionsforCorporateConnections keeps whatever value it had,
                ' unlike the flag above.
                bUseCombinationCommissionsforCorporateConnections = CBool(IIf(IsDBNull(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024")(0)("Value")), False, Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024")(0)("Value")))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    Private Sub btnInvoiceSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceSearch.Click
        Try
            ' A blank or whitespace-only reference falls back to SaleOrderSearch instead of an
            ' invoice search.
            If Len(Trim(txtInvoiceRef.Text)) > 0 Then
                HideScanItem(False)
                SearchByInvoiceRef(Trim(txtInvoiceRef.Text))
                BindSearchResult()
                dgSearchresult.DataSource = dvInvoiceSearch
                ' The detail view and grid are cleared because they belonged to the row chosen
                ' from the previous results.
                dvDetailView = Nothing
                dgDetailSelect.DataSource = Nothing
            Else
                SaleOrderSearch()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    Private Sub btnBarcodeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarcodeSearch.Click
        Dim strTrackingNo As String
        Dim drFound() As DataRow
        Dim strItemCode As String
        Dim i, j, k, kk As Integer
        Dim dr As DataRow
        Try
            If Len(Trim(txtBarcode.Text)) > 0 Then
                HideScanItem(False)
                ' SearchByBarcode yields an invoice reference, or Nothing when the barcode is
                ' unknown. That reference then drives SearchByInvoiceRef below.
                strTrackingNo = SearchByBarcode(txtBarcode.Text.Trim)
                If strTrackingNo Is Nothing Then
                    MessageBox.Show("Barcode cannot be found..", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtBarcode.Text = ""
                    Return
                End If
                ' The product code found for the scanned trackable number decides which search
                ' rows get selected below.
                strItemCode = SearchByTrackableNumber(txtBarcode.Text)
                If mdsSaleInvoiceSearch Is Nothing Then
                    SearchByInvoiceRef(strTrackingNo)
                    BindSearchResult()
                    dgSearchresult.DataSource = dvInvoiceSearch
                    dvDetailView = Nothing
                Else
                    ' The search is rerun only when no results are loaded or the loaded invoice
                    ' differs. This means scanning several items of one invoice keeps the ticks
                    ' already set in tblInvoiceSearch.
                    If mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows.Count > 0 AndAlso mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(0)("InvoiceReference") = strTrackingNo Then
                    Else
                        SearchByInvoiceRef(strTrackingNo)
                        BindSearchResult()
                        dgSearchresult.DataSource = dvInvoiceSearch
                        dvDetailView = Nothing
                    End If
                End If
                drFound = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ProductCode = '" & strItemCode & "'")
                If drFound.Length > 0 Then
                    'Unselect all products
                    For j = 0 To dvInvoiceSearch.Count - 1
                        dgSearchresult.UnSelect(j)
                    Next j
                    ' Each row with the matching product code becomes current and is highlighted
                    ' in turn. When several rows share the code, all stay highlighted and the last
                    ' one remains current.
                    For i = 0 To dvInvoiceSearch.Count - 1
                        If dvInvoiceSearch.Item(i)("ProductCode") = strItemCode Then
                            dgSearchresult.CurrentRowIndex = i
                            dgSearchresult.Select(i)
                            ' Reading Current after setting CurrentRowIndex gives the DataRowView
                            ' of row i. It becomes drvSelected, which the other handlers rely on.
                            drvSelected = CType(BindingContext(dgSearchresult.DataSource).Current, DataRowView)
                            FindProductDetails(drvSelected)
                            Dim intColumnId As Integer = 0
                            ' dvDetailView is read straight after FindProductDetails, so it must
                            ' hold the details for drvSelected by then. Every column of every
                            ' detail row is compared as text with the barcode. A row with any
                            ' matching value is ticked; for example, a column holding the scanned
                            ' value sets that row's Select to 1.
                            For k = 0 To dvDetailView.Count - 1
                                dr = dvDetailView.Item(k).Row
                                For kk = 0 To dr.ItemArray.Length - 1
                                    If dr(kk).ToString = txtBarcode.Text.Trim Then
                                        dr("Select") = 1
                                    End If
                                Next kk
                            Next k
                        End If
                    Next i
                End If
            Else
                MessageBox.Show("Please enter a barcode to search.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    Private Sub dgSearchresult_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSearchresult.MouseUp
        Dim pt As Point
        Dim htInfo As DataGrid.HitTestInfo
        Dim drParent As DataRow
        Dim cmSearchResult As CurrencyManager
        Dim drFound() As DataRow
        Dim drvResult As DataRowView
        Dim drFoundConn() As DataRow
        Dim dr As DataRow
        Dim drFoundBack() As DataRow
        Try
            pt = New Point(e.X, e.Y)
            htInfo = dgSearchresult.HitTest(pt)
            ' Clicks on a column header are ignored, and so are clicks while the grid has no
            ' current row (CurrentRowIndex -1).
            If Not htInfo.Type = DataGrid.HitTestType.ColumnHeader Then
                If Not dgSearchresult.CurrentRowIndex = -1 Then
                    FullRowSelect(dgSearchresult, e)
                    cmSearchResult = CType(BindingContext(dgSearchresult.DataSource), CurrencyManager)
                    drvResult = CType(cmSearchResult.Current, DataRowView)
                    drParent = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drvResult("SaleOrderDetailID"))(0)
                    drvSelected = CType(BindingContext(dgSearchresult.DataSource).Current, DataRowView)
                    FindProductDetails(drvSelected)
                    ' A connection row offers to tick the whole connection only when none of its
                    ' rows is ticked yet and mbReturnEntireConnection is off. With that flag on,
                    ' btnReturn_Click does the expansion instead.
                    If drvSelected("ItemType") = 1 Then 'ITEM TYPE 0=ACESSORY 1=CONN 2=EQUIPMENT
                        drFound = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionID =" & drvSelected("ConnectionID") & " AND Select = 1")
                        If drFound.Length = 0 AndAlso mbReturnEntireConnection = False Then 'there is no selection yet show msg
                            ' Any answer other than No goes ahead with ticking the components.
                            If MessageBox.Show("Do you want to select all the components of this connection?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                                drFoundConn = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID =" & drvSelected("ConnectionID"))
                                For Each dr In drFoundConn
                                    drFound = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & dr("ConnectionComponentID"))
                                    ' Only components whose ReturnOrderDetailID is still DBNull
                                    ' are ticked, and components with no row in tblInvoiceSearch
                                    ' are skipped.
                                    If drFound(0)("ReturnOrderDetailID") Is DBNull.Value Then
                                        drFoundBack = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionComponentID =" & dr("ConnectionComponentID"))
                                        If drFoundBack.Length <> 0 Then
                                            drFoundBack(0)("Select") = 1
                                        End If
                                    End If
                                Next dr
                                ' Leaving here skips the single-row toggle below, so the clicked
                                ' row keeps the tick set by the loop instead of being flipped.
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                If Not dgSearchresult.CurrentRowIndex = -1 Then
                    pt = New Point(e.X, e.Y)
                    htInfo = dgSearchresult.HitTest(pt)
                    If htInfo.Type = DataGrid.HitTestType.Cell Then
                        ' Flips column 0 of the clicked row as a boolean, so False becomes True
                        ' and a second click turns it back to False.
                        dgSearchresult.Item(htInfo.Row, 0) = Not (CBool(dgSearchresult.Item(htInfo.Row, 0)))
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Try
            Dim cmSearchResult As CurrencyManager
            Dim drFound() As DataRow
            Dim drParent As DataRow
            Dim dr As DataRow
            Dim drvResult As DataRowView
            Dim drFoundDetail() As DataRow
            Dim drFoundConn() As DataRow
            Dim drFoundBack() As DataRow
            Dim iCurrentQty As Integer
            Dim iRequestQty As Integer
            Dim iProductID As Integer
            Dim iReturnedQty As Integer
            If mdsSaleInvoiceSearch Is Nothing Then
                Exit Sub
            End If
            drFoundDetail = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("Select = 1")
            If drFoundDetail.Length = 0 Then
                MessageBox.Show("Please select product(s) to return.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A True result from CheckForReturnedItem aborts the return before anything is
            ' changed.
            If CheckForReturnedItem() = True Then Exit Sub

            'IMEI Serial Tracking Code Enhancement
            If mbReturnEntireConnection = True Then
                ' The flag ends True if any ticked row has ProductTypeID 1, 2, 3 or 5, because the
                ' loop stops at the first match. Otherwise the last row leaves it False.
                For Each drRow As DataRow In drFoundDetail
                    If drRow("ProductTypeID") = 1 OrElse drRow("ProductTypeID") = 2 OrElse _
                    drRow("ProductTypeID") = 3 OrElse drRow("ProductTypeID") = 5 Then
                        mbEntireConnectionReturnableProductType = True
                        Exit For
                    Else
                        mbEntireConnectionReturnableProductType = False
                    End If
                Next
            End If

            If mbReturnEntireConnection = True And mbEntireConnectionReturnableProductType Then
                ' Expansion works from drvSelected, the row last chosen by a click or barcode
                ' scan. It runs only when that row has a ConnectionID and is itself ticked, and
                ' then every component whose ReturnOrderDetailID is DBNull gets ticked.
                If Not IsDBNull(drvSelected("ConnectionID")) AndAlso drvSelected("Select") Then
                    drFoundConn = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID =" & drvSelected("ConnectionID"))
                    For Each dr In drFoundConn
                        drFound = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & dr("ConnectionComponentID"))
                        If drFound(0)("ReturnOrderDetailID") Is DBNull.Value Then
                            drFoundBack = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionComponentID =" & dr("ConnectionComponentID"))
                            If drFoundBack.Length <> 0 Then
                                drFoundBack(0)("Select") = 1
                            End If
                        End If
                    Next dr
                End If
            End If

            cmSearchResult = CType(BindingContext(dgSearchresult.DataSource), CurrencyManager)
            drvResult = CType(cmSearchResult.Current, DataRowView)
            ' The quantity checks below pick the item type from the grid's current row, not from
            ' the ticked rows.
            drParent = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drvResult("SaleOrderDetailID"))(0)

            If drvResult("ItemType") = 0 Then
                'ACCESSORY ITEM TYPE=0
                If mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Contains("QTY") Then
                    ' Only the first sale order detail row with QTY above 0 is checked, and only
                    ' when the QTY column exists.
                    Dim drFoundNew() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("QTY > 0")
                    If Not drFoundNew.Length = 0 Then

                        If drFoundNew(0)("QTY") > drFoundNew(0)("Quantity") Then
                            MessageBox.Show("Invalid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            iCurrentQty = drFoundNew(0)("QTY")
                            iRequestQty = drFoundNew(0)("Quantity")
                            iProductID = drFoundNew(0)("ProductID")
                            If iCurrentQty > iRequestQty Then
                                MessageBox.Show("Invalid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                        ' Quantities already placed in mdsSaleReturn for the same product and sale
                        ' order detail are added to the requested QTY. For example, with Quantity
                        ' 5 sold and 3 already returned, QTY 3 gives 6 > 5 and is rejected, while
                        ' QTY 2 gives 5 and passes.
                        drFoundBack = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iProductID & " AND SaleOrderDetailID = " & drParent("SaleOrderDetailID"))
                        If drFoundBack.Length <> 0 Then
                            For Each row As DataRow In drFoundBack
                                iReturnedQty += row("Quantity")
                            Next
                            If (iReturnedQty + iCurrentQty) > iRequestQty Then
                                MessageBox.Show("Invalid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            ElseIf drvResult("ItemType") = 1 Then
                'CONNECTION  ITEM TYPE=1
                drFoundBack = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("Select = 1")
            ElseIf drvResult("ItemType") > 1 Then
                'EQUIPMENT ITEM TYPE=2
                drFoundBack = dtTrackableItem.Select("Select = 1")
            End If

            If drFoundDetail.Length = 0 Then
                Exit Sub
            End If

            ' Once the return options are sent, the search inputs are disabled so the loaded
            ' invoice cannot change while the return is pending.
            SendForReturnOptions()
            btnBarcodeSearch.Enabled = False
            btnInvoiceSearch.Enabled = False
            txtInvoiceRef.Enabled = False
            txtBarcode.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            ' This runs on every exit, including the early Exit Sub paths, so the trackable IDs
            ' and the accessory-only flag never carry over to the next click.
            iSelectedTrackableItemIDs = Nothing
            bAccessoryOnlySale = False
        End Try
    End Sub
    Private Sub btnUndoReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoExchange.Click, btnUndoReturn.Click
        Try
            ' One handler serves both the undo-exchange and undo-return buttons. Nothing happens
            ' when dgReturn has no current row.
            If dgReturn.CurrentRowIndex = -1 Then
                Exit Sub
            End If
            ' Button2 (No) is the default, so pressing Enter answers No.
            If MessageBox.Show("Do you want to undo Return this item?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                UndoReturn()
                CheckNoItemsReturned()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        Try
            Dim cmSearchResult As CurrencyManager
            Dim drFound() As DataRow
            Dim drParent As DataRow
            Dim drvResult As DataRowView
            Dim drFoundDetail() As DataRow
            Dim intItemType As Integer
            Try
                ' Exchange needs loaded search results with at least one row.
                If mdsSaleInvoiceSearch Is Nothing OrElse mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows.Count = 0 Then
                    Exit Sub
                End If

                cmSearchResult = CType(BindingContext(dgSearchresult.DataSource), CurrencyManager)
                drvResult = CType(cmSearchResult.Current, DataRowView)
                drParent = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drvResult("SaleOrderDetailID"))(0)
                drFoundDetail = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("Select = 1")
                ' Exactly one ticked row is allowed. Its ConnectionDefinitionID, or 0 when DBNull,
                ' is kept in iConnectionDefinitionID.
                If drFoundDetail.Length = 0 Then
                    MessageBox.Show("Please select a product to exchange.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf drFoundDetail.Length > 1 Then
                    MessageBox.Show("Only one product can be exchanged at a time.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf drFoundDetail.Length = 1 Then
                    iConnectionDefinitionID = IIf(IsDBNull(drFoundDetail(0)("ConnectionDefinitionID")), 0, drFoundDetail(0)("ConnectionDefinitionID"))
                End If
                If CheckForReturnedItem() = True Then Exit Sub

                ' Unlike btnReturn_Click, the item type comes from the ticked row rather than from
                ' the grid's current row.
                intItemType = drFoundDetail(0)("ItemType")

                If intItemType = 0 Then
                    'ACCESSORY ITEM TYPE=0
                    Dim drFoundNew() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("QTY > 0")
                    If Not drFoundNew.Length = 0 Then
                        If drFoundNew(0)("QTY") > drFoundNew(0)("Quantity") Then
                            MessageBox.Show("Invalid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                ElseIf intItemType = 1 Then
                    'CONNECTION  ITEM TYPE=1
                    drFound = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("Select = 1")
                ElseIf intItemType > 1 Then
                    'EQUIPMENT ITEM TYPE=2
                    drFound = dtTrackableItem.Select("Select = 1")
                End If

                SendForExchange()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            ' The outer Finally clears the trackable IDs on every path, including early exits and
            ' errors caught by the inner Try.
            iSelectedTrackableItemIDs = Nothing
        End Try
    End Sub

    Private Sub frmSaleReturn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
        Catch ex As Exception
            Return
        End Try
    End Sub
End Class
