' Turns the grid's product rows into purchase order lines in dsMain's PurchaseOrderDetail table
' and totals them. Header rows in dtDispalyProductDetails carry the code, name and cost, and
' non-header rows carry the quantity per site. For a specified delivery site, each supplier
' product's quantities from all sites become one line, and AssignPOData or AssignPODataForSO then
' adds the order itself. The form-level counter iPODID is shared by every line builder. It must be
' incremented before a line is added, because the generators read the new line back by its value.
' The file also toggles the heading panel and filters keys typed into quantity and cost cells.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder

    ''' <summary>
    ''' The grid columns that getHeaderIndex finds by name when a purchase or ASN file is read in.
    ''' </summary>
    Private Enum HeaderType
        ProductID
        SiteID
        PurchaseQty
        SupplierCost
        ASNStoreCode
        ASNFileKey
        ASNProductCode
        ASNOrderNumber
    End Enum

    ''' <summary>The utility API's authentication for the signed-in user.</summary>
    Private ReadOnly Property Auth_wsUtilityAPI() As wsUtilityAPI.Authentication
        Get
            ' A new Authentication object is built from the current session values on each read.
            Return New wsUtilityAPI.Authentication With {.DealerCode = cSession.DealerCode, .UserName = cSession.UserName, .Password = cSession.Password}
        End Get
    End Property

    ''' <summary>The order's net and tax totals from its detail rows already in dsMain.</summary>
    Private Sub CalculatePOTatal(ByRef decTotalTax As Decimal, ByRef decTotalAmount As Decimal, ByVal iPOID As Integer)
        ' Both ByRef totals are reset first, so values passed in by the caller never carry into
        ' the sum.
        decTotalTax = 0
        decTotalAmount = 0
        For Each dr As DataRow In dsMain.Tables("PurchaseOrderDetail").Select("PurchaseOrderID =" & iPOID)
            ' A null quantity or price counts as 0. For example, quantity 3 at price 12.50 gives a
            ' line of 37.50.
            Dim decLine As Decimal = CDec(IIf(IsDBNull(dr("ChosenOrderQty")), 0, dr("ChosenOrderQty"))) * CDec(IIf(IsDBNull(dr("ProductPrice")), 0, dr("ProductPrice")))
            decTotalAmount += decLine
            ' The column exists only once AssignPODetails has added it, so its absence means VAT
            ' applies.
            Dim bNoVAT As Boolean = dr.Table.Columns.Contains("bVATNotApplicable") AndAlso Not IsDBNull(dr("bVATNotApplicable")) AndAlso CBool(dr("bVATNotApplicable"))
            ' Tax is rounded per line before it is summed. For example, 37.50 at 15% is 5.625, and
            ' Decimal.Round's to-even midpoint rule makes it 5.62.
            If Not bNoVAT AndAlso Not IsDBNull(dr("TaxRate")) Then decTotalTax += Decimal.Round(decLine * CDec(dr("TaxRate")) / 100, 2)
        Next
    End Sub

    ''' <summary>A line's price is made permanent when any of its rows asks for it.</summary>
    Private Function IsPricePermenent(ByVal drDetail() As DataRow) As Boolean
        For Each dr As DataRow In drDetail
            ' A null flag counts as not permanent, and the first row that asks for permanence
            ' decides the result.
            If Not IsDBNull(dr("bActionPricePermanent")) AndAlso CBool(dr("bActionPricePermanent")) Then Return True
        Next
        Return False
    End Function

    ''' <summary>One purchase order line of a site's row (the product's header row gives code, name and cost).</summary>
    Private Sub AssignPODetails(ByVal drDetail As DataRow, ByVal drHeader As DataRow, ByVal iPOID As Integer)
        ' A null, zero or negative quantity adds no line and leaves iPODID unchanged.
        If CInt(IIf(IsDBNull(drDetail("PurchaseQty")), 0, drDetail("PurchaseQty"))) <= 0 Then Exit Sub
        iPODID = iPODID + 1
        Dim tblDetails As DataTable = dsMain.Tables("PurchaseOrderDetail")
        ' The column is added when first needed so that new lines can hold the VAT flag.
        If Not tblDetails.Columns.Contains("bVATNotApplicable") Then tblDetails.Columns.Add("bVATNotApplicable", GetType(Boolean))
        Dim bVatNotApplicable As Boolean = Not IsDBNull(drHeader("bVATNotApplicable")) AndAlso CBool(drHeader("bVATNotApplicable"))
        Dim drPODetailNew As DataRow = tblDetails.NewRow
        drPODetailNew("PurchaseOrderDetailID") = iPODID
        drPODetailNew("PurchaseOrderID") = iPOID
        drPODetailNew("ProductID") = drDetail("ProductID")
        drPODetailNew("ProductCode") = drHeader("ProductCode")
        ' When the header table has no SupplierProductCode column, the line gets a null code.
        drPODetailNew("SupplierProductCode") = IIf(drHeader.Table.Columns.Contains("SupplierProductCode"), drHeader("SupplierProductCode"), DBNull.Value)
        drPODetailNew("Description") = drHeader("Name")
        drPODetailNew("Note") = drDetail("Note")
        drPODetailNew("ChosenOrderQty") = drDetail("PurchaseQty")
        drPODetailNew("ProductPrice") = drHeader("SupplierCost")
        ' When VAT does not apply, the rate is stored as 0, so CalculatePOTatal adds no tax for
        ' this line either way.
        drPODetailNew("TaxRate") = IIf(bVatNotApplicable, 0, drDetail("TaxRate"))
        drPODetailNew("TaxGroupID") = drDetail("TaxGroupID")
        drPODetailNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
        drPODetailNew("UpdatedEmployeeID") = DBNull.Value
        drPODetailNew("TaxCode") = drDetail("TaxCode")
        drPODetailNew("bActionSelect") = True
        drPODetailNew("bActionPricePermanent") = drDetail("bActionPricePermanent")
        drPODetailNew("bVATNotApplicable") = bVatNotApplicable
        tblDetails.Rows.Add(drPODetailNew)
    End Sub

    ''' <summary>The rows of one product that are to be ordered (not header rows, a positive quantity).</summary>
    Private Shared Function OrderedRows(ByVal drPoDetails() As DataRow, ByVal iProductID As Integer) As DataRow()
        Dim lst As New List(Of DataRow)
        For Each dr As DataRow In drPoDetails
            ' A null quantity counts as 0, so such rows are left out with the header rows.
            If Not CBool(dr("bHeader")) AndAlso CInt(dr("ProductID")) = iProductID AndAlso CInt(IIf(IsDBNull(dr("PurchaseQty")), 0, dr("PurchaseQty"))) > 0 Then lst.Add(dr)
        Next
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' One order of a supplier for the specified site: each product's quantities of all sites are
    ''' ordered in one line, delivered to the specified site.
    ''' </summary>
    Private Sub GeneratePOForSpecifiedSite(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer, ByVal drSupplierProducts() As DataRow)
        If drPoDetails Is Nothing OrElse drPoDetails.Length = 0 Then Exit Sub
        ' The supplier and VAT flag come from the first row. A null supplier becomes 0, which
        ' stops the order header from being added at the end.
        Dim iSupplierID As Integer = CInt(IIf(IsDBNull(drPoDetails(0)("SupplierID")), 0, drPoDetails(0)("SupplierID")))
        ' A missing or non-numeric site selection gives 0, which also prevents AssignPOData.
        Dim iSiteID As Integer = CInt(IIf(IsNumeric(cboSpecifiedSite.SelectedValue), cboSpecifiedSite.SelectedValue, 0))
        Dim bVATNotApplicable As Boolean = CBool(IIf(IsDBNull(drPoDetails(0)("bVATNotApplicable")), False, drPoDetails(0)("bVATNotApplicable")))
        Dim bFound As Boolean = False
        For Each drSupProd As DataRow In drSupplierProducts
            Dim drRows() As DataRow = OrderedRows(drPoDetails, CInt(drSupProd("ProductID")))
            Dim drHeader() As DataRow = dtDispalyProductDetails.Select("bHeader = 1 And ProductID =" & drSupProd("ProductID"))
            If drRows.Length = 0 OrElse drHeader.Length = 0 Then Continue For
            Dim iQty As Integer = 0
            ' Quantities from all sites are summed. For example, site A ordering 4 and site B
            ' ordering 6 gives one line of 10.
            For Each dr As DataRow In drRows
                iQty += CInt(dr("PurchaseQty"))
            Next
            ' OrderedRows keeps only positive quantities, so this call always adds a line, and
            ' iPODID now identifies it.
            AssignPODetails(drRows(0), drHeader(0), iPOID)
            ' The line just added holds only the first row's quantity, so it is fetched and
            ' overwritten with the total, the supplier product's cost and the combined permanence
            ' flag.
            Dim drLine As DataRow = dsMain.Tables("PurchaseOrderDetail").Select("PurchaseOrderID =" & iPOID & " AND PurchaseOrderDetailID =" & iPODID)(0)
            drLine("ChosenOrderQty") = iQty
            drLine("ProductPrice") = drSupProd("SupplierCost")
            drLine("bActionPricePermanent") = IsPricePermenent(drRows)
            bFound = True
        Next
        ' The order header is added only if at least one line was built and both the supplier and
        ' the site are positive.
        If bFound AndAlso iSupplierID > 0 AndAlso iSiteID > 0 Then AssignPOData(iSupplierID, iSiteID, iPOID, bVATNotApplicable)
    End Sub

    ''' <summary>One order of a supplier for one sale order, delivered to the specified site.</summary>
    Private Sub GeneratePOForSpecifiedSiteSO(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer, ByVal drSupplierProducts() As DataRow)
        GeneratePOForSpecifiedSiteOfSO(drPoDetails, iPOID, drSupplierProducts, False)
    End Sub

    ''' <summary>One order of a supplier for all the chosen sale orders, delivered to the specified site.</summary>
    Private Sub GeneratePOForSpecifiedSiteSOForGenerateSinglePO(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer, ByVal drSupplierProducts() As DataRow)
        GeneratePOForSpecifiedSiteOfSO(drPoDetails, iPOID, drSupplierProducts, True)
    End Sub

    ''' <summary>
    ''' This is the shared body of the two sale order variants; bSinglePO chooses the line builder
    ''' and whether the sale order ID is passed on. lstDone ensures that a product listed twice in
    ''' drSupplierProducts still gets only one line.
    ''' </summary>
    Private Sub GeneratePOForSpecifiedSiteOfSO(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer, ByVal drSupplierProducts() As DataRow, ByVal bSinglePO As Boolean)
        If drPoDetails Is Nothing OrElse drPoDetails.Length = 0 Then Exit Sub
        Dim iSupplierID As Integer = CInt(IIf(IsDBNull(drPoDetails(0)("SupplierID")), 0, drPoDetails(0)("SupplierID")))
        Dim iSaleOrderID As Integer = CInt(IIf(IsDBNull(drPoDetails(0)("SaleOrderID")), 0, drPoDetails(0)("SaleOrderID")))
        Dim iSiteID As Integer = CInt(IIf(IsNumeric(cboSpecifiedSite.SelectedValue), cboSpecifiedSite.SelectedValue, 0))
        Dim bFound As Boolean = False
        Dim lstDone As New List(Of Integer)
        For Each drSupProd As DataRow In drSupplierProducts
            Dim iProductID As Integer = CInt(drSupProd("ProductID"))
            If lstDone.Contains(iProductID) Then Continue For
            lstDone.Add(iProductID)
            Dim drRows() As DataRow = OrderedRows(drPoDetails, iProductID)
            Dim drHeader() As DataRow = dtDispalyProductDetails.Select("bHeader = 1 And ProductID =" & iProductID)
            If drRows.Length = 0 OrElse drHeader.Length = 0 Then Continue For
            ' The ID is reserved here and passed explicitly to the line builder, unlike the
            ' AssignPODetails path, which increments it itself.
            iPODID = iPODID + 1
            If bSinglePO Then
                AssignPODetailsForSpecifiedSiteSOForGenerateSinglePO(drRows, drHeader(0), iPOID, iPODID)
            Else
                AssignPODetailsForSpecifiedSiteSO(drRows, drHeader(0), iPOID, iPODID)
            End If
            bFound = True
        Next
        ' The fourth argument says whether a sale order is linked. In single-PO mode the ID passed
        ' is 0, because that order serves several sale orders.
        If bFound AndAlso iSupplierID > 0 AndAlso iSiteID > 0 Then AssignPODataForSO(iSupplierID, iSiteID, iPOID, iSaleOrderID <> 0, IIf(bSinglePO, 0, iSaleOrderID))
    End Sub

    ''' <summary>Shows or hides the heading (site and sale order choice) to give the grid more room.</summary>
    Private Sub lnkDisplayMode_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDisplayMode.LinkClicked
        ' Tag holds the link's current action. When Tag is HideDisplay the panel is shown, and Tag
        ' then switches to NormalDisplay, so each click flips the state.
        Dim bShow As Boolean = CStr(lnkDisplayMode.Tag) = HideDisplay
        pnlHeading.Visible = bShow
        lnkDisplayMode.Tag = IIf(bShow, NormalDisplay, HideDisplay)
        lnkDisplayMode.Text = mCommon.TranslateText(CStr(lnkDisplayMode.Tag), "")
    End Sub

    ''' <summary>Quantities take digits only, costs digits and one decimal point.</summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing
        ' The grid reuses its editing control across cells, so the handler is removed first to
        ' stop it stacking up or staying on other columns.
        RemoveHandler e.Control.KeyPress, AddressOf EditingControl_KeyPress
        If dgvDetails.CurrentCell IsNot Nothing AndAlso (dgvDetails.Columns(dgvDetails.CurrentCell.ColumnIndex).Name = "PurchaseQty" OrElse dgvDetails.Columns(dgvDetails.CurrentCell.ColumnIndex).Name = "SupplierCost") Then
            AddHandler e.Control.KeyPress, AddressOf EditingControl_KeyPress
        End If
    End Sub

    Private Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Control keys such as Backspace and all digits are always accepted.
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Exit Sub
        Dim bCost As Boolean = dgvDetails.CurrentCell IsNot Nothing AndAlso dgvDetails.Columns(dgvDetails.CurrentCell.ColumnIndex).Name = "SupplierCost"
        ' A period is accepted only in SupplierCost and only when none has been typed yet: "12"
        ' takes ".", but "12.5" refuses a second one. Every other key is suppressed.
        e.Handled = Not (bCost AndAlso e.KeyChar = "."c AndAlso Not CType(sender, Control).Text.Contains("."))
    End Sub


End Class
