Option Compare Text

''' <summary>
''' The rest of the consumer return screen (frmConsumerReturn): the codes its pieces name under
''' other versions' names, and the members they call that no piece holds: the product type and
''' connection component look-ups, the return's totals and its save.
''' </summary>
Partial Public Class frmConsumerReturn

    ''' <summary>The components of the connection being returned (PopulateReturnedOrExchanged).</summary>
    Private drReturnConnectionComponent() As DataRow

    ''' <summary>A return line's quantity sign: returned items are negative, exchange items positive.</summary>
    Private Enum Sign
        Negative = -1
        Positive = 1
    End Enum

    ''' <summary>The stock state the items of a consumer sale are in: sold.</summary>
    Private Enum OrderType
        ConsumerSale = ItemStatus.Sold
    End Enum

    ''' <summary>The stock state an undone return's item goes back to on the connection: sold.</summary>
    Private Enum LogTransactionSource
        Connect = ItemStatus.Sold
    End Enum

    ''' <summary>tblChannel.TaxRuleID: 1 tax on the unrounded line, 2 on the rounded figures.</summary>
    Private Enum TaxRule
        PreTax = frmConsumerReturnOptions.tblLookup.TaxRule.Line
        AddToTotalAfterTax = frmConsumerReturnOptions.tblLookup.TaxRule.Order
    End Enum

    Private Enum TaxRuleEnum
        TaxWholeItem = TaxRule.PreTax
        TaxUnitPrice = TaxRule.AddToTotalAfterTax
    End Enum

    ''' <summary>No return status: the status buttons are all hidden.</summary>
    Private Enum enumReturnReportingMode
        None = 0
    End Enum

    ''' <summary>The object type a return's reference is numbered under: a sale order (6).</summary>
    Private Enum cMRUReference
        CustomerReturn = 6
    End Enum

    ''' <summary>The product and trackable item codes the exchange checks use.</summary>
    Private Class calritroService
        Public Enum enumProductType
            Voucher = 20
        End Enum
        Public Enum enumTrackableItemStatus
            InStock = ItemStatus.InStock
            Sold = ItemStatus.Sold
        End Enum
    End Class

    ''' <summary>
    ''' tblProduct.ProductTypeID of a product (from the product row, else from its class); 0 when
    ''' the product is not known.
    ''' </summary>
    Public Shared Function GetProductType(ByVal iProductID As Integer, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable) As Integer
        If dtProduct Is Nothing Then Return 0
        Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
        If drProduct.Length = 0 Then Return 0
        If dtProduct.Columns.Contains("ProductTypeID") AndAlso Not IsDBNull(drProduct(0)("ProductTypeID")) Then Return CInt(drProduct(0)("ProductTypeID"))
        If dtProductClass Is Nothing OrElse IsDBNull(drProduct(0)("ProductClassID")) OrElse Not dtProductClass.Columns.Contains("ProductTypeID") Then Return 0
        Dim drClass() As DataRow = dtProductClass.Select("ProductClassID=" & CInt(drProduct(0)("ProductClassID")))
        If drClass.Length = 0 OrElse IsDBNull(drClass(0)("ProductTypeID")) Then Return 0
        Return CInt(drClass(0)("ProductTypeID"))
    End Function

    ''' <summary>
    ''' The original sale's tariff (bTariff; connection plans and tariffs) or handset component of
    ''' the connection; with bActiveOnly only an active one. Nothing when there is none.
    ''' </summary>
    Private Function GetTariffOrHandsetCC(ByVal iConnectionID As Integer, ByVal bTariff As Boolean, ByVal bActiveOnly As Boolean) As DataRow
        If dtOriginalConnectionComponent Is Nothing Then Return Nothing
        For Each dr As DataRow In dtOriginalConnectionComponent.Select("ConnectionID=" & iConnectionID)
            If bActiveOnly AndAlso (IsDBNull(dr("bActive")) OrElse Not CBool(dr("bActive"))) Then Continue For
            Dim iType As Integer = GetProductType(CInt(dr("ProductID")), dtProduct, dtProductClass)
            If (bTariff AndAlso (iType = ProductType.Connection OrElse iType = ProductType.Tariff)) OrElse (Not bTariff AndAlso iType = ProductType.Handset) Then Return dr
        Next
        Return Nothing
    End Function

    ''' <summary>The return's total and its tax over the current return lines (tax per unit times quantity).</summary>
    Private Sub CalculateTotal()
        dTotal = 0
        dTotalTax = 0
        If dtReturnOrderDetail Is Nothing Then Exit Sub
        For Each dr As DataRow In dtReturnOrderDetail.Select("", "", DataViewRowState.CurrentRows)
            If Not IsDBNull(dr("Total")) Then dTotal += CDec(dr("Total"))
            If Not IsDBNull(dr("TotalTax")) AndAlso Not IsDBNull(dr("Quantity")) Then dTotalTax += CDec(dr("TotalTax")) * CDec(dr("Quantity"))
        Next
    End Sub

    ''' <summary>
    ''' Saves the return's changes (wsMain.SaleOrderSave of dsReturnOrder's changes, inventory
    ''' included) and keeps the saved order's ID; with bCalculateStaffCommission the server works
    ''' out the staff commission. True when saved or when there was nothing to save.
    ''' </summary>
    Private Function UpdateReturnData(Optional ByVal bCalculateStaffCommission As Boolean = True) As Boolean
        Dim dsChanges As DataSet = dsReturnOrder.GetChanges()
        If dsChanges Is Nothing Then Return True
        Dim dsSaved As DataSet = Common.oWS.SaleOrderSave(dsChanges, cSession.LogedInSiteID, bCalculateStaffCommission, cSession.DealerCode)
        If dsSaved IsNot Nothing AndAlso dsSaved.Tables.Contains("tblSaleOrder") AndAlso dsSaved.Tables("tblSaleOrder").Rows.Count > 0 Then
            iReturnOrderID = CInt(dsSaved.Tables("tblSaleOrder").Rows(0)("SaleOrderID"))
        End If
        dsReturnOrder.AcceptChanges()
        Return True
    End Function

    ''' <summary>
    ''' Every exchange line (positive quantity) must stand against a returned line of the same
    ''' original sale line (negative quantity); False, after telling the user, when one does not.
    ''' </summary>
    Private Function AutoReturnExchanges() As Boolean
        If dtReturnOrderDetail Is Nothing OrElse Not dtReturnOrderDetail.Columns.Contains("ExistingSaleOrderDetailID") Then Return True
        For Each drExchange As DataRow In dtReturnOrderDetail.Select("Quantity > 0 AND ExistingSaleOrderDetailID IS NOT NULL", "", DataViewRowState.CurrentRows)
            If dtReturnOrderDetail.Select("Quantity < 0 AND ExistingSaleOrderDetailID=" & CInt(drExchange("ExistingSaleOrderDetailID")), "", DataViewRowState.CurrentRows).Length = 0 Then
                MsgBox("An exchanged item has no returned item. Please return the item it replaces.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Hands the retail screen the return's stock and connection tables with its lines (the tables
    ''' frmRetailNew.SaleReturnNew reads), where the DataSet does not hold them yet.
    ''' </summary>
    Private Sub PrepareRetailExchangedDetails(ByVal dsReturn As DataSet)
        For Each dt As DataTable In New DataTable() {dtInventoryClone, dtInventoryAuditUpdate, dtInventoryAuditDetailUpdate, dtReturnOrderItem, dtReturnConnection, dtReturnConnectionComponent}
            If dt IsNot Nothing AndAlso Not dsReturn.Tables.Contains(dt.TableName) Then dsReturn.Merge(dt)
        Next
    End Sub

    ''' <summary>New: starts a new return (Add mode makes its header).</summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Try
            eMode = enumMode.Add
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Finds the sale by its invoice reference (the sale search when none is typed).</summary>
    Private Sub btnSearch1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch1.Click
        Search1Invoice()
    End Sub

    ''' <summary>Finds the sale by a scanned barcode (the sale search when none is typed).</summary>
    Private Sub btnSearch2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch2.Click
        Search2Invoice()
    End Sub

    Private Sub txtSearchInvoiceRef_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchInvoiceRef.KeyUp
        If e.KeyCode = Keys.Enter Then Search1Invoice()
    End Sub

    Private Sub txtSearchBarcode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchBarcode.KeyUp
        If e.KeyCode = Keys.Enter Then Search2Invoice()
    End Sub

    ''' <summary>
    ''' Undoes the returned line selected below: a plain return, or an exchange (the line has an
    ''' ExchangeOrderDetailID), as ChooseUndoOptions labelled the button.
    ''' </summary>
    Private Sub btnUndoReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndoReturn.Click
        Try
            Dim drUndo As DataRow = GetSelectedProduct(Me.BindingContext, Me.dgvSecondary)
            If drUndo Is Nothing Then Exit Sub
            Dim bUndone As Boolean
            If IsDBNull(drUndo("ExchangeOrderDetailID")) Then
                If Not CanBeUndone(drUndo, True, False) Then Exit Sub
                bUndone = UndoReturn(drUndo)
            Else
                If Not CanBeUndone(drUndo, False, False) Then Exit Sub
                bUndone = UndoExchange(drUndo)
            End If
            If bUndone Then PopulateReturnOrder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Continue: hands the return on (the retail exchange screen or the channel's return form).</summary>
    Private Sub btnStatusContinueToRO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatusContinueToRO.Click
        ReturnB2BSaleOrder()
    End Sub

    ''' <summary>Opens the original sale's customer.</summary>
    Private Sub lnklblCustomer_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnklblCustomer.LinkClicked
        Try
            If lblHeaderCustomer.Tag Is Nothing OrElse IsDBNull(lblHeaderCustomer.Tag) OrElse CInt(lblHeaderCustomer.Tag) <= 0 Then Exit Sub
            Using frm As New frmCustomer
                frm.CustomerID = CInt(lblHeaderCustomer.Tag)
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
